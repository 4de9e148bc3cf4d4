Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleCase_Adv

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents _OptFiller_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _OptFiller_1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents cboFld As Ocx11.MyNoEditCbo
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_RuleCase_Adv))
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._OptFiller_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._OptFiller_1 = New MetroFramework.Controls.MetroRadioButton()
        Me.cboFld = New Ocx11.MyNoEditCbo()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.OptFiller = New MetroFramework.Controls.MetroRadioButton()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(11, 45)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(447, 197)
        Me.SSTab1.TabIndex = 0
        Me.SSTab1.Tag = "24901"
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me._SSTab1_TabPage0.Controls.Add(Me._OptFiller_0)
        Me._SSTab1_TabPage0.Controls.Add(Me._OptFiller_1)
        Me._SSTab1_TabPage0.Controls.Add(Me.cboFld)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(439, 171)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Tag = "24901"
        Me._SSTab1_TabPage0.Text = "24901"
        '
        '_OptFiller_0
        '
        Me._OptFiller_0.BackColor = System.Drawing.Color.Transparent
        Me._OptFiller_0.Checked = True
        Me._OptFiller_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptFiller_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptFiller_0.Location = New System.Drawing.Point(28, 40)
        Me._OptFiller_0.Name = "_OptFiller_0"
        Me._OptFiller_0.Size = New System.Drawing.Size(349, 27)
        Me._OptFiller_0.TabIndex = 4
        Me._OptFiller_0.TabStop = True
        Me._OptFiller_0.Tag = "24902"
        Me._OptFiller_0.Text = "同本报表填报人员 24902"
        Me._OptFiller_0.UseSelectable = True
        '
        '_OptFiller_1
        '
        Me._OptFiller_1.BackColor = System.Drawing.Color.Transparent
        Me._OptFiller_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._OptFiller_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._OptFiller_1.Location = New System.Drawing.Point(28, 72)
        Me._OptFiller_1.Name = "_OptFiller_1"
        Me._OptFiller_1.Size = New System.Drawing.Size(349, 23)
        Me._OptFiller_1.TabIndex = 5
        Me._OptFiller_1.TabStop = True
        Me._OptFiller_1.Tag = "24903"
        Me._OptFiller_1.Text = "来自本报表数据字段 24903"
        Me._OptFiller_1.UseSelectable = True
        '
        'cboFld
        '
        Me.cboFld.DisplayMember = "text"
        Me.cboFld.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFld.ItemData = Nothing
        Me.cboFld.ItemHeight = 22
        Me.cboFld.Location = New System.Drawing.Point(48, 100)
        Me.cboFld.Name = "cboFld"
        Me.cboFld.Size = New System.Drawing.Size(351, 28)
        Me.cboFld.TabIndex = 6
        Me.cboFld.UseSelectable = True
        Me.cboFld.ValueMember = "item"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(98, 252)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "24905"
        Me.cmdCancel.Text = "Cancel 24905"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(11, 252)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "24904"
        Me.cmdOk.Text = "OK 24904"
        Me.cmdOk.UseSelectable = True
        '
        'OptFiller
        '
        Me.OptFiller.Location = New System.Drawing.Point(0, 0)
        Me.OptFiller.Name = "OptFiller"
        Me.OptFiller.Size = New System.Drawing.Size(104, 24)
        Me.OptFiller.TabIndex = 0
        Me.OptFiller.UseSelectable = True
        '
        'frmDgn_RuleCase_Adv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 298)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmDgn_RuleCase_Adv"
        Me.Resizable = False
        Me.Tag = "24900"
        Me.Text = "新建表单公式 - 高级设置 24900"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents OptFiller As MetroFramework.Controls.MetroRadioButton
End Class
End Namespace
