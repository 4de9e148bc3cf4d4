Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_AutoFillTmp
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtName = New MetroFramework.Controls.MetroTextBox
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtSche = New MetroFramework.Controls.MetroTextBox
        Me.cmdSche = New MetroFramework.Controls.MetroButton
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.grbOp = New Ocx11.MyGroupBox(Me.components)
        Me.fillUser2 = New MetroFramework.Controls.MetroRadioButton
        Me.txtOp = New MetroFramework.Controls.MetroTextBox
        Me.fillUser1 = New MetroFramework.Controls.MetroRadioButton
        Me.btnOp = New MetroFramework.Controls.MetroButton
        Me.grpOther = New Ocx11.MyGroupBox(Me.components)
        Me.fillType2 = New MetroFramework.Controls.MetroRadioButton
        Me.fillType1 = New MetroFramework.Controls.MetroRadioButton
        Me.Frame1.SuspendLayout()
        Me.grbOp.SuspendLayout()
        Me.grpOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(273, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Gray
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Enabled = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(88, 40)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ReadOnly = True
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(297, 25)
        Me.txtName.TabIndex = 1
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtName.WordWrap = True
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
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.txtSche)
        Me.Frame1.Controls.Add(Me.cmdSche)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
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
        Me.txtSche.CustomButton.Image = Nothing
        Me.txtSche.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtSche.CustomButton.Name = ""
        Me.txtSche.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtSche.CustomButton.Style = MetroFramework.MetroColorStyle.Gray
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
        Me.txtSche.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSche.WordWrap = True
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
        Me.grbOp.Controls.Add(Me.fillUser2)
        Me.grbOp.Controls.Add(Me.txtOp)
        Me.grbOp.Controls.Add(Me.fillUser1)
        Me.grbOp.Controls.Add(Me.btnOp)
        Me.grbOp.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grbOp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbOp.Location = New System.Drawing.Point(8, 297)
        Me.grbOp.Name = "grbOp"
        Me.grbOp.Size = New System.Drawing.Size(417, 157)
        Me.grbOp.TabIndex = 9
        Me.grbOp.TabStop = False
        Me.grbOp.Tag = "54717"
        Me.grbOp.Text = "填报人"
        '
        'fillUser2
        '
        Me.fillUser2.AutoSize = True
        Me.fillUser2.Location = New System.Drawing.Point(7, 50)
        Me.fillUser2.Name = "fillUser2"
        Me.fillUser2.Size = New System.Drawing.Size(72, 17)
        Me.fillUser2.TabIndex = 3
        Me.fillUser2.Tag = "54719"
        Me.fillUser2.Text = "指定用户"
        Me.fillUser2.UseSelectable = True
        '
        'txtOp
        '
        Me.txtOp.BackColor = System.Drawing.SystemColors.Window
        Me.txtOp.CustomButton.Image = Nothing
        Me.txtOp.CustomButton.Location = New System.Drawing.Point(309, 2)
        Me.txtOp.CustomButton.Name = ""
        Me.txtOp.CustomButton.Size = New System.Drawing.Size(73, 73)
        Me.txtOp.CustomButton.Style = MetroFramework.MetroColorStyle.Gray
        Me.txtOp.CustomButton.TabIndex = 1
        Me.txtOp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOp.CustomButton.UseSelectable = True
        Me.txtOp.CustomButton.Visible = False
        Me.txtOp.Lines = New String(-1) {}
        Me.txtOp.Location = New System.Drawing.Point(25, 73)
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
        Me.txtOp.Size = New System.Drawing.Size(385, 78)
        Me.txtOp.TabIndex = 10
        Me.txtOp.UseSelectable = True
        Me.txtOp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtOp.WordWrap = True
        '
        'fillUser1
        '
        Me.fillUser1.AutoSize = True
        Me.fillUser1.Location = New System.Drawing.Point(8, 25)
        Me.fillUser1.Name = "fillUser1"
        Me.fillUser1.Size = New System.Drawing.Size(144, 17)
        Me.fillUser1.TabIndex = 2
        Me.fillUser1.Tag = "54718"
        Me.fillUser1.Text = "所有有填报权限的用户"
        Me.fillUser1.UseSelectable = True
        '
        'btnOp
        '
        Me.btnOp.BackColor = System.Drawing.SystemColors.Control
        Me.btnOp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOp.Location = New System.Drawing.Point(333, 42)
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
        Me.grpOther.Controls.Add(Me.fillType2)
        Me.grpOther.Controls.Add(Me.fillType1)
        Me.grpOther.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpOther.Location = New System.Drawing.Point(8, 200)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(417, 77)
        Me.grpOther.TabIndex = 10
        Me.grpOther.TabStop = False
        Me.grpOther.Tag = "54714"
        Me.grpOther.Text = "到期填报方式"
        '
        'fillType2
        '
        Me.fillType2.AutoSize = True
        Me.fillType2.Location = New System.Drawing.Point(6, 51)
        Me.fillType2.Name = "fillType2"
        Me.fillType2.Size = New System.Drawing.Size(72, 17)
        Me.fillType2.TabIndex = 1
        Me.fillType2.Tag = "54716"
        Me.fillType2.Text = "自动填报"
        Me.fillType2.UseSelectable = True
        '
        'fillType1
        '
        Me.fillType1.AutoSize = True
        Me.fillType1.Location = New System.Drawing.Point(7, 26)
        Me.fillType1.Name = "fillType1"
        Me.fillType1.Size = New System.Drawing.Size(144, 17)
        Me.fillType1.TabIndex = 0
        Me.fillType1.Tag = "54715"
        Me.fillType1.Text = "向填报人发送待办提醒"
        Me.fillType1.UseSelectable = True
        '
        'frmRun_AutoFillTmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 505)
        Me.Controls.Add(Me.grpOther)
        Me.Controls.Add(Me.grbOp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmRun_AutoFillTmp"
        Me.Resizable = False
        Me.Tag = "54700"
        Me.Text = "定时自动填报"
        Me.Frame1.ResumeLayout(False)
        Me.grbOp.ResumeLayout(False)
        Me.grbOp.PerformLayout()
        Me.grpOther.ResumeLayout(False)
        Me.grpOther.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSche As MetroFramework.Controls.MetroButton
    Private WithEvents txtSche As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents grbOp As Ocx11.MyGroupBox
    Private WithEvents txtOp As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnOp As MetroFramework.Controls.MetroButton
    Friend WithEvents grpOther As Ocx11.MyGroupBox
    Friend WithEvents fillType2 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents fillType1 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents fillUser2 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents fillUser1 As MetroFramework.Controls.MetroRadioButton
End Class
End Namespace
