Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleType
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
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
	Private WithEvents optType As MetroFramework.Controls.MetroRadioButton
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它
	'不要使用代码编辑器修改它
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_RuleType))
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.optType = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_7 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_6 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_5 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_4 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_3 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_1 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_2 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_8 = New MetroFramework.Controls.MetroRadioButton()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me._optType_12 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_11 = New MetroFramework.Controls.MetroRadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(93, 474)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 1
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
        Me.cmdOk.Location = New System.Drawing.Point(12, 474)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'optType
        '
        Me.optType.Location = New System.Drawing.Point(0, 0)
        Me.optType.Name = "optType"
        Me.optType.Size = New System.Drawing.Size(104, 24)
        Me.optType.TabIndex = 0
        Me.optType.UseSelectable = True
        '
        '_optType_7
        '
        Me._optType_7.AutoSize = True
        Me._optType_7.BackColor = System.Drawing.Color.Transparent
        Me._optType_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_7.Location = New System.Drawing.Point(17, 216)
        Me._optType_7.Name = "_optType_7"
        Me._optType_7.Size = New System.Drawing.Size(388, 17)
        Me._optType_7.TabIndex = 13
        Me._optType_7.TabStop = True
        Me._optType_7.Tag = "4515"
        Me._optType_7.Text = "6. 回写(删除表单) -- 保存（或删除）报表时删除其它符合条件的表单"
        Me._optType_7.UseSelectable = True
        '
        '_optType_0
        '
        Me._optType_0.AutoSize = True
        Me._optType_0.BackColor = System.Drawing.Color.Transparent
        Me._optType_0.Checked = True
        Me._optType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_0.Location = New System.Drawing.Point(17, 36)
        Me._optType_0.Name = "_optType_0"
        Me._optType_0.Size = New System.Drawing.Size(312, 17)
        Me._optType_0.TabIndex = 14
        Me._optType_0.TabStop = True
        Me._optType_0.Tag = "4506"
        Me._optType_0.Text = "45061. 提数公式 -- 填报报表时从其它表单中提取数据"
        Me._optType_0.UseSelectable = True
        '
        '_optType_6
        '
        Me._optType_6.AutoSize = True
        Me._optType_6.BackColor = System.Drawing.Color.Transparent
        Me._optType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_6.Location = New System.Drawing.Point(17, 288)
        Me._optType_6.Name = "_optType_6"
        Me._optType_6.Size = New System.Drawing.Size(240, 17)
        Me._optType_6.TabIndex = 15
        Me._optType_6.TabStop = True
        Me._optType_6.Tag = "4514"
        Me._optType_6.Text = "45147. 新建邮件 -- 保存报表时新建邮件"
        Me._optType_6.UseSelectable = True
        '
        '_optType_5
        '
        Me._optType_5.AutoSize = True
        Me._optType_5.BackColor = System.Drawing.Color.Transparent
        Me._optType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_5.Location = New System.Drawing.Point(17, 252)
        Me._optType_5.Name = "_optType_5"
        Me._optType_5.Size = New System.Drawing.Size(240, 17)
        Me._optType_5.TabIndex = 16
        Me._optType_5.TabStop = True
        Me._optType_5.Tag = "4513"
        Me._optType_5.Text = "45136. 新建短信 -- 保存报表时新建短信"
        Me._optType_5.UseSelectable = True
        '
        '_optType_4
        '
        Me._optType_4.AutoSize = True
        Me._optType_4.BackColor = System.Drawing.Color.Transparent
        Me._optType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_4.Location = New System.Drawing.Point(17, 144)
        Me._optType_4.Name = "_optType_4"
        Me._optType_4.Size = New System.Drawing.Size(176, 17)
        Me._optType_4.TabIndex = 17
        Me._optType_4.TabStop = True
        Me._optType_4.Tag = "4511"
        Me._optType_4.Text = "45114. 回写公式 --删除数据"
        Me._optType_4.UseSelectable = True
        '
        '_optType_3
        '
        Me._optType_3.AutoSize = True
        Me._optType_3.BackColor = System.Drawing.Color.Transparent
        Me._optType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_3.Location = New System.Drawing.Point(17, 108)
        Me._optType_3.Name = "_optType_3"
        Me._optType_3.Size = New System.Drawing.Size(200, 17)
        Me._optType_3.TabIndex = 18
        Me._optType_3.TabStop = True
        Me._optType_3.Tag = "4510"
        Me._optType_3.Text = "45103. 回写公式 --补充明细数据"
        Me._optType_3.UseSelectable = True
        '
        '_optType_1
        '
        Me._optType_1.AutoSize = True
        Me._optType_1.BackColor = System.Drawing.Color.Transparent
        Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_1.Location = New System.Drawing.Point(17, 72)
        Me._optType_1.Name = "_optType_1"
        Me._optType_1.Size = New System.Drawing.Size(372, 17)
        Me._optType_1.TabIndex = 19
        Me._optType_1.TabStop = True
        Me._optType_1.Tag = "4509"
        Me._optType_1.Text = "45092. 回写公式 -- 保存（或删除）报表时刷新其它表单中的数据"
        Me._optType_1.UseSelectable = True
        '
        '_optType_2
        '
        Me._optType_2.AutoSize = True
        Me._optType_2.BackColor = System.Drawing.Color.Transparent
        Me._optType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_2.Location = New System.Drawing.Point(17, 180)
        Me._optType_2.Name = "_optType_2"
        Me._optType_2.Size = New System.Drawing.Size(264, 17)
        Me._optType_2.TabIndex = 20
        Me._optType_2.TabStop = True
        Me._optType_2.Tag = "4512"
        Me._optType_2.Text = "45125. 新建表单 -- 保存报表时新建其他表单"
        Me._optType_2.UseSelectable = True
        '
        '_optType_8
        '
        Me._optType_8.AutoSize = True
        Me._optType_8.BackColor = System.Drawing.Color.Transparent
        Me._optType_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_8.Location = New System.Drawing.Point(17, 360)
        Me._optType_8.Name = "_optType_8"
        Me._optType_8.Size = New System.Drawing.Size(95, 17)
        Me._optType_8.TabIndex = 21
        Me._optType_8.TabStop = True
        Me._optType_8.Text = "CAD Reader"
        Me._optType_8.UseSelectable = True
        Me._optType_8.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._optType_12)
        Me.GroupBox1.Controls.Add(Me._optType_11)
        Me.GroupBox1.Controls.Add(Me._optType_0)
        Me.GroupBox1.Controls.Add(Me._optType_8)
        Me.GroupBox1.Controls.Add(Me._optType_1)
        Me.GroupBox1.Controls.Add(Me._optType_3)
        Me.GroupBox1.Controls.Add(Me._optType_2)
        Me.GroupBox1.Controls.Add(Me._optType_4)
        Me.GroupBox1.Controls.Add(Me._optType_6)
        Me.GroupBox1.Controls.Add(Me._optType_5)
        Me.GroupBox1.Controls.Add(Me._optType_7)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 430)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "4502"
        Me.GroupBox1.Text = "4502请选择要新增何种用途的表间公式:"
        '
        '_optType_12
        '
        Me._optType_12.AutoSize = True
        Me._optType_12.BackColor = System.Drawing.Color.Transparent
        Me._optType_12.Location = New System.Drawing.Point(17, 396)
        Me._optType_12.Name = "_optType_12"
        Me._optType_12.Size = New System.Drawing.Size(258, 17)
        Me._optType_12.TabIndex = 22
        Me._optType_12.TabStop = True
        Me._optType_12.Text = "回写（新建word） -- 保存报表时新建word"
        Me._optType_12.UseSelectable = True
        '
        '_optType_11
        '
        Me._optType_11.AutoSize = True
        Me._optType_11.BackColor = System.Drawing.Color.Transparent
        Me._optType_11.Location = New System.Drawing.Point(17, 324)
        Me._optType_11.Name = "_optType_11"
        Me._optType_11.Size = New System.Drawing.Size(198, 17)
        Me._optType_11.TabIndex = 22
        Me._optType_11.TabStop = True
        Me._optType_11.Text = "新建消息 -- 保存报表时新建消息"
        Me._optType_11.UseSelectable = True
        '
        'frmDgn_RuleType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(520, 518)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmDgn_RuleType"
        Me.Resizable = False
        Me.Tag = "4501"
        Me.Text = "4501选择表间公式的类型"
        Me.UseCustomBackColor = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents _optType_7 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_6 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_5 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_4 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_3 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_2 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_8 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Friend WithEvents _optType_11 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents _optType_12 As MetroFramework.Controls.MetroRadioButton
#End Region
End Class
End Namespace
