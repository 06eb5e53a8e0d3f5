Imports System.Net

''' <summary>
''' Checks a web address for a newer version of the program; when there is one, shows its details
''' and downloads it on request. The owner runs the downloaded file when it sees InstallFile.
''' </summary>
Public Class frmUpdater

    Public Event Finished()
    Public Event Status(ByVal Message As String)
    Public Event InstallFile()

    Private cSettings As clsSettings
    Private cLog As clsLog
    Private DownloadURL As String
    Private DownloadFilename As String

    Public Sub New(ByVal Settings As clsSettings, ByVal Log As clsLog)
        InitializeComponent()
        cSettings = Settings
        cLog = Log
    End Sub

    ''' <summary>
    ''' The user may turn the automatic check off with NoAutoUpdateCheck=True in the settings.
    ''' </summary>
    Public Function NoAutoCheck() As Boolean
        Return cSettings.sGet("NoAutoUpdateCheck", False)
    End Function

    ''' <summary>
    ''' True at most once a day: the day of the last check is kept in the settings.
    ''' </summary>
    Public Function DoCheckNow() As Boolean
        Dim Today As String = Format(Now, "yyyy-MM-dd")
        If cSettings.sGet("LastUpdateCheck", "") = Today Then Return False
        cSettings.sSet("LastUpdateCheck", Today)
        Return True
    End Function

    Public Sub CheckForUpdate(ByVal SuppressForm As Boolean, ByVal VersionURL As String, ByVal DetailsURL As String, ByVal UpdateFilename As String, ByVal DownloadFolder As String, ByVal CurrentVersion As String, ByVal ProductName As String)
        Try
            RaiseEvent Status("Checking for a new version of " & ProductName)
            Using Client As New WebClient
                Dim NewVersion As String = Client.DownloadString(VersionURL).Trim
                If New Version(NewVersion) > New Version(CurrentVersion) Then
                    lblVersion.Text = ProductName & " " & NewVersion & " is available; you have " & CurrentVersion & "."
                    txtDetails.Text = Client.DownloadString(DetailsURL)
                    DownloadURL = VersionURL.Substring(0, VersionURL.LastIndexOf("/"c) + 1) & UpdateFilename
                    DownloadFilename = Path.Combine(DownloadFolder, UpdateFilename)
                    cmdDownload.Enabled = True
                    Me.Show()
                ElseIf Not SuppressForm Then
                    MsgBox("You have the latest version of " & ProductName & " (" & CurrentVersion & ").", MsgBoxStyle.Information)
                End If
            End Using
        Catch ex As Exception
            cLog.AddAction("Update check failed: " & ex.Message, VersionURL, "")
            If Not SuppressForm Then MsgBox("The check for an update failed: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        RaiseEvent Finished()
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Try
            RaiseEvent Status("Downloading " & DownloadURL)
            Using Client As New WebClient
                Client.DownloadFile(DownloadURL, DownloadFilename)
            End Using
            cmdDownload.Enabled = False
            lblVersion.Text = "Downloaded. The update runs when you quit."
            RaiseEvent InstallFile()
        Catch ex As Exception
            cLog.AddAction("Download failed: " & ex.Message, DownloadURL, "")
            MsgBox("The download failed: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Closing only hides the window, so that the owner can check again later.
    ''' </summary>
    Private Sub frmUpdater_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
