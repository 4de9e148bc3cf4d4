Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_GridStyle
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbgSys = New System.Windows.Forms.TabPage()
        Me.cbobgc = New System.Windows.Forms.ComboBox()
        Me.chkSysbgc = New MetroFramework.Controls.MetroCheckBox()
        Me.tbgWorkbench = New System.Windows.Forms.TabPage()
        Me.MyGroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.cboFontSize = New Ocx11.MyNoEditCbo()
        Me.MyGroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.cboCellBorderColor = New System.Windows.Forms.ComboBox()
        Me.chkCellBorderColor = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAlternateColor = New MetroFramework.Controls.MetroCheckBox()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.cboSelectionColor = New System.Windows.Forms.ComboBox()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.cboColor2 = New System.Windows.Forms.ComboBox()
        Me.chkSelection = New MetroFramework.Controls.MetroCheckBox()
        Me.cboColor1 = New System.Windows.Forms.ComboBox()
        Me.tbgTree = New System.Windows.Forms.TabPage()
        Me.grpDirLogo = New Ocx11.MyGroupBox(Me.components)
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.btnClearLogo = New MetroFramework.Controls.MetroButton()
        Me.btnSelFile = New MetroFramework.Controls.MetroButton()
        Me.MyGroupBox3 = New Ocx11.MyGroupBox(Me.components)
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.cboFontSize2 = New Ocx11.MyNoEditCbo()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cdgColor = New System.Windows.Forms.ColorDialog()
        Me.TabControl1.SuspendLayout()
        Me.tbgSys.SuspendLayout()
        Me.tbgWorkbench.SuspendLayout()
        Me.MyGroupBox2.SuspendLayout()
        Me.MyGroupBox1.SuspendLayout()
        Me.tbgTree.SuspendLayout()
        Me.grpDirLogo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MyGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbgSys)
        Me.TabControl1.Controls.Add(Me.tbgWorkbench)
        Me.TabControl1.Controls.Add(Me.tbgTree)
        Me.TabControl1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(11, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 349)
        Me.TabControl1.TabIndex = 0
        '
        'tbgSys
        '
        Me.tbgSys.BackColor = System.Drawing.SystemColors.Window
        Me.tbgSys.Controls.Add(Me.cbobgc)
        Me.tbgSys.Controls.Add(Me.chkSysbgc)
        Me.tbgSys.Location = New System.Drawing.Point(4, 26)
        Me.tbgSys.Name = "tbgSys"
        Me.tbgSys.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgSys.Size = New System.Drawing.Size(456, 319)
        Me.tbgSys.TabIndex = 2
        Me.tbgSys.Tag = "85309"
        Me.tbgSys.Text = "整体"
        '
        'cbobgc
        '
        Me.cbobgc.Enabled = False
        Me.cbobgc.FormattingEnabled = True
        Me.cbobgc.Location = New System.Drawing.Point(104, 17)
        Me.cbobgc.Name = "cbobgc"
        Me.cbobgc.Size = New System.Drawing.Size(121, 25)
        Me.cbobgc.TabIndex = 38
        '
        'chkSysbgc
        '
        Me.chkSysbgc.AutoSize = True
        Me.chkSysbgc.Location = New System.Drawing.Point(18, 22)
        Me.chkSysbgc.Name = "chkSysbgc"
        Me.chkSysbgc.Size = New System.Drawing.Size(72, 17)
        Me.chkSysbgc.TabIndex = 39
        Me.chkSysbgc.Tag = "85311"
        Me.chkSysbgc.Text = "背景颜色"
        Me.chkSysbgc.UseSelectable = True
        '
        'tbgWorkbench
        '
        Me.tbgWorkbench.BackColor = System.Drawing.SystemColors.Window
        Me.tbgWorkbench.Controls.Add(Me.MyGroupBox2)
        Me.tbgWorkbench.Controls.Add(Me.MyGroupBox1)
        Me.tbgWorkbench.Location = New System.Drawing.Point(4, 26)
        Me.tbgWorkbench.Name = "tbgWorkbench"
        Me.tbgWorkbench.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgWorkbench.Size = New System.Drawing.Size(456, 319)
        Me.tbgWorkbench.TabIndex = 3
        Me.tbgWorkbench.Tag = "85310"
        Me.tbgWorkbench.Text = "我的工作台表格样式"
        '
        'MyGroupBox2
        '
        Me.MyGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.MyGroupBox2.Controls.Add(Me.Label6)
        Me.MyGroupBox2.Controls.Add(Me.cboFontSize)
        Me.MyGroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MyGroupBox2.Location = New System.Drawing.Point(8, 210)
        Me.MyGroupBox2.Name = "MyGroupBox2"
        Me.MyGroupBox2.Size = New System.Drawing.Size(439, 73)
        Me.MyGroupBox2.TabIndex = 39
        Me.MyGroupBox2.TabStop = False
        Me.MyGroupBox2.Tag = "85306"
        Me.MyGroupBox2.Text = "文字"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 20)
        Me.Label6.TabIndex = 8
        Me.Label6.Tag = "85307"
        Me.Label6.Text = "字号："
        '
        'cboFontSize
        '
        Me.cboFontSize.DisplayMember = "text"
        Me.cboFontSize.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFontSize.ItemData = Nothing
        Me.cboFontSize.ItemHeight = 22
        Me.cboFontSize.Location = New System.Drawing.Point(68, 28)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(121, 28)
        Me.cboFontSize.TabIndex = 9
        Me.cboFontSize.UseSelectable = True
        Me.cboFontSize.ValueMember = "item"
        '
        'MyGroupBox1
        '
        Me.MyGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.MyGroupBox1.Controls.Add(Me.cboCellBorderColor)
        Me.MyGroupBox1.Controls.Add(Me.chkCellBorderColor)
        Me.MyGroupBox1.Controls.Add(Me.chkAlternateColor)
        Me.MyGroupBox1.Controls.Add(Me.MetroLabel1)
        Me.MyGroupBox1.Controls.Add(Me.cboSelectionColor)
        Me.MyGroupBox1.Controls.Add(Me.MetroLabel2)
        Me.MyGroupBox1.Controls.Add(Me.cboColor2)
        Me.MyGroupBox1.Controls.Add(Me.chkSelection)
        Me.MyGroupBox1.Controls.Add(Me.cboColor1)
        Me.MyGroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MyGroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.MyGroupBox1.Name = "MyGroupBox1"
        Me.MyGroupBox1.Size = New System.Drawing.Size(439, 198)
        Me.MyGroupBox1.TabIndex = 38
        Me.MyGroupBox1.TabStop = False
        Me.MyGroupBox1.Tag = "85301"
        Me.MyGroupBox1.Text = "颜色"
        '
        'cboCellBorderColor
        '
        Me.cboCellBorderColor.Enabled = False
        Me.cboCellBorderColor.FormattingEnabled = True
        Me.cboCellBorderColor.Location = New System.Drawing.Point(115, 157)
        Me.cboCellBorderColor.Name = "cboCellBorderColor"
        Me.cboCellBorderColor.Size = New System.Drawing.Size(121, 28)
        Me.cboCellBorderColor.TabIndex = 39
        '
        'chkCellBorderColor
        '
        Me.chkCellBorderColor.AutoSize = True
        Me.chkCellBorderColor.Location = New System.Drawing.Point(11, 163)
        Me.chkCellBorderColor.Name = "chkCellBorderColor"
        Me.chkCellBorderColor.Size = New System.Drawing.Size(84, 17)
        Me.chkCellBorderColor.TabIndex = 38
        Me.chkCellBorderColor.Tag = "85312"
        Me.chkCellBorderColor.Text = "网格线颜色"
        Me.chkCellBorderColor.UseSelectable = True
        '
        'chkAlternateColor
        '
        Me.chkAlternateColor.AutoSize = True
        Me.chkAlternateColor.Location = New System.Drawing.Point(11, 25)
        Me.chkAlternateColor.Name = "chkAlternateColor"
        Me.chkAlternateColor.Size = New System.Drawing.Size(72, 17)
        Me.chkAlternateColor.TabIndex = 36
        Me.chkAlternateColor.Tag = "85302"
        Me.chkAlternateColor.Text = "交替颜色"
        Me.chkAlternateColor.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(50, 47)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(59, 20)
        Me.MetroLabel1.TabIndex = 31
        Me.MetroLabel1.Tag = "85303"
        Me.MetroLabel1.Text = "颜色1："
        '
        'cboSelectionColor
        '
        Me.cboSelectionColor.Enabled = False
        Me.cboSelectionColor.FormattingEnabled = True
        Me.cboSelectionColor.Location = New System.Drawing.Point(115, 119)
        Me.cboSelectionColor.Name = "cboSelectionColor"
        Me.cboSelectionColor.Size = New System.Drawing.Size(121, 28)
        Me.cboSelectionColor.TabIndex = 35
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.Location = New System.Drawing.Point(50, 82)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(59, 20)
        Me.MetroLabel2.TabIndex = 32
        Me.MetroLabel2.Tag = "85304"
        Me.MetroLabel2.Text = "颜色2："
        '
        'cboColor2
        '
        Me.cboColor2.BackColor = System.Drawing.Color.Black
        Me.cboColor2.Enabled = False
        Me.cboColor2.FormattingEnabled = True
        Me.cboColor2.Location = New System.Drawing.Point(115, 82)
        Me.cboColor2.Name = "cboColor2"
        Me.cboColor2.Size = New System.Drawing.Size(121, 28)
        Me.cboColor2.TabIndex = 34
        '
        'chkSelection
        '
        Me.chkSelection.AutoSize = True
        Me.chkSelection.Location = New System.Drawing.Point(11, 124)
        Me.chkSelection.Name = "chkSelection"
        Me.chkSelection.Size = New System.Drawing.Size(84, 17)
        Me.chkSelection.TabIndex = 37
        Me.chkSelection.Tag = "85305"
        Me.chkSelection.Text = "选中行颜色"
        Me.chkSelection.UseSelectable = True
        '
        'cboColor1
        '
        Me.cboColor1.BackColor = System.Drawing.SystemColors.Window
        Me.cboColor1.Enabled = False
        Me.cboColor1.FormattingEnabled = True
        Me.cboColor1.Location = New System.Drawing.Point(115, 45)
        Me.cboColor1.Name = "cboColor1"
        Me.cboColor1.Size = New System.Drawing.Size(121, 28)
        Me.cboColor1.TabIndex = 33
        '
        'tbgTree
        '
        Me.tbgTree.Controls.Add(Me.grpDirLogo)
        Me.tbgTree.Controls.Add(Me.MyGroupBox3)
        Me.tbgTree.Location = New System.Drawing.Point(4, 26)
        Me.tbgTree.Name = "tbgTree"
        Me.tbgTree.Size = New System.Drawing.Size(456, 319)
        Me.tbgTree.TabIndex = 4
        Me.tbgTree.Tag = "85313"
        Me.tbgTree.Text = "我的工作台左侧树样式"
        Me.tbgTree.UseVisualStyleBackColor = True
        '
        'grpDirLogo
        '
        Me.grpDirLogo.BackColor = System.Drawing.Color.Transparent
        Me.grpDirLogo.Controls.Add(Me.picLogo)
        Me.grpDirLogo.Controls.Add(Me.btnClearLogo)
        Me.grpDirLogo.Controls.Add(Me.btnSelFile)
        Me.grpDirLogo.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpDirLogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDirLogo.Location = New System.Drawing.Point(8, 85)
        Me.grpDirLogo.Name = "grpDirLogo"
        Me.grpDirLogo.Size = New System.Drawing.Size(439, 97)
        Me.grpDirLogo.TabIndex = 92
        Me.grpDirLogo.TabStop = False
        Me.grpDirLogo.Tag = "85314"
        Me.grpDirLogo.Text = "目录图标"
        '
        'picLogo
        '
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLogo.Location = New System.Drawing.Point(68, 25)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(56, 56)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 90
        Me.picLogo.TabStop = False
        '
        'btnClearLogo
        '
        Me.btnClearLogo.Location = New System.Drawing.Point(168, 56)
        Me.btnClearLogo.Name = "btnClearLogo"
        Me.btnClearLogo.Size = New System.Drawing.Size(32, 25)
        Me.btnClearLogo.TabIndex = 91
        Me.btnClearLogo.Text = "x"
        Me.btnClearLogo.UseSelectable = True
        '
        'btnSelFile
        '
        Me.btnSelFile.Location = New System.Drawing.Point(130, 56)
        Me.btnSelFile.Name = "btnSelFile"
        Me.btnSelFile.Size = New System.Drawing.Size(32, 25)
        Me.btnSelFile.TabIndex = 89
        Me.btnSelFile.Text = "..."
        Me.btnSelFile.UseSelectable = True
        '
        'MyGroupBox3
        '
        Me.MyGroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.MyGroupBox3.Controls.Add(Me.MetroLabel3)
        Me.MyGroupBox3.Controls.Add(Me.cboFontSize2)
        Me.MyGroupBox3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyGroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MyGroupBox3.Location = New System.Drawing.Point(8, 6)
        Me.MyGroupBox3.Name = "MyGroupBox3"
        Me.MyGroupBox3.Size = New System.Drawing.Size(439, 73)
        Me.MyGroupBox3.TabIndex = 40
        Me.MyGroupBox3.TabStop = False
        Me.MyGroupBox3.Tag = "85306"
        Me.MyGroupBox3.Text = "文字"
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.Location = New System.Drawing.Point(11, 32)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(51, 20)
        Me.MetroLabel3.TabIndex = 8
        Me.MetroLabel3.Tag = "85307"
        Me.MetroLabel3.Text = "字号："
        '
        'cboFontSize2
        '
        Me.cboFontSize2.DisplayMember = "text"
        Me.cboFontSize2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFontSize2.ItemData = Nothing
        Me.cboFontSize2.ItemHeight = 22
        Me.cboFontSize2.Location = New System.Drawing.Point(68, 28)
        Me.cboFontSize2.Name = "cboFontSize2"
        Me.cboFontSize2.Size = New System.Drawing.Size(121, 28)
        Me.cboFontSize2.TabIndex = 9
        Me.cboFontSize2.UseSelectable = True
        Me.cboFontSize2.ValueMember = "item"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(400, 399)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "取消2"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(319, 399)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "确定1"
        Me.cmdOk.UseSelectable = True
        '
        'frmDgn_GridStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(485, 436)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmDgn_GridStyle"
        Me.Resizable = False
        Me.Tag = "85308"
        Me.Text = "系统样式"
        Me.TabControl1.ResumeLayout(False)
        Me.tbgSys.ResumeLayout(False)
        Me.tbgSys.PerformLayout()
        Me.tbgWorkbench.ResumeLayout(False)
        Me.MyGroupBox2.ResumeLayout(False)
        Me.MyGroupBox2.PerformLayout()
        Me.MyGroupBox1.ResumeLayout(False)
        Me.MyGroupBox1.PerformLayout()
        Me.tbgTree.ResumeLayout(False)
        Me.grpDirLogo.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MyGroupBox3.ResumeLayout(False)
        Me.MyGroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbgSys As System.Windows.Forms.TabPage
    Friend WithEvents tbgWorkbench As System.Windows.Forms.TabPage
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents cdgColor As System.Windows.Forms.ColorDialog
    Private WithEvents cboFontSize As Ocx11.MyNoEditCbo
    Private WithEvents MyGroupBox2 As Ocx11.MyGroupBox
    Friend WithEvents cbobgc As System.Windows.Forms.ComboBox
    Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkSysbgc As MetroFramework.Controls.MetroCheckBox
    Private WithEvents MyGroupBox1 As Ocx11.MyGroupBox
    Private WithEvents chkAlternateColor As MetroFramework.Controls.MetroCheckBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboSelectionColor As System.Windows.Forms.ComboBox
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboColor2 As System.Windows.Forms.ComboBox
    Private WithEvents chkSelection As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents cboColor1 As System.Windows.Forms.ComboBox
    Private WithEvents chkCellBorderColor As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents cboCellBorderColor As System.Windows.Forms.ComboBox
    Friend WithEvents tbgTree As System.Windows.Forms.TabPage
    Private WithEvents MyGroupBox3 As Ocx11.MyGroupBox
    Private WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboFontSize2 As Ocx11.MyNoEditCbo
    Private WithEvents btnClearLogo As MetroFramework.Controls.MetroButton
    Private WithEvents picLogo As System.Windows.Forms.PictureBox
    Private WithEvents btnSelFile As MetroFramework.Controls.MetroButton
    Private WithEvents grpDirLogo As Ocx11.MyGroupBox

End Class
End Namespace
