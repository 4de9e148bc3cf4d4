Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_InitDataTask
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSch As MetroFramework.Controls.MetroButton
    Private WithEvents txtSch As MetroFramework.Controls.MetroTextBox
    Private WithEvents Frame3 As Ocx11.MyGroupBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    'NOTE: 可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdSch = New MetroFramework.Controls.MetroButton()
        Me.txtSch = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.btnSelTmp = New MetroFramework.Controls.MetroButton()
        Me.MyGroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.txtDesc = New System.Windows.Forms.RichTextBox()
        Me.btnSetting = New MetroFramework.Controls.MetroButton()
        Me.txtRtName = New MetroFramework.Controls.MetroTextBox()
        Me.Frame3.SuspendLayout()
        Me.MyGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(329, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(106, 41)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(353, 25)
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
        Me.cmdCancel.Location = New System.Drawing.Point(465, 524)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(86, 25)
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
        Me.cmdOk.Location = New System.Drawing.Point(373, 524)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(86, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.cmdSch)
        Me.Frame3.Controls.Add(Me.txtSch)
        Me.Frame3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 73)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(539, 161)
        Me.Frame3.TabIndex = 11
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = "24716"
        Me.Frame3.Text = "执行时间"
        '
        'cmdSch
        '
        Me.cmdSch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSch.Location = New System.Drawing.Point(453, 23)
        Me.cmdSch.Name = "cmdSch"
        Me.cmdSch.Size = New System.Drawing.Size(75, 25)
        Me.cmdSch.TabIndex = 12
        Me.cmdSch.Tag = "24717"
        Me.cmdSch.Text = "设置..."
        Me.cmdSch.UseSelectable = True
        '
        'txtSch
        '
        '
        '
        '
        Me.txtSch.CustomButton.Image = Nothing
        Me.txtSch.CustomButton.Location = New System.Drawing.Point(307, 1)
        Me.txtSch.CustomButton.Name = ""
        Me.txtSch.CustomButton.Size = New System.Drawing.Size(125, 125)
        Me.txtSch.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSch.CustomButton.TabIndex = 1
        Me.txtSch.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSch.CustomButton.UseSelectable = True
        Me.txtSch.CustomButton.Visible = False
        Me.txtSch.Enabled = False
        Me.txtSch.Lines = New String(-1) {}
        Me.txtSch.Location = New System.Drawing.Point(14, 23)
        Me.txtSch.MaxLength = 32767
        Me.txtSch.Multiline = True
        Me.txtSch.Name = "txtSch"
        Me.txtSch.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSch.SelectedText = ""
        Me.txtSch.SelectionLength = 0
        Me.txtSch.SelectionStart = 0
        Me.txtSch.ShortcutsEnabled = True
        Me.txtSch.Size = New System.Drawing.Size(433, 127)
        Me.txtSch.TabIndex = 13
        Me.txtSch.UseSelectable = True
        Me.txtSch.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSch.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSch.WordWrap = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "24701"
        Me.Label1.Text = "任务名称："
        '
        'btnSelTmp
        '
        Me.btnSelTmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelTmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelTmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelTmp.Location = New System.Drawing.Point(453, 25)
        Me.btnSelTmp.Name = "btnSelTmp"
        Me.btnSelTmp.Size = New System.Drawing.Size(75, 25)
        Me.btnSelTmp.TabIndex = 12
        Me.btnSelTmp.Tag = "48200"
        Me.btnSelTmp.Text = "选择模板"
        Me.btnSelTmp.UseSelectable = True
        '
        'MyGroupBox2
        '
        Me.MyGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.MyGroupBox2.Controls.Add(Me.txtDesc)
        Me.MyGroupBox2.Controls.Add(Me.btnSetting)
        Me.MyGroupBox2.Controls.Add(Me.txtRtName)
        Me.MyGroupBox2.Controls.Add(Me.btnSelTmp)
        Me.MyGroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MyGroupBox2.Location = New System.Drawing.Point(12, 245)
        Me.MyGroupBox2.Name = "MyGroupBox2"
        Me.MyGroupBox2.Size = New System.Drawing.Size(539, 263)
        Me.MyGroupBox2.TabIndex = 14
        Me.MyGroupBox2.TabStop = False
        Me.MyGroupBox2.Tag = "24732"
        Me.MyGroupBox2.Text = "初始化设置"
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(14, 56)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(433, 195)
        Me.txtDesc.TabIndex = 26
        Me.txtDesc.Text = ""
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetting.Location = New System.Drawing.Point(453, 56)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(75, 25)
        Me.btnSetting.TabIndex = 12
        Me.btnSetting.Tag = "24717"
        Me.btnSetting.Text = "设置..."
        Me.btnSetting.UseSelectable = True
        '
        'txtRtName
        '
        '
        '
        '
        Me.txtRtName.CustomButton.Image = Nothing
        Me.txtRtName.CustomButton.Location = New System.Drawing.Point(409, 1)
        Me.txtRtName.CustomButton.Name = ""
        Me.txtRtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRtName.CustomButton.TabIndex = 1
        Me.txtRtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRtName.CustomButton.UseSelectable = True
        Me.txtRtName.CustomButton.Visible = False
        Me.txtRtName.Lines = New String(-1) {}
        Me.txtRtName.Location = New System.Drawing.Point(14, 25)
        Me.txtRtName.MaxLength = 32767
        Me.txtRtName.Name = "txtRtName"
        Me.txtRtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRtName.ReadOnly = True
        Me.txtRtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRtName.SelectedText = ""
        Me.txtRtName.SelectionLength = 0
        Me.txtRtName.SelectionStart = 0
        Me.txtRtName.ShortcutsEnabled = True
        Me.txtRtName.Size = New System.Drawing.Size(433, 25)
        Me.txtRtName.TabIndex = 14
        Me.txtRtName.UseSelectable = True
        Me.txtRtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRtName.WordWrap = True
        '
        'frmAdm_InitDataTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 569)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MyGroupBox2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_InitDataTask"
        Me.Resizable = False
        Me.Tag = "24733"
        Me.Text = "初始化数据任务"
        Me.Frame3.ResumeLayout(False)
        Me.MyGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnSelTmp As MetroFramework.Controls.MetroButton
    Private WithEvents MyGroupBox2 As Ocx11.MyGroupBox
    Private WithEvents txtRtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnSetting As MetroFramework.Controls.MetroButton
    Private WithEvents txtDesc As System.Windows.Forms.RichTextBox
End Class
End Namespace
