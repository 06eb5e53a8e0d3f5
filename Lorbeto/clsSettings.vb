''' <summary>
''' Key=Value settings kept in an ini file, and the window positions stored among them.
''' </summary>
Public Class clsSettings

    Private cLog As clsLog
    ''' <summary>
    ''' Keys compare without regard to case, so "MainWidth" and "mainwidth" name one setting. Every
    ''' value is stored as text.
    ''' </summary>
    Private Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal Log As clsLog)
        cLog = Log
    End Sub

    Public Sub LoadSettings(ByVal SettingsFile As String)
        ' Clearing first means that a missing file leaves no earlier values behind.
        Values.Clear()
        If Not File.Exists(SettingsFile) Then
            cLog.AddAction("No settings file yet: " & SettingsFile, "", "")
            Exit Sub
        End If
        For Each Line As String In File.ReadAllLines(SettingsFile)
            Dim Pos As Integer = Line.IndexOf("="c)
            ' Only the first = splits the line, so a value may hold more = signs. A line with no
            ' =, or one starting with =, is skipped. A later duplicate key wins. The key is
            ' trimmed and the value is not.
            If Pos > 0 Then Values(Line.Substring(0, Pos).Trim) = Line.Substring(Pos + 1)
        Next
    End Sub

    Public Sub SaveSettings(ByVal SettingsFile As String)
        Dim Lines As New List(Of String)
        For Each Pair As KeyValuePair(Of String, String) In Values
            Lines.Add(Pair.Key & "=" & Pair.Value)
        Next
        Try
            ' A failure here is only added to the log's pending lines. The settings stay in
            ' memory.
            File.WriteAllLines(SettingsFile, Lines)
        Catch ex As Exception
            cLog.AddAction("Settings not saved: " & ex.Message, SettingsFile, "")
        End Try
    End Sub

    Public Function sGet(ByVal Key As String, ByVal DefaultValue As Integer) As Integer
        ' Val reads the leading number, so "12px" gives 12 and "abc" gives 0.
        If Values.ContainsKey(Key) Then Return CInt(Val(Values(Key)))
        Return DefaultValue
    End Function

    Public Function sGet(ByVal Key As String, ByVal DefaultValue As String) As String
        If Values.ContainsKey(Key) Then Return Values(Key)
        Return DefaultValue
    End Function

    Public Function sGet(ByVal Key As String, ByVal DefaultValue As Boolean) As Boolean
        ' The result is True only when the stored text equals CStr(True), that is "True". Any
        ' other text reads as False.
        If Values.ContainsKey(Key) Then Return Values(Key) = CStr(True)
        Return DefaultValue
    End Function

    Public Sub sSet(ByVal Key As String, ByVal Value As Object)
        Values(Key) = CStr(Value)
    End Sub

    Public Sub ReadWindowSettings(ByVal WindowName As String, ByVal Window As Form)
        ' Width acts as the marker. Without it, the form keeps its designer position. With it, a
        ' missing Left, Top or Height reads as 0.
        If Not Values.ContainsKey(WindowName & "Width") Then Exit Sub
        Window.StartPosition = FormStartPosition.Manual
        Window.SetBounds(sGet(WindowName & "Left", 0), sGet(WindowName & "Top", 0), sGet(WindowName & "Width", 0), sGet(WindowName & "Height", 0))
    End Sub

    ''' <summary>
    ''' Only a normal window's bounds are kept: a minimized or maximized one has no size to restore.
    ''' </summary>
    Public Sub StoreWindowSettings(ByVal WindowName As String, ByVal Window As Form)
        If Window.WindowState <> FormWindowState.Normal Then Exit Sub
        sSet(WindowName & "Left", Window.Left)
        sSet(WindowName & "Top", Window.Top)
        sSet(WindowName & "Width", Window.Width)
        sSet(WindowName & "Height", Window.Height)
    End Sub

End Class
