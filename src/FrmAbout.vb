' About dialog that shows the Windows user name and the executing assembly's version when it
' loads, opens a mail link and the EULA text file through the shell, and closes on its button; a
' Shared Main lets it run on its own.
Imports Microsoft.Win32

Public Class FrmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public MainForm As FrmMain
    Private Sub LinkEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEmail.LinkClicked
        Process.Start("Mailto:author@notes.example")
    End Sub

    ''' <summary>
    ''' Visual styles must be enabled before the first window is created, so this comes before
    ''' Application.Run.
    ''' </summary>
    Public Overloads Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New FrmAbout)
    End Sub
    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Display The Username and Version.
        LblUserName.Text = Environment.UserName
        LblVersion.Text = "Version " & Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major & "." & Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor & " (Build " & Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build & "." & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Revision & ")"

    End Sub

    Private Sub LinkEULA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkEULA.LinkClicked
        ' Show the EULA.
        Dim EULAPath As String
        EULAPath = System.Windows.Forms.Application.StartupPath & "\EULA.txt"
        ' Starting a .txt path opens it in whatever program the shell associates with that
        ' extension.
        Process.Start(EULAPath)
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Close the form.
        Me.Close()
    End Sub

End Class
