Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleWebApiWriterBatch
    Inherits FenvaVex.BaseDialogForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.chkTriggers = New MetroFramework.Controls.MetroCheckBox()
        Me.chkWorkFlowTask = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAdvanced = New MetroFramework.Controls.MetroCheckBox()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._optOp_9 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_6 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_5 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOpUpd = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppVBA = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_2 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_3 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_1 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_0 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppMenu = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppHide = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grd = New Ocx11.MyGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTriggers
        '
        Me.chkTriggers.AutoSize = True
        Me.chkTriggers.BackColor = System.Drawing.Color.Transparent
        Me.chkTriggers.Location = New System.Drawing.Point(14, 45)
        Me.chkTriggers.Name = "chkTriggers"
        Me.chkTriggers.Size = New System.Drawing.Size(72, 17)
        Me.chkTriggers.TabIndex = 0
        Me.chkTriggers.Tag = "24808"
        Me.chkTriggers.Text = "应用时机"
        Me.chkTriggers.UseSelectable = True
        '
        'chkWorkFlowTask
        '
        Me.chkWorkFlowTask.AutoSize = True
        Me.chkWorkFlowTask.BackColor = System.Drawing.Color.Transparent
        Me.chkWorkFlowTask.Location = New System.Drawing.Point(122, 45)
        Me.chkWorkFlowTask.Name = "chkWorkFlowTask"
        Me.chkWorkFlowTask.Size = New System.Drawing.Size(84, 17)
        Me.chkWorkFlowTask.TabIndex = 1
        Me.chkWorkFlowTask.Tag = "R24809"
        Me.chkWorkFlowTask.Text = "工作流任务"
        Me.chkWorkFlowTask.UseSelectable = True
        '
        'chkAdvanced
        '
        Me.chkAdvanced.AutoSize = True
        Me.chkAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.chkAdvanced.Location = New System.Drawing.Point(244, 45)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(48, 17)
        Me.chkAdvanced.TabIndex = 2
        Me.chkAdvanced.Tag = "R24807"
        Me.chkAdvanced.Text = "高级"
        Me.chkAdvanced.UseSelectable = True
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.TabPage2)
        Me.tabs.Controls.Add(Me.TabPage3)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(14, 68)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(501, 189)
        Me.tabs.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me._optOp_9)
        Me.TabPage1.Controls.Add(Me._optOp_6)
        Me.TabPage1.Controls.Add(Me._optOp_5)
        Me.TabPage1.Controls.Add(Me.chkOpUpd)
        Me.TabPage1.Controls.Add(Me.chkAppVBA)
        Me.TabPage1.Controls.Add(Me._optOp_2)
        Me.TabPage1.Controls.Add(Me._optOp_3)
        Me.TabPage1.Controls.Add(Me._optOp_1)
        Me.TabPage1.Controls.Add(Me._optOp_0)
        Me.TabPage1.Controls.Add(Me.chkAppMenu)
        Me.TabPage1.Controls.Add(Me.chkAppHide)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(493, 159)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R39909"
        Me.TabPage1.Text = "应用时机"
        '
        '_optOp_9
        '
        Me._optOp_9.BackColor = System.Drawing.Color.Transparent
        Me._optOp_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optOp_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optOp_9.Location = New System.Drawing.Point(6, 108)
        Me._optOp_9.Name = "_optOp_9"
        Me._optOp_9.Size = New System.Drawing.Size(182, 19)
        Me._optOp_9.TabIndex = 68
        Me._optOp_9.Tag = "51762"
        Me._optOp_9.Text = "停用"
        Me._optOp_9.UseSelectable = True
        '
        '_optOp_6
        '
        Me._optOp_6.AutoSize = True
        Me._optOp_6.Location = New System.Drawing.Point(6, 85)
        Me._optOp_6.Name = "_optOp_6"
        Me._optOp_6.Size = New System.Drawing.Size(60, 17)
        Me._optOp_6.TabIndex = 64
        Me._optOp_6.Tag = "25431"
        Me._optOp_6.Text = "打印时"
        Me._optOp_6.UseSelectable = True
        '
        '_optOp_5
        '
        Me._optOp_5.AutoSize = True
        Me._optOp_5.Location = New System.Drawing.Point(6, 62)
        Me._optOp_5.Name = "_optOp_5"
        Me._optOp_5.Size = New System.Drawing.Size(60, 17)
        Me._optOp_5.TabIndex = 63
        Me._optOp_5.Tag = "25430"
        Me._optOp_5.Text = "导出时"
        Me._optOp_5.UseSelectable = True
        '
        'chkOpUpd
        '
        Me.chkOpUpd.BackColor = System.Drawing.Color.Transparent
        Me.chkOpUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOpUpd.Enabled = False
        Me.chkOpUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOpUpd.Location = New System.Drawing.Point(247, 39)
        Me.chkOpUpd.Name = "chkOpUpd"
        Me.chkOpUpd.Size = New System.Drawing.Size(240, 21)
        Me.chkOpUpd.TabIndex = 62
        Me.chkOpUpd.Tag = "25411"
        Me.chkOpUpd.Text = "含修改保存前（含办理保存之前）25411"
        Me.chkOpUpd.UseSelectable = True
        '
        'chkAppVBA
        '
        Me.chkAppVBA.BackColor = System.Drawing.Color.Transparent
        Me.chkAppVBA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppVBA.Enabled = False
        Me.chkAppVBA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppVBA.Location = New System.Drawing.Point(245, 136)
        Me.chkAppVBA.Name = "chkAppVBA"
        Me.chkAppVBA.Size = New System.Drawing.Size(221, 18)
        Me.chkAppVBA.TabIndex = 61
        Me.chkAppVBA.Tag = "59912"
        Me.chkAppVBA.Text = "VBA执行或操作组执行"
        Me.chkAppVBA.UseSelectable = True
        '
        '_optOp_2
        '
        Me._optOp_2.AutoSize = True
        Me._optOp_2.Location = New System.Drawing.Point(228, 17)
        Me._optOp_2.Name = "_optOp_2"
        Me._optOp_2.Size = New System.Drawing.Size(191, 17)
        Me._optOp_2.TabIndex = 60
        Me._optOp_2.Tag = "25410"
        Me._optOp_2.Text = "删除时（撤销或重做时）25410"
        Me._optOp_2.UseSelectable = True
        '
        '_optOp_3
        '
        Me._optOp_3.AutoSize = True
        Me._optOp_3.Location = New System.Drawing.Point(228, 66)
        Me._optOp_3.Name = "_optOp_3"
        Me._optOp_3.Size = New System.Drawing.Size(111, 17)
        Me._optOp_3.TabIndex = 59
        Me._optOp_3.Tag = "39918"
        Me._optOp_3.Text = "手动应用 39918"
        Me._optOp_3.UseSelectable = True
        '
        '_optOp_1
        '
        Me._optOp_1.AutoSize = True
        Me._optOp_1.Location = New System.Drawing.Point(6, 39)
        Me._optOp_1.Name = "_optOp_1"
        Me._optOp_1.Size = New System.Drawing.Size(192, 17)
        Me._optOp_1.TabIndex = 58
        Me._optOp_1.Tag = "25409"
        Me._optOp_1.Text = "每次保存时（每次办理保存时）"
        Me._optOp_1.UseSelectable = True
        '
        '_optOp_0
        '
        Me._optOp_0.AutoSize = True
        Me._optOp_0.Location = New System.Drawing.Point(6, 17)
        Me._optOp_0.Name = "_optOp_0"
        Me._optOp_0.Size = New System.Drawing.Size(168, 17)
        Me._optOp_0.TabIndex = 57
        Me._optOp_0.Tag = "25209"
        Me._optOp_0.Text = "新建保存时（办理保存时）"
        Me._optOp_0.UseSelectable = True
        '
        'chkAppMenu
        '
        Me.chkAppMenu.BackColor = System.Drawing.Color.Transparent
        Me.chkAppMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppMenu.Enabled = False
        Me.chkAppMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppMenu.Location = New System.Drawing.Point(245, 112)
        Me.chkAppMenu.Name = "chkAppMenu"
        Me.chkAppMenu.Size = New System.Drawing.Size(197, 18)
        Me.chkAppMenu.TabIndex = 56
        Me.chkAppMenu.Tag = "39988"
        Me.chkAppMenu.Text = "显示为快捷按钮"
        Me.chkAppMenu.UseSelectable = True
        '
        'chkAppHide
        '
        Me.chkAppHide.BackColor = System.Drawing.Color.Transparent
        Me.chkAppHide.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppHide.Enabled = False
        Me.chkAppHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppHide.Location = New System.Drawing.Point(245, 88)
        Me.chkAppHide.Name = "chkAppHide"
        Me.chkAppHide.Size = New System.Drawing.Size(179, 18)
        Me.chkAppHide.TabIndex = 55
        Me.chkAppHide.Tag = "39919"
        Me.chkAppHide.Text = "隐藏公式定义 39919"
        Me.chkAppHide.UseSelectable = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(493, 159)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "R39910"
        Me.TabPage2.Text = "工作流任务"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.CanPaste2Popup = False
        Me.grd.ChkMultiSelect = False
        Me.grd.ClickCellToChecked = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(493, 159)
        Me.grd.TabIndex = 0
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.chkDistinctFromSelf)
        Me.TabPage3.Controls.Add(Me.chkUseIsNull)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(493, 159)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "R39990"
        Me.TabPage3.Text = "高级"
        '
        'chkDistinctFromSelf
        '
        Me.chkDistinctFromSelf.AutoSize = True
        Me.chkDistinctFromSelf.Location = New System.Drawing.Point(18, 37)
        Me.chkDistinctFromSelf.Name = "chkDistinctFromSelf"
        Me.chkDistinctFromSelf.Size = New System.Drawing.Size(204, 17)
        Me.chkDistinctFromSelf.TabIndex = 1
        Me.chkDistinctFromSelf.Tag = "39992"
        Me.chkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项"
        Me.chkDistinctFromSelf.UseSelectable = True
        '
        'chkUseIsNull
        '
        Me.chkUseIsNull.AutoSize = True
        Me.chkUseIsNull.Location = New System.Drawing.Point(18, 14)
        Me.chkUseIsNull.Name = "chkUseIsNull"
        Me.chkUseIsNull.Size = New System.Drawing.Size(192, 17)
        Me.chkUseIsNull.TabIndex = 0
        Me.chkUseIsNull.Tag = "39989"
        Me.chkUseIsNull.Text = "自动用默认值替换数据中的空值"
        Me.chkUseIsNull.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(14, 266)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(95, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmDgn_RuleWebApiWriterBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 312)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.chkAdvanced)
        Me.Controls.Add(Me.chkWorkFlowTask)
        Me.Controls.Add(Me.chkTriggers)
        Me.Name = "frmDgn_RuleWebApiWriterBatch"
        Me.Resizable = False
        Me.Tag = "85709"
        Me.Text = "批量设置WebApi Writer"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkTriggers As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkWorkFlowTask As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkAdvanced As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents grd As Ocx11.MyGrid
    Friend WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOpUpd As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppVBA As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_2 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_3 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_1 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_0 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppMenu As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppHide As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_6 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_5 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _optOp_9 As MetroFramework.Controls.MetroCheckBox

End Class
End Namespace
