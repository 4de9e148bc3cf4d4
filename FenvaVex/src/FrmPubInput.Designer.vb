Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPubInput
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents txtContent As MetroFramework.Controls.MetroTextBox
	Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
	Public WithEvents lblTitle As MetroFramework.Controls.MetroLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPubInput))
        Me.txtContent = New MetroFramework.Controls.MetroTextBox()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.lblTitle = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'txtContent
        '
        '
        '
        '
        Me.txtContent.CustomButton.Image = Nothing
        Me.txtContent.CustomButton.Location = New System.Drawing.Point(293, 1)
        Me.txtContent.CustomButton.Name = ""
        Me.txtContent.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtContent.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent.CustomButton.TabIndex = 1
        Me.txtContent.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent.CustomButton.UseSelectable = True
        Me.txtContent.CustomButton.Visible = False
        Me.txtContent.Lines = New String(-1) {}
        Me.txtContent.Location = New System.Drawing.Point(13, 74)
        Me.txtContent.MaxLength = 50
        Me.txtContent.Name = "txtContent"
        Me.txtContent.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent.SelectedText = ""
        Me.txtContent.SelectionLength = 0
        Me.txtContent.SelectionStart = 0
        Me.txtContent.ShortcutsEnabled = True
        Me.txtContent.Size = New System.Drawing.Size(317, 25)
        Me.txtContent.TabIndex = 0
        Me.txtContent.UseSelectable = True
        Me.txtContent.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(104, 117)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(13, 117)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(13, 51)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(152, 20)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "请输入树中节点的内容:"
        '
        'FrmPubInput
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(344, 179)
        Me.Controls.Add(Me.txtContent)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "FrmPubInput"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
