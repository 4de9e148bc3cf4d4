Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_TmpNotice
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private WithEvents txtDay As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkDate As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtFilter As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdExpress As MetroFramework.Controls.MetroButton
    Private WithEvents cboName As Ocx11.MyNoEditCbo
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents TabStrip1 As System.Windows.Forms.TabControl
    Private WithEvents cmdClose As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDay = New MetroFramework.Controls.MetroTextBox()
        Me.chkDate = New MetroFramework.Controls.MetroCheckBox()
        Me.txtFilter = New MetroFramework.Controls.MetroTextBox()
        Me.cmdExpress = New MetroFramework.Controls.MetroButton()
        Me.cboName = New Ocx11.MyNoEditCbo()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.TabStrip1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdClose = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.TabStrip1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDay
        '
        '
        '
        '
        Me.txtDay.CustomButton.Image = Nothing
        Me.txtDay.CustomButton.Location = New System.Drawing.Point(41, 1)
        Me.txtDay.CustomButton.Name = ""
        Me.txtDay.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDay.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDay.CustomButton.TabIndex = 1
        Me.txtDay.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDay.CustomButton.UseSelectable = True
        Me.txtDay.CustomButton.Visible = False
        Me.txtDay.Lines = New String(-1) {}
        Me.txtDay.Location = New System.Drawing.Point(31, 241)
        Me.txtDay.MaxLength = 32767
        Me.txtDay.Name = "txtDay"
        Me.txtDay.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDay.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDay.SelectedText = ""
        Me.txtDay.SelectionLength = 0
        Me.txtDay.SelectionStart = 0
        Me.txtDay.ShortcutsEnabled = True
        Me.txtDay.Size = New System.Drawing.Size(65, 25)
        Me.txtDay.TabIndex = 9
        Me.txtDay.UseSelectable = True
        Me.txtDay.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDay.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkDate
        '
        Me.chkDate.BackColor = System.Drawing.Color.Transparent
        Me.chkDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDate.Location = New System.Drawing.Point(12, 216)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(144, 21)
        Me.chkDate.TabIndex = 7
        Me.chkDate.Tag = "R41710"
        Me.chkDate.Text = "有到期时限"
        Me.chkDate.UseSelectable = True
        '
        'txtFilter
        '
        '
        '
        '
        Me.txtFilter.CustomButton.Image = Nothing
        Me.txtFilter.CustomButton.Location = New System.Drawing.Point(335, 2)
        Me.txtFilter.CustomButton.Name = ""
        Me.txtFilter.CustomButton.Size = New System.Drawing.Size(123, 123)
        Me.txtFilter.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFilter.CustomButton.TabIndex = 1
        Me.txtFilter.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFilter.CustomButton.UseSelectable = True
        Me.txtFilter.CustomButton.Visible = False
        Me.txtFilter.Enabled = False
        Me.txtFilter.Lines = New String(-1) {}
        Me.txtFilter.Location = New System.Drawing.Point(12, 84)
        Me.txtFilter.MaxLength = 32767
        Me.txtFilter.Multiline = True
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFilter.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFilter.SelectedText = ""
        Me.txtFilter.SelectionLength = 0
        Me.txtFilter.SelectionStart = 0
        Me.txtFilter.ShortcutsEnabled = True
        Me.txtFilter.Size = New System.Drawing.Size(461, 128)
        Me.txtFilter.TabIndex = 6
        Me.txtFilter.UseSelectable = True
        Me.txtFilter.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFilter.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdExpress
        '
        Me.cmdExpress.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExpress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExpress.Location = New System.Drawing.Point(380, 55)
        Me.cmdExpress.Name = "cmdExpress"
        Me.cmdExpress.Size = New System.Drawing.Size(93, 25)
        Me.cmdExpress.TabIndex = 5
        Me.cmdExpress.Tag = "R41709"
        Me.cmdExpress.Text = "表达式..."
        Me.cmdExpress.UseSelectable = True
        '
        'cboName
        '
        Me.cboName.DisplayMember = "text"
        Me.cboName.Enabled = False
        Me.cboName.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboName.ItemData = Nothing
        Me.cboName.ItemHeight = 22
        Me.cboName.Location = New System.Drawing.Point(148, 15)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(325, 28)
        Me.cboName.TabIndex = 12
        Me.cboName.UseSelectable = True
        Me.cboName.ValueMember = "item"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Tag = "R41707"
        Me.Label1.Text = "模板名称:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(102, 243)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Tag = "R41711"
        Me.Label3.Text = "天后到期"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(364, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "R41708"
        Me.Label2.Text = "满足下列条件的表单将在填报网站首页自动公告: "
        '
        'TabStrip1
        '
        Me.TabStrip1.Controls.Add(Me.TabPage1)
        Me.TabStrip1.Location = New System.Drawing.Point(5, 42)
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedIndex = 0
        Me.TabStrip1.Size = New System.Drawing.Size(493, 301)
        Me.TabStrip1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtDay)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.chkDate)
        Me.TabPage1.Controls.Add(Me.cboName)
        Me.TabPage1.Controls.Add(Me.txtFilter)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cmdExpress)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(485, 275)
        Me.TabPage1.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(413, 349)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(85, 25)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Tag = "R2"
        Me.cmdClose.Text = "取消"
        Me.cmdClose.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(322, 349)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(85, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'frmDgn_TmpNotice
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(510, 402)
        Me.Controls.Add(Me.TabStrip1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_TmpNotice"
        Me.Resizable = False
        Me.Tag = "R41700"
        Me.Text = "设置模板公告条件"
        Me.TabStrip1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
End Class
End Namespace
