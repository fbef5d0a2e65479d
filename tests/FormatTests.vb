Imports System.Reflection

Public Class FormatTests
    ''' <summary>File > New asks first only when the document has changed; Cancel keeps it.</summary>
    Private Function Changed(ByVal Main As FrmMain) As Boolean
        ' Any text back from Answer means the prompt was shown.
        Return Answer(AddressOf Main.MnuNew.PerformClick, "Save First?|Cancel") <> ""
    End Function

    <Fact>
    Public Sub WordWrapFontAndColourChangeTheTextAndMarkItChanged()
        Dim Main As FrmMain = ShowMain()
        Main.TxtMain.Text = "Bold words"
        Main.TxtMain.Select(0, 4)
        Main.TxtMain.SelectionFont = New Font(Main.TxtMain.Font, FontStyle.Bold)
        Main.SaveFile1.FileName = TempFile("format.rtf")
        ' Saving clears the changed state, so each Changed check below tests only the format step
        ' just before it.
        Main.MnuSave.PerformClick()
        Assert.False(Main.TxtMain.WordWrap)

        Main.MnuWrap.PerformClick()
        Assert.True(Main.TxtMain.WordWrap)
        Assert.True(Main.MnuWrap.Checked)
        ' Toggling wrap keeps both the text and the bold run on "Bold".
        Assert.Equal("Bold words", Main.TxtMain.Text)
        Main.TxtMain.Select(0, 4)
        Assert.True(Main.TxtMain.SelectionFont.Bold)
        Assert.True(Changed(Main))

        Main.MnuSave.PerformClick()
        ' The font is set on the dialog before it opens; OK applies it to the selection, still
        ' "Bold" at 0..4.
        Main.FontDialog1.Font = New Font(FontFamily.GenericSerif, 20)
        Answer(AddressOf Main.MnuFont.PerformClick, "Font|OK")
        Assert.Equal(20, Main.TxtMain.SelectionFont.Size)
        Assert.True(Changed(Main))

        Main.MnuSave.PerformClick()
        Main.ColorDialog1.Color = Color.Red
        Answer(AddressOf Main.MnuTextColour.PerformClick, "Color|OK")
        Assert.Equal(Color.Red.ToArgb(), Main.TxtMain.SelectionColor.ToArgb())
        Assert.True(Changed(Main))

        ' A right click in the text opens the font dialog too, here choosing Italic for "words".
        ' Mono's dialog then disposes the font it gave before, which "Bold" still shows in.
        Main.TxtMain.Select(5, 5)
        ' OnMouseDown is protected, so reflection invokes it to deliver a right click without a
        ' real mouse.
        Dim OnMouseDown As MethodInfo = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Sets the selected item of the dialog's list holding "Italic" before Answer presses OK.
        Dim Italic As Action(Of Form) = Sub(Dialog) Dialog.Controls.OfType(Of ListBox).First(Function(l) l.Items.Contains("Italic")).SelectedItem = "Italic"
        Assert.Equal("Font;", Answer(Sub() OnMouseDown.Invoke(Main.TxtMain, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)}), Italic, "Font|OK"))
        Assert.True(Main.TxtMain.SelectionFont.Italic)
        Main.TxtMain.Select(0, 4)
        ' "Bold" keeps the size 20 from earlier and gets no italic, as only "words" at 5..10 was
        ' selected.
        Assert.Equal(20, Main.TxtMain.SelectionFont.Size)
        Assert.False(Main.TxtMain.SelectionFont.Italic)
        ' Drawing paints "Bold" with its font, so an exception from that font would fail the test.
        Main.TxtMain.DrawToBitmap(New Bitmap(Main.TxtMain.Width, Main.TxtMain.Height), Main.TxtMain.ClientRectangle)

        Main.MnuWrap.PerformClick()
        Assert.False(Main.TxtMain.WordWrap)
        Assert.Equal("Bold words", Main.TxtMain.Text)
        Main.TxtMain.Select(5, 5)
        Assert.True(Main.TxtMain.SelectionFont.Italic)
        CloseMain(Main)
    End Sub
End Class
