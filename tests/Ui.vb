' The forms share one message loop, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user does: FrmMain shown as ModMain shows it, and modal
''' dialogs answered from a WinForms timer while the click that opened them waits.
''' </summary>
Friend Module Ui
    ''' <summary>The last dialog that Answer answered.</summary>
    Public LastDialog As Form

    ' An error in the program's handlers fails the test, where Mono would show its error box.
    Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) Throw e.Exception
    End Sub

    Function ShowMain() As FrmMain
        Dim Main As New FrmMain
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>
    ''' Runs Action while a timer answers the dialogs it opens, in order. Each step is
    ''' "Title|Button", "Title|Button|File name" for a file dialog, or "Title" for one that Choose
    ''' closes. Returns the titles answered.
    ''' </summary>
    Function Answer(ByVal Action As Action, ByVal ParamArray Steps() As String) As String
        Return Answer(Action, Nothing, Steps)
    End Function

    ''' <summary>As Answer, with Choose making the user's choice in each dialog before its button.</summary>
    Function Answer(ByVal Action As Action, ByVal Choose As Action(Of Form), ByVal ParamArray Steps() As String) As String
        Dim Answered As String = ""
        Dim Done As Integer
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick, Sub()
            If Done = Steps.Length Then Return
            Dim StepParts() As String = Steps(Done).Split("|"c)
            For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If Dialog.Visible AndAlso Dialog.Text = StepParts(0) Then
                    Dim Controls = Dialog.Controls.Cast(Of Control)()
                    If StepParts.Length > 2 Then
                        Controls.First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*")).Text = StepParts(2)
                    End If
                    Done += 1
                    Answered &= StepParts(0) & ";"
                    LastDialog = Dialog
                    If Choose IsNot Nothing Then Choose(Dialog)
                    If StepParts.Length > 1 Then CType(Controls.First(Function(c) c.Text = StepParts(1)), Button).PerformClick()
                    Return
                End If
            Next
        End Sub
        Ticker.Start()
        Try
            Action()
        Finally
            Ticker.Dispose()
        End Try
        Return Answered
    End Function

    ''' <summary>Closes the main window, answering No if it asks to save.</summary>
    Function CloseMain(ByVal Main As FrmMain) As String
        Return Answer(AddressOf Main.Close, "Save First?|No")
    End Function

    ''' <summary>Handles the window's events until Condition holds, for five seconds at most.</summary>
    Function WaitFor(ByVal Condition As Func(Of Boolean)) As Boolean
        Dim Until As Date = Now.AddSeconds(5)
        While Not Condition() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return Condition()
    End Function

    Function TempFile(ByVal Name As String, Optional ByVal Content As String = Nothing) As String
        Dim FilePath As String = Path.Combine(Path.GetTempPath(), "notekeeper tests", Name)
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        If Content IsNot Nothing Then File.WriteAllText(FilePath, Content)
        Return FilePath
    End Function
End Module
