Partial Class FindAndReplace
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents TxtFindWhat As System.Windows.Forms.TextBox
    Friend WithEvents TxtReplaceWith As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnFind As System.Windows.Forms.Button
    Friend WithEvents BtnReplace As System.Windows.Forms.Button
    Friend WithEvents BtnReplaceAll As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents ChkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents TxtFindLocation As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FindAndReplace))
        Me.TxtFindWhat = New System.Windows.Forms.TextBox
        Me.TxtReplaceWith = New System.Windows.Forms.TextBox
        Me.BtnFind = New System.Windows.Forms.Button
        Me.BtnReplace = New System.Windows.Forms.Button
        Me.BtnReplaceAll = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BtnClose = New System.Windows.Forms.Button
        Me.ChkCaseSensitive = New System.Windows.Forms.CheckBox
        Me.TxtFindLocation = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TxtFindWhat
        '
        Me.TxtFindWhat.Location = New System.Drawing.Point(24, 32)
        Me.TxtFindWhat.Name = "TxtFindWhat"
        Me.TxtFindWhat.Size = New System.Drawing.Size(344, 20)
        Me.TxtFindWhat.TabIndex = 0
        Me.TxtFindWhat.Text = ""
        '
        'TxtReplaceWith
        '
        Me.TxtReplaceWith.Location = New System.Drawing.Point(24, 80)
        Me.TxtReplaceWith.Name = "TxtReplaceWith"
        Me.TxtReplaceWith.Size = New System.Drawing.Size(344, 20)
        Me.TxtReplaceWith.TabIndex = 1
        Me.TxtReplaceWith.Text = ""
        '
        'BtnFind
        '
        Me.BtnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnFind.Location = New System.Drawing.Point(384, 32)
        Me.BtnFind.Name = "BtnFind"
        Me.BtnFind.TabIndex = 2
        Me.BtnFind.Text = "Find"
        '
        'BtnReplace
        '
        Me.BtnReplace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnReplace.Location = New System.Drawing.Point(384, 64)
        Me.BtnReplace.Name = "BtnReplace"
        Me.BtnReplace.TabIndex = 3
        Me.BtnReplace.Text = "Replace"
        '
        'BtnReplaceAll
        '
        Me.BtnReplaceAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnReplaceAll.Location = New System.Drawing.Point(384, 96)
        Me.BtnReplaceAll.Name = "BtnReplaceAll"
        Me.BtnReplaceAll.TabIndex = 4
        Me.BtnReplaceAll.Text = "Replace All"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Find What:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(24, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Replace with:"
        '
        'BtnClose
        '
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnClose.Location = New System.Drawing.Point(384, 128)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.TabIndex = 7
        Me.BtnClose.Text = "Close"
        '
        'ChkCaseSensitive
        '
        Me.ChkCaseSensitive.BackColor = System.Drawing.SystemColors.Control
        Me.ChkCaseSensitive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkCaseSensitive.Location = New System.Drawing.Point(24, 112)
        Me.ChkCaseSensitive.Name = "ChkCaseSensitive"
        Me.ChkCaseSensitive.TabIndex = 8
        Me.ChkCaseSensitive.Text = "Case Sensitive"
        '
        'TxtFindLocation
        '
        Me.TxtFindLocation.Location = New System.Drawing.Point(24, 136)
        Me.TxtFindLocation.Name = "TxtFindLocation"
        Me.TxtFindLocation.Size = New System.Drawing.Size(16, 20)
        Me.TxtFindLocation.TabIndex = 9
        Me.TxtFindLocation.Text = "0"
        Me.TxtFindLocation.Visible = False
        '
        'FindAndReplace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 166)
        Me.Controls.Add(Me.TxtFindLocation)
        Me.Controls.Add(Me.ChkCaseSensitive)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnReplaceAll)
        Me.Controls.Add(Me.BtnReplace)
        Me.Controls.Add(Me.BtnFind)
        Me.Controls.Add(Me.TxtReplaceWith)
        Me.Controls.Add(Me.TxtFindWhat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FindAndReplace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FindAndReplace"
        Me.ResumeLayout(False)

    End Sub
End Class
