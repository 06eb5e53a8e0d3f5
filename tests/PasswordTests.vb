Imports yEdit2
Imports yEdit2.modGlobals
Imports yEdit2.modSJ

Public Class PasswordTests

    ''' <summary>
    ''' Enabled is read only after the File menu has been opened and closed, so the item's state is
    ''' the one a user would see on opening the menu.
    ''' </summary>
    Private Shared Function PasswordItemEnabled(ByVal Main As frmMain) As Boolean
        Main.FileToolStripMenuItem.ShowDropDown()
        Main.FileToolStripMenuItem.HideDropDown()
        Return Main.ChangePasswordToolStripMenuItem.Enabled
    End Function

    <Fact>
    Public Sub SetPassword_WarnsOnceAsksTwiceAndSaveWritesAnEncryptedYedit2File()
        Dim Story As String = Path.Combine(NewFolder(), "story.rtf")
        ' A minimal RTF document. Its word "private" is checked at the end to be absent from the
        ' saved file.
        File.WriteAllText(Story, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 A private story\par}")
        RunMain(Sub(Main)
                    Assert.True(PasswordItemEnabled(Main))
                    ' The answers are queued before the click, in the order the dialogs appear.
                    ' The first OK dismisses the one-time warning. The mismatched pair
                    ' "secret"/"typo" is refused and its notice dismissed with OK. The matching
                    ' pair is then accepted.
                    Answer(Press("OK"), Enter("OK", "secret", "typo"), Press("OK"), Enter("OK", "secret", "secret"))
                    Main.ChangePasswordToolStripMenuItem.PerformClick()
                    Main.SaveToolStripMenuItem.PerformClick()
                    ' After saving, the title names the .yedit2 file that replaced the .rtf.
                    Assert.Equal("yEdit - story.yedit2", Main.Text)
                    Assert.True(cSettings.sGet("WarnedAboutPassword", False))
                    ' Only a password pair is queued this time, because the warning has already
                    ' been recorded and is not shown again.
                    Answer(Enter("OK", "other", "other"))
                    Main.ChangePasswordToolStripMenuItem.PerformClick()
                End Sub, Args:={Story})
        Dim Saved As String = File.ReadAllText(Path.ChangeExtension(Story, "yedit2"))
        Assert.StartsWith("*PWD*", Saved)
        Assert.DoesNotContain("private", Saved)
    End Sub

    <Fact>
    Public Sub OpenYedit2_AsksThePassword_CancelLeavesItClosed_NoAutobackup_ClosingEndsTheProtection()
        Dim Secret As String = Path.Combine(NewFolder(), "diary.yedit2")
        ' This first run only uses CryptString, with key "key", to build an encrypted file for the
        ' next run.
        RunMain(Sub(Main) File.WriteAllText(Secret, "*PWD*" & Main.CryptString("Dear diary", "key")))
        RunMain(Sub(Main)
                    Assert.Equal("Dear diary", Main.RichTextBox1.Text)
                    Main.RichTextBox1.AppendText(", today")
                    ' Seconds=1 would normally make a backup appear quickly. For a password
                    ' document, no Autobackups folder appears while polling.
                    Assert.False(Pump(8, Function() Directory.Exists(Path.Combine(DATAPATH, "Autobackups"))))
                    ' "No" declines saving the edit when the document is closed.
                    Answer(Press("No"))
                    Main.CloseToolStripMenuItem.PerformClick()
                    Main.RichTextBox1.Text = "A new page"
                    Answer(Choose(Path.Combine(Path.GetDirectoryName(Secret), "page"), "Save"))
                    Main.SaveAsToolStripMenuItem.PerformClick()
                End Sub, Ini:="Seconds=1", Args:={Secret}, Answers:={Enter("OK", "key")})
        ' After the protected file is closed, a new document is saved as plain RTF and gets the
        ' .rtf extension.
        Assert.StartsWith("{\rtf", File.ReadAllText(Path.Combine(Path.GetDirectoryName(Secret), "page.rtf")))
        ' Cancelling the password prompt leaves the editor empty.
        RunMain(Sub(Main) Assert.Equal("", Main.RichTextBox1.Text), Args:={Secret}, Answers:={Press("Cancel")})
    End Sub

    <Fact>
    Public Sub PasswordItem_IsDisabledForAnEmptyOrUnnamedDocument()
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "not saved yet"
                    Assert.False(PasswordItemEnabled(Main))
                End Sub)
        Dim Story As String = Path.Combine(NewFolder(), "story.txt")
        ' A file holding only a space counts as empty.
        File.WriteAllText(Story, " ")
        RunMain(Sub(Main) Assert.False(PasswordItemEnabled(Main)), Args:={Story})
    End Sub

End Class
