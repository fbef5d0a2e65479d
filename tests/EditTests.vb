''' <summary>
''' Runs each Edit menu item against TxtMain in turn, each step starting from the text the previous
''' one left, so the expected strings chain from one assertion to the next.
''' </summary>
Public Class EditTests
    <Fact>
    Public Sub EditMenuUndoesRedoesCutsCopiesPastesDeletesSelectsAndInsertsTheDate()
        Dim Main As FrmMain = ShowMain()
        Dim Text As RichTextBoxPrintCtrl = Main.TxtMain
        Text.Text = "abc"
        Text.Select(3, 0)
        Text.SelectedText = "def"
        Main.MnuUndo.PerformClick()
        Assert.Equal("abc", Text.Text)
        Main.MnuRedo.PerformClick()
        Assert.Equal("abcdef", Text.Text)

        Text.Select(0, 3)
        Main.MnuCopy.PerformClick()
        ' The "abc" copied from 0..3 is pasted at 6, the end of "abcdef".
        Text.Select(6, 0)
        Main.MnuPaste.PerformClick()
        Assert.Equal("abcdefabc", Text.Text)
        Text.Select(3, 3)
        Main.MnuCut.PerformClick()
        Assert.Equal("abcabc", Text.Text)
        Text.Select(0, 3)
        Main.MnuDelete.PerformClick()
        Assert.Equal("abc", Text.Text)

        Main.MnuSelectAll.PerformClick()
        Assert.Equal("abc", Text.SelectedText)
        Main.MnuTimeDate.PerformClick()
        ' Today's date, then the time alone.
        Dim Inserted() As String = Text.Text.Split(New Char() {" "c}, 2)
        ' The split's limit of 2 keeps any space inside the time in Inserted(1).
        Assert.Equal(CStr(Today), Inserted(0))
        ' Inserted time minus now must lie in -5..0 seconds: no later than now, at most five
        ' seconds before.
        Assert.InRange((CDate(Inserted(1)) - TimeOfDay).TotalSeconds, -5, 0)
        CloseMain(Main)
    End Sub
End Class
