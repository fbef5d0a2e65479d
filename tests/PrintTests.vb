Imports System.Drawing.Printing
Imports System.Reflection

Public Class PrintTests
    <Fact>
    Public Sub PrintAndPreviewBreakALongTextAlikeAndShowEveryLine()
        Dim Main As FrmMain = ShowMain()
        Main.TxtMain.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
        ' checkPrint is where FrmMain starts its next page.
        Dim CheckPrint As FieldInfo = GetType(FrmMain).GetField("checkPrint", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim PageStarts As New List(Of Integer)
        AddHandler Main.PrintDocument1.BeginPrint, Sub(sender, e) PageStarts = New List(Of Integer) From {0}
        AddHandler Main.PrintDocument1.PrintPage, Sub(sender, e) PageStarts.Add(CInt(CheckPrint.GetValue(Main)))

        ' After a look at the preview, File > Print prints to the printer.
        Answer(AddressOf Main.MnuPrintPreview.PerformClick, Sub(Dialog) Dialog.Close(), "")
        Assert.False(Main.PrintDocument1.PrintController.IsPreview)
        Assert.Equal("Print;", Answer(AddressOf Main.MnuPrint.PerformClick, "Print|OK"))
        Dim Printed As List(Of Integer) = PageStarts

        ' The preview's pages break where the printed ones do, and show every line of them.
        Dim Preview As New PreviewPrintController
        Main.PrintDocument1.PrintController = Preview
        Main.PrintDocument1.Print()
        Assert.Equal(Printed, PageStarts)
        Dim Pages() As PreviewPageInfo = Preview.GetPreviewPageInfo()
        Assert.True(Pages.Length > 1)
        Assert.Equal(Main.TxtMain.TextLength, PageStarts.Last)
        For Page As Integer = 1 To Pages.Length
            ' Each page breaks at the end of a line.
            If Page < Pages.Length Then Assert.Equal(vbLf(0), Main.TxtMain.Text(PageStarts(Page) - 1))
            Dim PageText As String = Main.TxtMain.Text.Substring(PageStarts(Page - 1), PageStarts(Page) - PageStarts(Page - 1))
            Assert.Equal(PageText.TrimEnd(vbLf(0)).Split(vbLf(0)).Length, InkBands(CType(Pages(Page - 1).Image, Bitmap)))
        Next
        CloseMain(Main)
    End Sub

    ''' <summary>Counts the bands of rows with ink on a page: one for each line of short text.</summary>
    Private Function InkBands(ByVal Page As Bitmap) As Integer
        Dim Bands As Integer
        Dim Above As Boolean
        For Y As Integer = 0 To Page.Height - 1
            Dim Inked As Boolean = False
            For X As Integer = 0 To Page.Width \ 2
                Dim Pixel As Color = Page.GetPixel(X, Y)
                Inked = Inked Or (Pixel.A > 0 AndAlso Pixel.GetBrightness() < 0.6)
            Next
            If Inked And Not Above Then Bands += 1
            Above = Inked
        Next
        Return Bands
    End Function
End Class
