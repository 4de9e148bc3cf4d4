Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRun_AutoFill
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
	Private WithEvents cmdSche As MetroFramework.Controls.MetroButton
	Private WithEvents cmdSelTmp As MetroFramework.Controls.MetroButton
	Private WithEvents txtSche As MetroFramework.Controls.MetroTextBox
	Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	Private WithEvents Frame1 As Ocx11.MyGroupBox
	Private WithEvents Frame2 As Ocx11.MyGroupBox
	Private WithEvents txtTmps As MetroFramework.Controls.MetroTextBox
    Private WithEvents grbOp As Ocx11.MyGroupBox
    Private WithEvents txtOp As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnOp As MetroFramework.Controls.MetroButton
    Friend WithEvents grpOther As Ocx11.MyGroupBox
    Friend WithEvents chkValidNotNull As MetroFramework.Controls.MetroCheckBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtName = New MetroFramework.Controls.MetroTextBox
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.txtTmps = New MetroFramework.Controls.MetroTextBox
        Me.cmdSelTmp = New MetroFramework.Controls.MetroButton
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtSche = New MetroFramework.Controls.MetroTextBox
        Me.cmdSche = New MetroFramework.Controls.MetroButton
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.grbOp = New Ocx11.MyGroupBox(Me.components)
        Me.txtOp = New MetroFramework.Controls.MetroTextBox
        Me.btnOp = New MetroFramework.Controls.MetroButton
        Me.grpOther = New Ocx11.MyGroupBox(Me.components)
        Me.chkValidNotNull = New MetroFramework.Controls.MetroCheckBox
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.grbOp.SuspendLayout()
        Me.grpOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(273, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(88, 40)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(297, 25)
        Me.txtName.TabIndex = 1
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(351, 460)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(271, 460)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.txtTmps)
        Me.Frame2.Controls.Add(Me.cmdSelTmp)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(9, 286)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(417, 113)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "54704"
        Me.Frame2.Text = "填报模板"
        '
        'txtTmps
        '
        Me.txtTmps.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtTmps.CustomButton.Image = Nothing
        Me.txtTmps.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtTmps.CustomButton.Name = ""
        Me.txtTmps.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtTmps.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTmps.CustomButton.TabIndex = 1
        Me.txtTmps.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTmps.CustomButton.UseSelectable = True
        Me.txtTmps.CustomButton.Visible = False
        Me.txtTmps.Lines = New String(-1) {}
        Me.txtTmps.Location = New System.Drawing.Point(8, 40)
        Me.txtTmps.MaxLength = 32767
        Me.txtTmps.Multiline = True
        Me.txtTmps.Name = "txtTmps"
        Me.txtTmps.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTmps.ReadOnly = True
        Me.txtTmps.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTmps.SelectedText = ""
        Me.txtTmps.SelectionLength = 0
        Me.txtTmps.SelectionStart = 0
        Me.txtTmps.ShortcutsEnabled = True
        Me.txtTmps.Size = New System.Drawing.Size(401, 67)
        Me.txtTmps.TabIndex = 10
        Me.txtTmps.UseSelectable = True
        Me.txtTmps.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTmps.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdSelTmp
        '
        Me.cmdSelTmp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelTmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTmp.Location = New System.Drawing.Point(333, 12)
        Me.cmdSelTmp.Name = "cmdSelTmp"
        Me.cmdSelTmp.Size = New System.Drawing.Size(75, 25)
        Me.cmdSelTmp.TabIndex = 6
        Me.cmdSelTmp.Tag = "54705"
        Me.cmdSelTmp.Text = "选择..."
        Me.cmdSelTmp.UseSelectable = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.txtSche)
        Me.Frame1.Controls.Add(Me.cmdSche)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 71)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(417, 113)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "54702"
        Me.Frame1.Text = "执行时间"
        '
        'txtSche
        '
        Me.txtSche.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtSche.CustomButton.Image = Nothing
        Me.txtSche.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtSche.CustomButton.Name = ""
        Me.txtSche.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtSche.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSche.CustomButton.TabIndex = 1
        Me.txtSche.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSche.CustomButton.UseSelectable = True
        Me.txtSche.CustomButton.Visible = False
        Me.txtSche.Lines = New String(-1) {}
        Me.txtSche.Location = New System.Drawing.Point(8, 40)
        Me.txtSche.MaxLength = 32767
        Me.txtSche.Multiline = True
        Me.txtSche.Name = "txtSche"
        Me.txtSche.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSche.ReadOnly = True
        Me.txtSche.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSche.SelectedText = ""
        Me.txtSche.SelectionLength = 0
        Me.txtSche.SelectionStart = 0
        Me.txtSche.ShortcutsEnabled = True
        Me.txtSche.Size = New System.Drawing.Size(401, 67)
        Me.txtSche.TabIndex = 3
        Me.txtSche.UseSelectable = True
        Me.txtSche.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSche.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdSche
        '
        Me.cmdSche.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSche.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSche.Location = New System.Drawing.Point(333, 12)
        Me.cmdSche.Name = "cmdSche"
        Me.cmdSche.Size = New System.Drawing.Size(75, 25)
        Me.cmdSche.TabIndex = 4
        Me.cmdSche.Tag = "54703"
        Me.cmdSche.Text = "设置..."
        Me.cmdSche.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "54701"
        Me.Label1.Text = "任务名称："
        '
        'grbOp
        '
        Me.grbOp.BackColor = System.Drawing.Color.Transparent
        Me.grbOp.Controls.Add(Me.txtOp)
        Me.grbOp.Controls.Add(Me.btnOp)
        Me.grbOp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grbOp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbOp.Location = New System.Drawing.Point(9, 190)
        Me.grbOp.Name = "grbOp"
        Me.grbOp.Size = New System.Drawing.Size(417, 90)
        Me.grbOp.TabIndex = 9
        Me.grbOp.TabStop = False
        Me.grbOp.Tag = "54710"
        Me.grbOp.Text = "执行人"
        '
        'txtOp
        '
        Me.txtOp.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtOp.CustomButton.Image = Nothing
        Me.txtOp.CustomButton.Location = New System.Drawing.Point(375, 1)
        Me.txtOp.CustomButton.Name = ""
        Me.txtOp.CustomButton.Size = New System.Drawing.Size(25, 25)
        Me.txtOp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtOp.CustomButton.TabIndex = 1
        Me.txtOp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOp.CustomButton.UseSelectable = True
        Me.txtOp.CustomButton.Visible = False
        Me.txtOp.Lines = New String(-1) {}
        Me.txtOp.Location = New System.Drawing.Point(8, 44)
        Me.txtOp.MaxLength = 32767
        Me.txtOp.Multiline = True
        Me.txtOp.Name = "txtOp"
        Me.txtOp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOp.ReadOnly = True
        Me.txtOp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOp.SelectedText = ""
        Me.txtOp.SelectionLength = 0
        Me.txtOp.SelectionStart = 0
        Me.txtOp.ShortcutsEnabled = True
        Me.txtOp.Size = New System.Drawing.Size(401, 27)
        Me.txtOp.TabIndex = 10
        Me.txtOp.UseSelectable = True
        Me.txtOp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOp.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'btnOp
        '
        Me.btnOp.BackColor = System.Drawing.SystemColors.Control
        Me.btnOp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOp.Location = New System.Drawing.Point(333, 13)
        Me.btnOp.Name = "btnOp"
        Me.btnOp.Size = New System.Drawing.Size(75, 25)
        Me.btnOp.TabIndex = 6
        Me.btnOp.Tag = "54705"
        Me.btnOp.Text = "选择..."
        Me.btnOp.UseSelectable = True
        '
        'grpOther
        '
        Me.grpOther.BackColor = System.Drawing.Color.Transparent
        Me.grpOther.Controls.Add(Me.chkValidNotNull)
        Me.grpOther.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpOther.Location = New System.Drawing.Point(9, 405)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(417, 48)
        Me.grpOther.TabIndex = 10
        Me.grpOther.TabStop = False
        Me.grpOther.Tag = "54711"
        Me.grpOther.Text = "其他设置"
        '
        'chkValidNotNull
        '
        Me.chkValidNotNull.AutoSize = True
        Me.chkValidNotNull.Location = New System.Drawing.Point(27, 20)
        Me.chkValidNotNull.Name = "chkValidNotNull"
        Me.chkValidNotNull.Size = New System.Drawing.Size(192, 17)
        Me.chkValidNotNull.TabIndex = 0
        Me.chkValidNotNull.Tag = "54712"
        Me.chkValidNotNull.Text = "检查必填，不满足时不新建表单"
        Me.chkValidNotNull.UseSelectable = True
        '
        'frmRun_AutoFill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 505)
        Me.Controls.Add(Me.grpOther)
        Me.Controls.Add(Me.grbOp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmRun_AutoFill"
        Me.Resizable = False
        Me.Tag = "54700"
        Me.Text = "定时自动填报"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.grbOp.ResumeLayout(False)
        Me.grpOther.ResumeLayout(False)
        Me.grpOther.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
End Namespace
