Imports Lorbeto

''' <summary>
''' The rules of the library that the jobs rest on.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Writes and reads back a text file and checks the file name helpers.
    ''' </summary>
    <Fact>
    Public Sub Files_KeepTextExactly_AndSplitNames()
        Dim Files As New clsFile(New clsLog)
        Dim Name As String = Path.Combine(NewFolder(), "xor.yedit2")
        ' Covers a lone CR, a CRLF, a NUL, another control character and a non-ASCII letter, so
        ' the text comes back equal only if nothing is normalised or lost in encoding. The leading
        ' "*PWD*" is the same marker the encrypted files start with.
        Dim Text As String = "*PWD*a" & vbCr & "b" & vbCrLf & ChrW(0) & ChrW(1) & "é"
        Files.WriteTextFile(Name, Text)
        Dim Back As String = ""
        Files.LoadTextFile(Name, Back)
        Assert.Equal(Text, Back)
        ' The extension is given without its dot. In "/a/b.c/d" the only dot is in a folder name,
        ' so ExtOnly gives "", and FileWithoutExt cuts only the final ".txt" and keeps the dotted
        ' folder.
        Assert.Equal({"yedit2", "", "/a/b.c/d"}, {Files.ExtOnly(Name), Files.ExtOnly("/a/b.c/d"), Files.FileWithoutExt("/a/b.c/d.txt")})
    End Sub

    <Fact>
    Public Sub Settings_KeepTypesAndValuesWithEquals_DefaultWhenMissing_NoBoundsOfAMinimizedWindow()
        Dim Ini As String = Path.Combine(NewFolder(), "yEdit2.ini")
        Dim Settings As New clsSettings(New clsLog)
        ' Val returns a Double, so the value is stored as a Double but read back against an
        ' Integer default.
        Settings.sSet("Seconds", Val("90"))
        Settings.sSet("Warned", True)
        ' The value holds an equals sign, so reading it back whole requires splitting each line
        ' only at its first "=".
        Settings.sSet("RecentPath", "/docs/a=b")
        Using Window As New Form With {.WindowState = FormWindowState.Minimized}
            Settings.StoreWindowSettings("Main", Window)
        End Using
        Settings.SaveSettings(Ini)
        Dim Loaded As New clsSettings(New clsLog)
        Loaded.LoadSettings(Ini)
        Assert.Equal(90, Loaded.sGet("Seconds", 300))
        Assert.True(Loaded.sGet("Warned", False))
        Assert.Equal("/docs/a=b", Loaded.sGet("RecentPath", ""))
        ' "Words" was never set, so the default comes back.
        Assert.Equal(500, Loaded.sGet("Words", 500))
        ' No bounds were stored because the window was minimized, so the default -1 remains.
        Assert.Equal(-1, Loaded.sGet("MainWidth", -1))
    End Sub

    <Fact>
    Public Sub WordCount_CountsRunsBetweenAnyWhiteSpace()
        Dim Html As New clsHtml(New clsLog)
        ' Leading, trailing and mixed spaces, tabs and CRLF count as separators, giving 3. Empty
        ' text gives 0.
        Assert.Equal(3L, Html.CalcWordCount("  one" & vbTab & "two" & vbCrLf & " three  "))
        Assert.Equal(0L, Html.CalcWordCount(""))
    End Sub

End Class
