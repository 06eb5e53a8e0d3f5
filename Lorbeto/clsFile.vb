''' <summary>
''' Files and paths. Text is read and written exactly as it is: .yedit2 files hold XOR-ed characters.
''' </summary>
Public Class clsFile

    Private cLog As clsLog

    Public Sub New(ByVal Log As clsLog)
        cLog = Log
    End Sub

    Public Function FileExists(ByVal Filename As String) As Boolean
        Return File.Exists(Filename)
    End Function

    Public Sub MkMissingDir(ByVal Folder As String)
        If Not Directory.Exists(Folder) Then Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' Opens a file, folder or web address with the desktop's opener: xdg-open under Mono, where
    ''' Process.Start of a plain file fails, and the shell on Windows.
    ''' </summary>
    Public Sub RunFile(ByVal Filename As String)
        Try
            cLog.AddAction("Opening " & Filename, "", "")
            If Type.GetType("Mono.Runtime") Is Nothing Then
                Process.Start(Filename)
            Else
                Process.Start(New ProcessStartInfo("xdg-open", """" & Filename & """") With {.UseShellExecute = False})
            End If
        Catch ex As Exception
            cLog.AddAction("Could not open " & Filename & ": " & ex.Message, "", "")
        End Try
    End Sub

    Public Sub LoadTextFile(ByVal Filename As String, ByRef Text As String)
        Text = File.ReadAllText(Filename)
    End Sub

    Public Sub WriteTextFile(ByVal Filename As String, ByVal Text As String)
        File.WriteAllText(Filename, Text)
    End Sub

    Public Function PathOnly(ByVal Filename As String) As String
        Return Path.GetDirectoryName(Filename)
    End Function

    Public Function FileOnly(ByVal Filename As String) As String
        Return Path.GetFileName(Filename)
    End Function

    ''' <summary>
    ''' The extension without its dot; "" when there is none.
    ''' </summary>
    Public Function ExtOnly(ByVal Filename As String) As String
        Return Path.GetExtension(Filename).TrimStart("."c)
    End Function

    ''' <summary>
    ''' The whole name, folder included, less its extension.
    ''' </summary>
    Public Function FileWithoutExt(ByVal Filename As String) As String
        Return Filename.Substring(0, Filename.Length - Path.GetExtension(Filename).Length)
    End Function

End Class
