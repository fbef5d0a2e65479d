Partial Class FrmAbout
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PicXPLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LinkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents LblAppName As System.Windows.Forms.Label
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents LblDesigned As System.Windows.Forms.Label
    Friend WithEvents LblLicensed As System.Windows.Forms.Label
    Friend WithEvents LinkEULA As System.Windows.Forms.LinkLabel
    Friend WithEvents LblTo As System.Windows.Forms.Label
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents LblFeedback As System.Windows.Forms.Label
    Friend WithEvents PicSep As System.Windows.Forms.PictureBox
    Friend WithEvents PicIcon As System.Windows.Forms.PictureBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAbout))
        Me.LinkEmail = New System.Windows.Forms.LinkLabel
        Me.PicXPLogo = New System.Windows.Forms.PictureBox
        Me.PicIcon = New System.Windows.Forms.PictureBox
        Me.LblAppName = New System.Windows.Forms.Label
        Me.LblVersion = New System.Windows.Forms.Label
        Me.LblDesigned = New System.Windows.Forms.Label
        Me.LblLicensed = New System.Windows.Forms.Label
        Me.LinkEULA = New System.Windows.Forms.LinkLabel
        Me.LblTo = New System.Windows.Forms.Label
        Me.LblUserName = New System.Windows.Forms.Label
        Me.LblFeedback = New System.Windows.Forms.Label
        Me.PicSep = New System.Windows.Forms.PictureBox
        Me.BtnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LinkEmail
        '
        Me.LinkEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LinkEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LinkEmail.Location = New System.Drawing.Point(0, 264)
        Me.LinkEmail.Name = "LinkEmail"
        Me.LinkEmail.Size = New System.Drawing.Size(424, 16)
        Me.LinkEmail.TabIndex = 0
        Me.LinkEmail.TabStop = True
        Me.LinkEmail.Text = "author@notes.example"
        Me.LinkEmail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicXPLogo
        '
        Me.PicXPLogo.Image = CType(resources.GetObject("PicXPLogo.Image"), System.Drawing.Image)
        Me.PicXPLogo.Location = New System.Drawing.Point(0, 0)
        Me.PicXPLogo.Name = "PicXPLogo"
        Me.PicXPLogo.Size = New System.Drawing.Size(416, 80)
        Me.PicXPLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicXPLogo.TabIndex = 5
        Me.PicXPLogo.TabStop = False
        '
        'PicIcon
        '
        Me.PicIcon.BackColor = System.Drawing.Color.Transparent
        Me.PicIcon.Image = CType(resources.GetObject("PicIcon.Image"), System.Drawing.Image)
        Me.PicIcon.Location = New System.Drawing.Point(16, 96)
        Me.PicIcon.Name = "PicIcon"
        Me.PicIcon.Size = New System.Drawing.Size(32, 32)
        Me.PicIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicIcon.TabIndex = 8
        Me.PicIcon.TabStop = False
        '
        'LblAppName
        '
        Me.LblAppName.Location = New System.Drawing.Point(64, 96)
        Me.LblAppName.Name = "LblAppName"
        Me.LblAppName.Size = New System.Drawing.Size(200, 16)
        Me.LblAppName.TabIndex = 9
        Me.LblAppName.Text = "Example Soft - Notekeeper 1.2"
        '
        'LblVersion
        '
        Me.LblVersion.Location = New System.Drawing.Point(64, 112)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(312, 16)
        Me.LblVersion.TabIndex = 10
        Me.LblVersion.Text = "Version *.* (Build ****.*****)"
        '
        'LblDesigned
        '
        Me.LblDesigned.Location = New System.Drawing.Point(64, 128)
        Me.LblDesigned.Name = "LblDesigned"
        Me.LblDesigned.Size = New System.Drawing.Size(248, 16)
        Me.LblDesigned.TabIndex = 11
        Me.LblDesigned.Text = "Example Soft 2004-2005, Jane Doe."
        '
        'LblLicensed
        '
        Me.LblLicensed.Location = New System.Drawing.Point(64, 160)
        Me.LblLicensed.Name = "LblLicensed"
        Me.LblLicensed.Size = New System.Drawing.Size(256, 16)
        Me.LblLicensed.TabIndex = 12
        Me.LblLicensed.Text = "This application is licensed under the terms of the"
        '
        'LinkEULA
        '
        Me.LinkEULA.Location = New System.Drawing.Point(64, 176)
        Me.LinkEULA.Name = "LinkEULA"
        Me.LinkEULA.Size = New System.Drawing.Size(160, 16)
        Me.LinkEULA.TabIndex = 13
        Me.LinkEULA.TabStop = True
        Me.LinkEULA.Text = "End-User License Agreement"
        '
        'LblTo
        '
        Me.LblTo.Location = New System.Drawing.Point(208, 176)
        Me.LblTo.Name = "LblTo"
        Me.LblTo.Size = New System.Drawing.Size(24, 16)
        Me.LblTo.TabIndex = 14
        Me.LblTo.Text = "to:"
        '
        'LblUserName
        '
        Me.LblUserName.Location = New System.Drawing.Point(224, 176)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(168, 32)
        Me.LblUserName.TabIndex = 15
        Me.LblUserName.Text = "UserName"
        '
        'LblFeedback
        '
        Me.LblFeedback.Location = New System.Drawing.Point(64, 232)
        Me.LblFeedback.Name = "LblFeedback"
        Me.LblFeedback.Size = New System.Drawing.Size(336, 32)
        Me.LblFeedback.TabIndex = 16
        Me.LblFeedback.Text = "If you have any Questions, Comments, Feedback or Suggestions please feel free to E" & _
        "mail me:"
        '
        'PicSep
        '
        Me.PicSep.Image = CType(resources.GetObject("PicSep.Image"), System.Drawing.Image)
        Me.PicSep.Location = New System.Drawing.Point(16, 216)
        Me.PicSep.Name = "PicSep"
        Me.PicSep.Size = New System.Drawing.Size(392, 2)
        Me.PicSep.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSep.TabIndex = 17
        Me.PicSep.TabStop = False
        '
        'BtnClose
        '
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnClose.Location = New System.Drawing.Point(336, 256)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.TabIndex = 18
        Me.BtnClose.Text = "Close"
        '
        'FrmAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 288)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.PicSep)
        Me.Controls.Add(Me.LblFeedback)
        Me.Controls.Add(Me.LblUserName)
        Me.Controls.Add(Me.LblTo)
        Me.Controls.Add(Me.LinkEULA)
        Me.Controls.Add(Me.LblLicensed)
        Me.Controls.Add(Me.LblDesigned)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.LblAppName)
        Me.Controls.Add(Me.PicIcon)
        Me.Controls.Add(Me.PicXPLogo)
        Me.Controls.Add(Me.LinkEmail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About NoteKeeper 1.2"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
