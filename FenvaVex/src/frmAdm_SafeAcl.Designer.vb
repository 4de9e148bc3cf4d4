Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_SafeAcl
#Region "Windows 窗体设计器生成的代码 "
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
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdSave As MetroFramework.Controls.MetroButton
    Public WithEvents chkExcludeAdmin As MetroFramework.Controls.MetroCheckBox
    Public WithEvents _optDesignType_1 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents _optDesignType_2 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents _optDesignType_0 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents cboDgnDept As Ocx11.MyNoEditCbo
    Public WithEvents fraDown As Ocx11.MyGroupBox
    Public WithEvents cboRWDept As Ocx11.MyNoEditCbo
    Public WithEvents _optRWType_1 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents _optRWType_0 As MetroFramework.Controls.MetroRadioButton
    Public WithEvents chkRWRole As MetroFramework.Controls.MetroCheckBox
    Public WithEvents fraUp As Ocx11.MyGroupBox
    Public WithEvents lbl As MetroFramework.Controls.MetroLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdSave = New MetroFramework.Controls.MetroButton
        Me.chkExcludeAdmin = New MetroFramework.Controls.MetroCheckBox
        Me.fraDown = New Ocx11.MyGroupBox(Me.components)
        Me._optDesignType_2 = New MetroFramework.Controls.MetroRadioButton
        Me.cboDgnDept = New Ocx11.MyNoEditCbo
        Me._optDesignType_1 = New MetroFramework.Controls.MetroRadioButton
        Me._optDesignType_0 = New MetroFramework.Controls.MetroRadioButton
        Me.fraUp = New Ocx11.MyGroupBox(Me.components)
        Me._optRWType_0 = New MetroFramework.Controls.MetroRadioButton
        Me._optRWType_1 = New MetroFramework.Controls.MetroRadioButton
        Me.cboRWDept = New Ocx11.MyNoEditCbo
        Me.chkRWRole = New MetroFramework.Controls.MetroCheckBox
        Me.chkHasDesignAuth = New MetroFramework.Controls.MetroCheckBox
        Me.chkAdminDesignAll = New MetroFramework.Controls.MetroCheckBox
        Me.lbl = New MetroFramework.Controls.MetroLabel
        Me.optDesignType = New MetroFramework.Controls.MetroRadioButton
        Me.optRWType = New MetroFramework.Controls.MetroRadioButton
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.chkAdminDesignAllView = New MetroFramework.Controls.MetroCheckBox
        Me.fraDown.SuspendLayout()
        Me.fraUp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(309, 484)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(77, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "R52313"
        Me.cmdCancel.Text = "取消 52313"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Highlight = True
        Me.cmdSave.Location = New System.Drawing.Point(226, 484)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(77, 25)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Tag = "R52312"
        Me.cmdSave.Text = "保存 52312"
        Me.cmdSave.UseSelectable = True
        '
        'chkExcludeAdmin
        '
        Me.chkExcludeAdmin.BackColor = System.Drawing.Color.Transparent
        Me.chkExcludeAdmin.Checked = True
        Me.chkExcludeAdmin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcludeAdmin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExcludeAdmin.ForeColor = System.Drawing.Color.Red
        Me.chkExcludeAdmin.Location = New System.Drawing.Point(23, 368)
        Me.chkExcludeAdmin.Name = "chkExcludeAdmin"
        Me.chkExcludeAdmin.Size = New System.Drawing.Size(281, 21)
        Me.chkExcludeAdmin.TabIndex = 6
        Me.chkExcludeAdmin.Tag = "R52311"
        Me.chkExcludeAdmin.Text = "系统管理员除外 52311"
        Me.chkExcludeAdmin.UseSelectable = True
        '
        'fraDown
        '
        Me.fraDown.BackColor = System.Drawing.Color.Transparent
        Me.fraDown.Controls.Add(Me._optDesignType_2)
        Me.fraDown.Controls.Add(Me.cboDgnDept)
        Me.fraDown.Controls.Add(Me._optDesignType_1)
        Me.fraDown.Controls.Add(Me._optDesignType_0)
        Me.fraDown.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDown.Location = New System.Drawing.Point(23, 228)
        Me.fraDown.Name = "fraDown"
        Me.fraDown.Size = New System.Drawing.Size(363, 134)
        Me.fraDown.TabIndex = 3
        Me.fraDown.TabStop = False
        Me.fraDown.Tag = "R52307"
        Me.fraDown.Text = "52307 2. 可以分配设计权限给"
        '
        '_optDesignType_2
        '
        Me._optDesignType_2.BackColor = System.Drawing.Color.Transparent
        Me._optDesignType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDesignType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optDesignType_2.Location = New System.Drawing.Point(24, 72)
        Me._optDesignType_2.Name = "_optDesignType_2"
        Me._optDesignType_2.Size = New System.Drawing.Size(247, 21)
        Me._optDesignType_2.TabIndex = 16
        Me._optDesignType_2.TabStop = True
        Me._optDesignType_2.Tag = "R52310"
        Me._optDesignType_2.Text = "限定范围内的设计者 52310"
        Me._optDesignType_2.UseSelectable = True
        '
        'cboDgnDept
        '
        Me.cboDgnDept.DisplayMember = "text"
        Me.cboDgnDept.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDgnDept.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboDgnDept.ItemData = Nothing
        Me.cboDgnDept.ItemHeight = 19
        Me.cboDgnDept.Location = New System.Drawing.Point(40, 99)
        Me.cboDgnDept.Name = "cboDgnDept"
        Me.cboDgnDept.Size = New System.Drawing.Size(285, 25)
        Me.cboDgnDept.TabIndex = 5
        Me.cboDgnDept.UseSelectable = True
        Me.cboDgnDept.ValueMember = "item"
        '
        '_optDesignType_1
        '
        Me._optDesignType_1.BackColor = System.Drawing.Color.Transparent
        Me._optDesignType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDesignType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optDesignType_1.Location = New System.Drawing.Point(24, 45)
        Me._optDesignType_1.Name = "_optDesignType_1"
        Me._optDesignType_1.Size = New System.Drawing.Size(247, 21)
        Me._optDesignType_1.TabIndex = 17
        Me._optDesignType_1.TabStop = True
        Me._optDesignType_1.Tag = "R52309"
        Me._optDesignType_1.Text = "仅系统管理员 52309"
        Me._optDesignType_1.UseSelectable = True
        '
        '_optDesignType_0
        '
        Me._optDesignType_0.BackColor = System.Drawing.Color.Transparent
        Me._optDesignType_0.Checked = True
        Me._optDesignType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDesignType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optDesignType_0.Location = New System.Drawing.Point(24, 20)
        Me._optDesignType_0.Name = "_optDesignType_0"
        Me._optDesignType_0.Size = New System.Drawing.Size(247, 21)
        Me._optDesignType_0.TabIndex = 15
        Me._optDesignType_0.TabStop = True
        Me._optDesignType_0.Tag = "R52308"
        Me._optDesignType_0.Text = "所有其他设计者 52308"
        Me._optDesignType_0.UseSelectable = True
        '
        'fraUp
        '
        Me.fraUp.BackColor = System.Drawing.Color.Transparent
        Me.fraUp.Controls.Add(Me._optRWType_0)
        Me.fraUp.Controls.Add(Me._optRWType_1)
        Me.fraUp.Controls.Add(Me.cboRWDept)
        Me.fraUp.Controls.Add(Me.chkRWRole)
        Me.fraUp.Controls.Add(Me.chkHasDesignAuth)
        Me.fraUp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUp.Location = New System.Drawing.Point(23, 63)
        Me.fraUp.Name = "fraUp"
        Me.fraUp.Size = New System.Drawing.Size(363, 159)
        Me.fraUp.TabIndex = 0
        Me.fraUp.TabStop = False
        Me.fraUp.Tag = "R52303"
        Me.fraUp.Text = "52303 1. 可以分配填报和查阅权限给"
        '
        '_optRWType_0
        '
        Me._optRWType_0.BackColor = System.Drawing.Color.Transparent
        Me._optRWType_0.Checked = True
        Me._optRWType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRWType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRWType_0.Location = New System.Drawing.Point(24, 20)
        Me._optRWType_0.Name = "_optRWType_0"
        Me._optRWType_0.Size = New System.Drawing.Size(247, 21)
        Me._optRWType_0.TabIndex = 12
        Me._optRWType_0.TabStop = True
        Me._optRWType_0.Tag = "R52304"
        Me._optRWType_0.Text = "全部用户 52304"
        Me._optRWType_0.UseSelectable = True
        '
        '_optRWType_1
        '
        Me._optRWType_1.BackColor = System.Drawing.Color.Transparent
        Me._optRWType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRWType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRWType_1.Location = New System.Drawing.Point(24, 45)
        Me._optRWType_1.Name = "_optRWType_1"
        Me._optRWType_1.Size = New System.Drawing.Size(223, 21)
        Me._optRWType_1.TabIndex = 13
        Me._optRWType_1.TabStop = True
        Me._optRWType_1.Tag = "R52305"
        Me._optRWType_1.Text = "限定范围内的用户 52305"
        Me._optRWType_1.UseSelectable = True
        '
        'cboRWDept
        '
        Me.cboRWDept.DisplayMember = "text"
        Me.cboRWDept.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboRWDept.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboRWDept.ItemData = Nothing
        Me.cboRWDept.ItemHeight = 19
        Me.cboRWDept.Location = New System.Drawing.Point(40, 72)
        Me.cboRWDept.Name = "cboRWDept"
        Me.cboRWDept.Size = New System.Drawing.Size(285, 25)
        Me.cboRWDept.TabIndex = 2
        Me.cboRWDept.UseSelectable = True
        Me.cboRWDept.ValueMember = "item"
        '
        'chkRWRole
        '
        Me.chkRWRole.BackColor = System.Drawing.Color.Transparent
        Me.chkRWRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRWRole.Enabled = False
        Me.chkRWRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRWRole.Location = New System.Drawing.Point(40, 100)
        Me.chkRWRole.Name = "chkRWRole"
        Me.chkRWRole.Size = New System.Drawing.Size(241, 21)
        Me.chkRWRole.TabIndex = 1
        Me.chkRWRole.Tag = "R52306"
        Me.chkRWRole.Text = "与分配者同角色 52306"
        Me.chkRWRole.UseSelectable = True
        '
        'chkHasDesignAuth
        '
        Me.chkHasDesignAuth.BackColor = System.Drawing.Color.Transparent
        Me.chkHasDesignAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHasDesignAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHasDesignAuth.Location = New System.Drawing.Point(24, 127)
        Me.chkHasDesignAuth.Name = "chkHasDesignAuth"
        Me.chkHasDesignAuth.Size = New System.Drawing.Size(241, 21)
        Me.chkHasDesignAuth.TabIndex = 1
        Me.chkHasDesignAuth.Tag = "R52322"
        Me.chkHasDesignAuth.Text = "只能分配自己有设计权限的模板"
        Me.chkHasDesignAuth.UseSelectable = True
        '
        'chkAdminDesignAll
        '
        Me.chkAdminDesignAll.BackColor = System.Drawing.Color.Transparent
        Me.chkAdminDesignAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdminDesignAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAdminDesignAll.Location = New System.Drawing.Point(24, 20)
        Me.chkAdminDesignAll.Name = "chkAdminDesignAll"
        Me.chkAdminDesignAll.Size = New System.Drawing.Size(333, 21)
        Me.chkAdminDesignAll.TabIndex = 1
        Me.chkAdminDesignAll.Tag = "R52323"
        Me.chkAdminDesignAll.Text = "admin用户可以设计所有模板" & Global.Microsoft.VisualBasic.ChrW(9) & Global.Microsoft.VisualBasic.ChrW(9)
        Me.chkAdminDesignAll.UseSelectable = True
        '
        'lbl
        '
        Me.lbl.BackColor = System.Drawing.Color.Transparent
        Me.lbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.Location = New System.Drawing.Point(27, 39)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(309, 19)
        Me.lbl.TabIndex = 10
        Me.lbl.Tag = "R52302"
        Me.lbl.Text = "52302 权限管理员分配权限时要受以下约束："
        '
        'optDesignType
        '
        Me.optDesignType.Location = New System.Drawing.Point(0, 0)
        Me.optDesignType.Name = "optDesignType"
        Me.optDesignType.Size = New System.Drawing.Size(104, 24)
        Me.optDesignType.TabIndex = 0
        Me.optDesignType.UseSelectable = True
        '
        'optRWType
        '
        Me.optRWType.Location = New System.Drawing.Point(0, 0)
        Me.optRWType.Name = "optRWType"
        Me.optRWType.Size = New System.Drawing.Size(104, 24)
        Me.optRWType.TabIndex = 0
        Me.optRWType.UseSelectable = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAdminDesignAllView)
        Me.GroupBox1.Controls.Add(Me.chkAdminDesignAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(24, 395)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(363, 80)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R52324"
        Me.GroupBox1.Text = "其他"
        '
        'chkAdminDesignAllView
        '
        Me.chkAdminDesignAllView.BackColor = System.Drawing.Color.Transparent
        Me.chkAdminDesignAllView.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdminDesignAllView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAdminDesignAllView.Location = New System.Drawing.Point(24, 47)
        Me.chkAdminDesignAllView.Name = "chkAdminDesignAllView"
        Me.chkAdminDesignAllView.Size = New System.Drawing.Size(333, 21)
        Me.chkAdminDesignAllView.TabIndex = 2
        Me.chkAdminDesignAllView.Tag = "R52325"
        Me.chkAdminDesignAllView.Text = "admin用户可以设计所有视图"
        Me.chkAdminDesignAllView.UseSelectable = True
        '
        'frmAdm_SafeAcl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(411, 532)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkExcludeAdmin)
        Me.Controls.Add(Me.fraDown)
        Me.Controls.Add(Me.fraUp)
        Me.Controls.Add(Me.lbl)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_SafeAcl"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R52301"
        Me.Text = "权限分配策略  52301"
        Me.UseCustomBackColor = True
        Me.fraDown.ResumeLayout(False)
        Me.fraUp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkAdminDesignAll As MetroFramework.Controls.MetroCheckBox
    Public WithEvents chkHasDesignAuth As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Public WithEvents chkAdminDesignAllView As MetroFramework.Controls.MetroCheckBox
    Public WithEvents optDesignType As MetroFramework.Controls.MetroRadioButton
    Public WithEvents optRWType As MetroFramework.Controls.MetroRadioButton
#End Region
End Class
End Namespace
