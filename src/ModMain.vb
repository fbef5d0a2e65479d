''' <summary>
''' Joins the command-line arguments, separated by single spaces, into ArgFileName, then starts the
''' main form with visual styles enabled.
''' </summary>
Module ModMain
    Public ArgFileName As String = ""
    <STAThread()> _
    Sub Main(ByVal Args() As String)
        If Args.Length <> 0 Then
            ' GetCommandLineArgs also holds the program path, so its upper bound minus one is the
            ' last index of Args.
            For i As Integer = 0 To Environment.GetCommandLineArgs.GetUpperBound(0) - 1
                Dim Arg As String = Args(i)
                ArgFileName = ArgFileName & Arg & " "
            Next
            ' Drops the trailing space the loop appends, so "a b " becomes "a b".
            ArgFileName = Mid(ArgFileName, 1, ArgFileName.Length - 1)
        End If
        Application.EnableVisualStyles()
        Application.Run(New FrmMain)
    End Sub
End Module
