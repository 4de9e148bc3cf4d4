Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_TmpPropBatch
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.txtTmps = New MetroFramework.Controls.MetroTextBox()
        Me.cmdSelTmp = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.MyGroupBox5 = New Ocx11.MyGroupBox(Me.components)
        Me.MyGroupBox3 = New Ocx11.MyGroupBox(Me.components)
        Me.chkMbEnable = New MetroFramework.Controls.MetroCheckBox()
        Me.rdoMbEnableNo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoMbEnableYes = New MetroFramework.Controls.MetroRadioButton()
        Me.MyGroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.chkWebFormCenter = New MetroFramework.Controls.MetroCheckBox()
        Me.rdoWebFormCenterNo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoWebFormCenterYes = New MetroFramework.Controls.MetroRadioButton()
        Me.MyGroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.rdoCanDownloadNo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoCanDownloadYes = New MetroFramework.Controls.MetroRadioButton()
        Me.chkCanDownload = New MetroFramework.Controls.MetroCheckBox()
        Me.grpWebFillable = New Ocx11.MyGroupBox(Me.components)
        Me.rdoWebFillableNo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoWebFillableYes = New MetroFramework.Controls.MetroRadioButton()
        Me.chkWebFillable = New MetroFramework.Controls.MetroCheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.MyGroupBox5.SuspendLayout()
        Me.MyGroupBox3.SuspendLayout()
        Me.MyGroupBox2.SuspendLayout()
        Me.MyGroupBox1.SuspendLayout()
        Me.grpWebFillable.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(436, 487)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(517, 487)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'txtTmps
        '
        Me.txtTmps.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtTmps.CustomButton.Image = Nothing
        Me.txtTmps.CustomButton.Location = New System.Drawing.Point(411, 1)
        Me.txtTmps.CustomButton.Name = ""
        Me.txtTmps.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTmps.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTmps.CustomButton.TabIndex = 1
        Me.txtTmps.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTmps.CustomButton.UseSelectable = True
        Me.txtTmps.CustomButton.Visible = False
        Me.txtTmps.Lines = New String(-1) {}
        Me.txtTmps.Location = New System.Drawing.Point(110, 52)
        Me.txtTmps.MaxLength = 32767
        Me.txtTmps.Name = "txtTmps"
        Me.txtTmps.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTmps.ReadOnly = True
        Me.txtTmps.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTmps.SelectedText = ""
        Me.txtTmps.SelectionLength = 0
        Me.txtTmps.SelectionStart = 0
        Me.txtTmps.ShortcutsEnabled = True
        Me.txtTmps.Size = New System.Drawing.Size(435, 25)
        Me.txtTmps.TabIndex = 12
        Me.txtTmps.UseSelectable = True
        Me.txtTmps.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTmps.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTmps.WordWrap = True
        '
        'cmdSelTmp
        '
        Me.cmdSelTmp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelTmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTmp.Location = New System.Drawing.Point(551, 52)
        Me.cmdSelTmp.Name = "cmdSelTmp"
        Me.cmdSelTmp.Size = New System.Drawing.Size(41, 25)
        Me.cmdSelTmp.TabIndex = 11
        Me.cmdSelTmp.Tag = ""
        Me.cmdSelTmp.Text = "..."
        Me.cmdSelTmp.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(23, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Tag = "48200"
        Me.Label1.Text = "选择模板"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(23, 83)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(569, 398)
        Me.TabControl1.TabIndex = 14
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.MyGroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(561, 372)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "35953"
        Me.TabPage1.Text = "属性"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'MyGroupBox5
        '
        Me.MyGroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.MyGroupBox5.Controls.Add(Me.MyGroupBox3)
        Me.MyGroupBox5.Controls.Add(Me.MyGroupBox2)
        Me.MyGroupBox5.Controls.Add(Me.MyGroupBox1)
        Me.MyGroupBox5.Controls.Add(Me.grpWebFillable)
        Me.MyGroupBox5.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.MyGroupBox5.Name = "MyGroupBox5"
        Me.MyGroupBox5.Size = New System.Drawing.Size(549, 346)
        Me.MyGroupBox5.TabIndex = 66
        Me.MyGroupBox5.TabStop = False
        Me.MyGroupBox5.Tag = "48705"
        Me.MyGroupBox5.Text = "web填报R48705"
        '
        'MyGroupBox3
        '
        Me.MyGroupBox3.Controls.Add(Me.chkMbEnable)
        Me.MyGroupBox3.Controls.Add(Me.rdoMbEnableNo)
        Me.MyGroupBox3.Controls.Add(Me.rdoMbEnableYes)
        Me.MyGroupBox3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox3.Location = New System.Drawing.Point(24, 246)
        Me.MyGroupBox3.Name = "MyGroupBox3"
        Me.MyGroupBox3.Size = New System.Drawing.Size(501, 68)
        Me.MyGroupBox3.TabIndex = 72
        Me.MyGroupBox3.TabStop = False
        Me.MyGroupBox3.Tag = ""
        '
        'chkMbEnable
        '
        Me.chkMbEnable.AutoSize = True
        Me.chkMbEnable.BackColor = System.Drawing.Color.Transparent
        Me.chkMbEnable.Location = New System.Drawing.Point(6, 16)
        Me.chkMbEnable.Name = "chkMbEnable"
        Me.chkMbEnable.Size = New System.Drawing.Size(96, 17)
        Me.chkMbEnable.TabIndex = 11
        Me.chkMbEnable.Tag = "59118"
        Me.chkMbEnable.Text = "允许手机填报"
        Me.chkMbEnable.UseSelectable = True
        '
        'rdoMbEnableNo
        '
        Me.rdoMbEnableNo.AutoSize = True
        Me.rdoMbEnableNo.Enabled = False
        Me.rdoMbEnableNo.Location = New System.Drawing.Point(104, 39)
        Me.rdoMbEnableNo.Name = "rdoMbEnableNo"
        Me.rdoMbEnableNo.Size = New System.Drawing.Size(36, 17)
        Me.rdoMbEnableNo.TabIndex = 13
        Me.rdoMbEnableNo.Tag = "60085"
        Me.rdoMbEnableNo.Text = "否"
        Me.rdoMbEnableNo.UseSelectable = True
        '
        'rdoMbEnableYes
        '
        Me.rdoMbEnableYes.AutoSize = True
        Me.rdoMbEnableYes.Checked = True
        Me.rdoMbEnableYes.Enabled = False
        Me.rdoMbEnableYes.Location = New System.Drawing.Point(42, 40)
        Me.rdoMbEnableYes.Name = "rdoMbEnableYes"
        Me.rdoMbEnableYes.Size = New System.Drawing.Size(36, 17)
        Me.rdoMbEnableYes.TabIndex = 12
        Me.rdoMbEnableYes.TabStop = True
        Me.rdoMbEnableYes.Tag = "60032"
        Me.rdoMbEnableYes.Text = "是"
        Me.rdoMbEnableYes.UseSelectable = True
        '
        'MyGroupBox2
        '
        Me.MyGroupBox2.Controls.Add(Me.chkWebFormCenter)
        Me.MyGroupBox2.Controls.Add(Me.rdoWebFormCenterNo)
        Me.MyGroupBox2.Controls.Add(Me.rdoWebFormCenterYes)
        Me.MyGroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox2.Location = New System.Drawing.Point(24, 98)
        Me.MyGroupBox2.Name = "MyGroupBox2"
        Me.MyGroupBox2.Size = New System.Drawing.Size(501, 68)
        Me.MyGroupBox2.TabIndex = 71
        Me.MyGroupBox2.TabStop = False
        Me.MyGroupBox2.Tag = ""
        '
        'chkWebFormCenter
        '
        Me.chkWebFormCenter.AutoSize = True
        Me.chkWebFormCenter.BackColor = System.Drawing.Color.Transparent
        Me.chkWebFormCenter.Location = New System.Drawing.Point(6, 16)
        Me.chkWebFormCenter.Name = "chkWebFormCenter"
        Me.chkWebFormCenter.Size = New System.Drawing.Size(96, 17)
        Me.chkWebFormCenter.TabIndex = 5
        Me.chkWebFormCenter.Tag = "59129"
        Me.chkWebFormCenter.Text = "表单居中显示"
        Me.chkWebFormCenter.UseSelectable = True
        '
        'rdoWebFormCenterNo
        '
        Me.rdoWebFormCenterNo.AutoSize = True
        Me.rdoWebFormCenterNo.Enabled = False
        Me.rdoWebFormCenterNo.Location = New System.Drawing.Point(104, 39)
        Me.rdoWebFormCenterNo.Name = "rdoWebFormCenterNo"
        Me.rdoWebFormCenterNo.Size = New System.Drawing.Size(36, 17)
        Me.rdoWebFormCenterNo.TabIndex = 7
        Me.rdoWebFormCenterNo.Tag = "60085"
        Me.rdoWebFormCenterNo.Text = "否"
        Me.rdoWebFormCenterNo.UseSelectable = True
        '
        'rdoWebFormCenterYes
        '
        Me.rdoWebFormCenterYes.AutoSize = True
        Me.rdoWebFormCenterYes.Checked = True
        Me.rdoWebFormCenterYes.Enabled = False
        Me.rdoWebFormCenterYes.Location = New System.Drawing.Point(42, 40)
        Me.rdoWebFormCenterYes.Name = "rdoWebFormCenterYes"
        Me.rdoWebFormCenterYes.Size = New System.Drawing.Size(36, 17)
        Me.rdoWebFormCenterYes.TabIndex = 6
        Me.rdoWebFormCenterYes.TabStop = True
        Me.rdoWebFormCenterYes.Tag = "60032"
        Me.rdoWebFormCenterYes.Text = "是"
        Me.rdoWebFormCenterYes.UseSelectable = True
        '
        'MyGroupBox1
        '
        Me.MyGroupBox1.Controls.Add(Me.rdoCanDownloadNo)
        Me.MyGroupBox1.Controls.Add(Me.rdoCanDownloadYes)
        Me.MyGroupBox1.Controls.Add(Me.chkCanDownload)
        Me.MyGroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox1.Location = New System.Drawing.Point(24, 172)
        Me.MyGroupBox1.Name = "MyGroupBox1"
        Me.MyGroupBox1.Size = New System.Drawing.Size(501, 68)
        Me.MyGroupBox1.TabIndex = 68
        Me.MyGroupBox1.TabStop = False
        Me.MyGroupBox1.Tag = ""
        '
        'rdoCanDownloadNo
        '
        Me.rdoCanDownloadNo.AutoSize = True
        Me.rdoCanDownloadNo.Enabled = False
        Me.rdoCanDownloadNo.Location = New System.Drawing.Point(104, 39)
        Me.rdoCanDownloadNo.Name = "rdoCanDownloadNo"
        Me.rdoCanDownloadNo.Size = New System.Drawing.Size(36, 17)
        Me.rdoCanDownloadNo.TabIndex = 10
        Me.rdoCanDownloadNo.Tag = "60085"
        Me.rdoCanDownloadNo.Text = "否"
        Me.rdoCanDownloadNo.UseSelectable = True
        '
        'rdoCanDownloadYes
        '
        Me.rdoCanDownloadYes.AutoSize = True
        Me.rdoCanDownloadYes.Checked = True
        Me.rdoCanDownloadYes.Enabled = False
        Me.rdoCanDownloadYes.Location = New System.Drawing.Point(42, 40)
        Me.rdoCanDownloadYes.Name = "rdoCanDownloadYes"
        Me.rdoCanDownloadYes.Size = New System.Drawing.Size(36, 17)
        Me.rdoCanDownloadYes.TabIndex = 9
        Me.rdoCanDownloadYes.TabStop = True
        Me.rdoCanDownloadYes.Tag = "60032"
        Me.rdoCanDownloadYes.Text = "是"
        Me.rdoCanDownloadYes.UseSelectable = True
        '
        'chkCanDownload
        '
        Me.chkCanDownload.AutoSize = True
        Me.chkCanDownload.BackColor = System.Drawing.Color.Transparent
        Me.chkCanDownload.Location = New System.Drawing.Point(6, 17)
        Me.chkCanDownload.Name = "chkCanDownload"
        Me.chkCanDownload.Size = New System.Drawing.Size(187, 17)
        Me.chkCanDownload.TabIndex = 8
        Me.chkCanDownload.Tag = "48781"
        Me.chkCanDownload.Text = "允许通过web下载模板R48781"
        Me.chkCanDownload.UseSelectable = True
        '
        'grpWebFillable
        '
        Me.grpWebFillable.Controls.Add(Me.rdoWebFillableNo)
        Me.grpWebFillable.Controls.Add(Me.rdoWebFillableYes)
        Me.grpWebFillable.Controls.Add(Me.chkWebFillable)
        Me.grpWebFillable.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpWebFillable.Location = New System.Drawing.Point(24, 24)
        Me.grpWebFillable.Name = "grpWebFillable"
        Me.grpWebFillable.Size = New System.Drawing.Size(501, 68)
        Me.grpWebFillable.TabIndex = 67
        Me.grpWebFillable.TabStop = False
        Me.grpWebFillable.Tag = ""
        '
        'rdoWebFillableNo
        '
        Me.rdoWebFillableNo.AutoSize = True
        Me.rdoWebFillableNo.Enabled = False
        Me.rdoWebFillableNo.Location = New System.Drawing.Point(104, 39)
        Me.rdoWebFillableNo.Name = "rdoWebFillableNo"
        Me.rdoWebFillableNo.Size = New System.Drawing.Size(36, 17)
        Me.rdoWebFillableNo.TabIndex = 4
        Me.rdoWebFillableNo.Tag = "60085"
        Me.rdoWebFillableNo.Text = "否"
        Me.rdoWebFillableNo.UseSelectable = True
        '
        'rdoWebFillableYes
        '
        Me.rdoWebFillableYes.AutoSize = True
        Me.rdoWebFillableYes.Checked = True
        Me.rdoWebFillableYes.Enabled = False
        Me.rdoWebFillableYes.Location = New System.Drawing.Point(42, 40)
        Me.rdoWebFillableYes.Name = "rdoWebFillableYes"
        Me.rdoWebFillableYes.Size = New System.Drawing.Size(36, 17)
        Me.rdoWebFillableYes.TabIndex = 3
        Me.rdoWebFillableYes.TabStop = True
        Me.rdoWebFillableYes.Tag = "60032"
        Me.rdoWebFillableYes.Text = "是"
        Me.rdoWebFillableYes.UseSelectable = True
        '
        'chkWebFillable
        '
        Me.chkWebFillable.AutoSize = True
        Me.chkWebFillable.BackColor = System.Drawing.Color.Transparent
        Me.chkWebFillable.Location = New System.Drawing.Point(6, 17)
        Me.chkWebFillable.Name = "chkWebFillable"
        Me.chkWebFillable.Size = New System.Drawing.Size(163, 17)
        Me.chkWebFillable.TabIndex = 2
        Me.chkWebFillable.Tag = "48780"
        Me.chkWebFillable.Text = "允许通过web填报R48780"
        Me.chkWebFillable.UseSelectable = True
        '
        'frmDgn_TmpPropBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 525)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTmps)
        Me.Controls.Add(Me.cmdSelTmp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frmDgn_TmpPropBatch"
        Me.Resizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "61263"
        Me.Text = "批量修改模板属性"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.MyGroupBox5.ResumeLayout(False)
        Me.MyGroupBox3.ResumeLayout(False)
        Me.MyGroupBox3.PerformLayout()
        Me.MyGroupBox2.ResumeLayout(False)
        Me.MyGroupBox2.PerformLayout()
        Me.MyGroupBox1.ResumeLayout(False)
        Me.MyGroupBox1.PerformLayout()
        Me.grpWebFillable.ResumeLayout(False)
        Me.grpWebFillable.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents txtTmps As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdSelTmp As MetroFramework.Controls.MetroButton
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents chkCanDownload As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkWebFillable As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents MyGroupBox5 As Ocx11.MyGroupBox
    Private WithEvents grpWebFillable As Ocx11.MyGroupBox
    Private WithEvents rdoWebFillableNo As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoWebFillableYes As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MyGroupBox1 As Ocx11.MyGroupBox
    Private WithEvents rdoCanDownloadNo As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoCanDownloadYes As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MyGroupBox3 As Ocx11.MyGroupBox
    Private WithEvents chkMbEnable As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rdoMbEnableNo As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoMbEnableYes As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MyGroupBox2 As Ocx11.MyGroupBox
    Private WithEvents chkWebFormCenter As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rdoWebFormCenterNo As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoWebFormCenterYes As MetroFramework.Controls.MetroRadioButton
End Class
End Namespace
