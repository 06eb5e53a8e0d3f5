Imports yEdit2

Public Class EditTests

    <Fact>
    Public Sub Find_NextAndPreviousSelectTheMatches_MatchCaseAndNoMoreMatches()
        RunMain(Sub(Main)
                    Dim Editor As RichTextBox = Main.RichTextBox1
                    Editor.Text = "The cat saw the dog by the door"
                    Editor.SelectionStart = 0
                    Main.FindToolStripMenuItem.PerformClick()
                    Dim Find As Form = Application.OpenForms.OfType(Of Lorbeto.frmFind).Single
                    Controls(Find).OfType(Of TextBox).Single.Text = "the"
                    Press("Find Next")(Find)
                    ' In "The cat saw the dog by the door", searching from 0 returns the "the" at
                    ' 12 with length 3, not the "The" at 0.
                    Assert.Equal({12, 3}, {Editor.SelectionStart, Editor.SelectionLength})
                    Main.FindNextToolStripMenuItem.PerformClick()
                    ' The next match is the "the" at 23, in "the door".
                    Assert.Equal(23, Editor.SelectionStart)
                    Main.FindPreviousToolStripMenuItem.PerformClick()
                    Assert.Equal(12, Editor.SelectionStart)
                    Main.FindNextToolStripMenuItem.PerformClick()
                    ' Said counts the message boxes that NoMore answers.
                    Dim Said As Integer = 0
                    Dim NoMore = Sub(Dialog As Form)
                                     Said += 1
                                     Press("OK")(Dialog)
                                 End Sub
                    Answer(NoMore)
                    ' No "the" follows 23, so the no-more-matches message opens and NoMore answers
                    ' it.
                    Main.FindNextToolStripMenuItem.PerformClick()
                    Controls(Find).OfType(Of CheckBox).Single.Checked = True
                    Controls(Find).OfType(Of TextBox).Single.Text = "The"
                    Editor.SelectionStart = 0
                    Main.FindToolStripMenuItem.PerformClick()
                    Answer(NoMore)
                    ' With case matching on, the only "The" is at 0, which a search from 0 passes
                    ' over, so a second message opens.
                    Press("Find Next")(Find)
                    Assert.Equal(2, Said)
                    Find.Close()
                    Main.FindToolStripMenuItem.PerformClick()
                    ' Closing the Find window disposes it, and Find then opens a new window.
                    Assert.NotSame(Find, Application.OpenForms.OfType(Of Lorbeto.frmFind).Single)
                End Sub)
    End Sub

    <Fact>
    Public Sub UndoRedo_StepBetweenTheTextsAreEnabledOnlyWhenTheyCanAndLeaveTheChangeUnsaved()
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "first"
                    ' This waits up to 15 seconds for the status label to count one word.
                    Assert.True(Pump(15, Function() Main.tsl2.Text = "Count: 1"))
                    Assert.Equal({True, False}, {Main.UndoToolStripMenuItem.Enabled, Main.RedoToolStripMenuItem.Enabled})
                    Main.RichTextBox1.AppendText(" second")
                    ' One undo removes the whole append and returns the text to "first".
                    Main.UndoToolStripMenuItem.PerformClick()
                    Assert.Equal("first", Main.RichTextBox1.Text)
                    Assert.Equal({False, True}, {Main.UndoToolStripMenuItem.Enabled, Main.RedoToolStripMenuItem.Enabled})
                    ' Cancel on the unsaved-changes question keeps the document, which shows that
                    ' the undone text still counts as changed.
                    Answer(Press("Cancel"))
                    Main.CloseToolStripMenuItem.PerformClick()
                    Assert.Equal("first", Main.RichTextBox1.Text)
                    Main.RedoToolStripMenuItem.PerformClick()
                    Assert.Equal("first second", Main.RichTextBox1.Text)
                    Answer(Press("Cancel"))
                    Main.CloseToolStripMenuItem.PerformClick()
                    Assert.Equal("first second", Main.RichTextBox1.Text)
                    ' After the redo, undo is possible again and redo is not.
                    Assert.Equal({True, False}, {Main.UndoToolStripMenuItem.Enabled, Main.RedoToolStripMenuItem.Enabled})
                End Sub)
    End Sub

End Class
