''' <summary>
''' Tests the Find and Replace dialog and the Find Next item on short texts where match positions
''' are easy to count. Open shows a fresh FrmMain and keeps it and its dialog in the Main and Dialog
''' fields that every test uses; Selected reports the selection as start:text, so each expected
''' value gives the match's index.
''' </summary>
Public Class FindTests
    Private Main As FrmMain
    Private Dialog As FindAndReplace

    ''' <summary>Shows FrmMain with Text, and opens its Find and Replace dialog from the Edit menu.</summary>
    Private Sub Open(ByVal Text As String)
        Main = ShowMain()
        Main.TxtMain.Text = Text
        Main.MnuFind.PerformClick()
        ' Choosing by MainForm keeps another window's dialog from being used; Single fails the
        ' test if there is none or more than one.
        Dialog = Application.OpenForms.OfType(Of FindAndReplace)().Single(Function(d) d.MainForm Is Main)
        Assert.True(Dialog.Visible)
    End Sub

    Private Function Selected() As String
        Return Main.TxtMain.SelectionStart & ":" & Main.TxtMain.SelectedText
    End Function

    <Fact>
    Public Sub FindSelectsEachMatchInTurnAndCaseSensitivePassesOverOtherCases()
        Open("cat Cat cat")
        Dialog.TxtFindWhat.Text = "cat"
        Dialog.BtnFind.PerformClick()
        Assert.Equal("Find Next", Dialog.BtnFind.Text)
        Assert.Equal("0:cat", Selected())
        Dialog.BtnFind.PerformClick()
        Assert.Equal("4:Cat", Selected())
        ' In "cat Cat cat" the matches are at 0, 4 and 8; the third click selects 8, the fourth
        ' finds none after it, so the search wraps to 0.
        Dialog.BtnFind.PerformClick()
        Dialog.BtnFind.PerformClick()
        ' Past the last match the search starts again from the top.
        Assert.Equal("0:cat", Selected())

        Dialog.ChkCaseSensitive.Checked = True
        Dialog.BtnFind.PerformClick()
        Assert.Equal("0:cat", Selected())
        ' Case-sensitive, "Cat" at 4 is skipped for the lowercase match at 8.
        Dialog.BtnFind.PerformClick()
        Assert.Equal("8:cat", Selected())

        ' A word that stands only in another case is not found.
        Dialog.TxtFindWhat.Text = "CAT"
        Assert.Equal("Cant Find...;", Answer(AddressOf Dialog.BtnFind.PerformClick, "Cant Find...|OK"))
        Dialog.BtnClose.PerformClick()
        Assert.False(Dialog.Visible)
        CloseMain(Main)
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheFirstMatchAndReplaceAllEveryMatch()
        Open("one two One two ONE")
        Dialog.TxtFindWhat.Text = "two"
        Dialog.TxtReplaceWith.Text = "2"
        ' Only the first "two", at 4, is replaced; the one at 12 stays.
        Dialog.BtnReplace.PerformClick()
        Assert.Equal("one 2 One two ONE", Main.TxtMain.Text)

        ' With Case Sensitive checked, both pass over a match in another case.
        Dialog.ChkCaseSensitive.Checked = True
        Dialog.TxtFindWhat.Text = "TWO"
        Dialog.BtnReplace.PerformClick()
        Assert.Equal("one 2 One two ONE", Main.TxtMain.Text)
        Dialog.TxtFindWhat.Text = "One"
        Dialog.TxtReplaceWith.Text = "1"
        ' Case-sensitive, only "One" at 6 changes; "one" at 0 and "ONE" at the end stay.
        Dialog.BtnReplaceAll.PerformClick()
        Assert.Equal("one 2 1 two ONE", Main.TxtMain.Text)
        Dialog.ChkCaseSensitive.Checked = False

        ' The replacement holds the searched text, so Replace All must go on after it to end.
        Dialog.TxtFindWhat.Text = "one"
        Dialog.TxtReplaceWith.Text = "one!"
        Dialog.BtnReplaceAll.PerformClick()
        Assert.Equal("one! 2 1 two one!", Main.TxtMain.Text)
        CloseMain(Main)
    End Sub

    <Fact>
    Public Sub FindNextStepsFromMatchToMatchAndStartsAgainFromTheTop()
        Open("cat Cat cat")
        Main.MnuFindNext.PerformClick()
        Assert.True(Dialog.Visible)
        Dialog.BtnClose.PerformClick()

        Dialog.TxtFindWhat.Text = "cat"
        Main.MnuFindNext.PerformClick()
        Assert.Equal("0:cat", Selected())
        Main.MnuFindNext.PerformClick()
        Assert.Equal("4:Cat", Selected())
        Main.MnuFindNext.PerformClick()
        Assert.Equal("8:cat", Selected())
        ' Past 8 there is no further match, so two more steps land back on 0.
        Main.MnuFindNext.PerformClick()
        Main.MnuFindNext.PerformClick()
        Assert.Equal("0:cat", Selected())
        CloseMain(Main)
    End Sub

    <Fact>
    Public Sub AnEmptyFindWhatSaysSearchEmptyAndLeavesTheText()
        Open("cat")
        ' Each button must give the same message when Find What is empty.
        For Each Button As Button In {Dialog.BtnFind, Dialog.BtnReplace, Dialog.BtnReplaceAll}
            Assert.Equal("Search empty;", Answer(AddressOf Button.PerformClick, "Search empty|OK"))
        Next
        Assert.Equal("cat", Main.TxtMain.Text)
        CloseMain(Main)
    End Sub
End Class
