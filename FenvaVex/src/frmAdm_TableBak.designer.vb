Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_TableBak
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsrMain = New Ocx11.MyToolStrip()
        Me.btnDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelBy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.txtNum = New System.Windows.Forms.NumericUpDown()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.btnDelBy2 = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.uoPageData = New Uo_PageData()
        Me.dtpBefore = New System.Windows.Forms.DateTimePicker()
        Me.cboType = New Ocx11.MyNoEditCbo()
        Me.tsrMain.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.txtNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsrMain
        '
        Me.tsrMain.AutoSize = False
        Me.tsrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDel, Me.ToolStripSeparator3, Me.btnDelAll, Me.ToolStripSeparator2, Me.btnDelBy, Me.ToolStripSeparator1})
        Me.tsrMain.Location = New System.Drawing.Point(1, 30)
        Me.tsrMain.Name = "tsrMain"
        Me.tsrMain.Size = New System.Drawing.Size(937, 30)
        Me.tsrMain.TabIndex = 14
        '
        'btnDel
        '
        Me.btnDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(36, 27)
        Me.btnDel.Tag = "46006"
        Me.btnDel.Text = "删除"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        '
        'btnDelAll
        '
        Me.btnDelAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelAll.Name = "btnDelAll"
        Me.btnDelAll.Size = New System.Drawing.Size(60, 27)
        Me.btnDelAll.Tag = "24166"
        Me.btnDelAll.Text = "全部清除"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'btnDelBy
        '
        Me.btnDelBy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelBy.Name = "btnDelBy"
        Me.btnDelBy.Size = New System.Drawing.Size(72, 27)
        Me.btnDelBy.Tag = "24167"
        Me.btnDelBy.Text = "按条件删除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 60)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.uoPageData)
        Me.SplitContainer1.Size = New System.Drawing.Size(937, 517)
        Me.SplitContainer1.SplitterDistance = 72
        Me.SplitContainer1.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(931, 63)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "24167"
        Me.GroupBox1.Text = "按条件删除"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.MetroLabel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtNum)
        Me.FlowLayoutPanel1.Controls.Add(Me.cboType)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtpBefore)
        Me.FlowLayoutPanel1.Controls.Add(Me.MetroLabel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDelBy2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCancel)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 17)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(925, 43)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.Location = New System.Drawing.Point(3, 8)
        Me.MetroLabel3.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(37, 20)
        Me.MetroLabel3.TabIndex = 18
        Me.MetroLabel3.Tag = "46006"
        Me.MetroLabel3.Text = "删除"
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(46, 8)
        Me.txtNum.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.txtNum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(54, 21)
        Me.txtNum.TabIndex = 19
        Me.txtNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.Location = New System.Drawing.Point(346, 8)
        Me.MetroLabel2.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(79, 20)
        Me.MetroLabel2.TabIndex = 22
        Me.MetroLabel2.Tag = "24169"
        Me.MetroLabel2.Text = "之前的数据"
        '
        'btnDelBy2
        '
        Me.btnDelBy2.Location = New System.Drawing.Point(431, 6)
        Me.btnDelBy2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnDelBy2.Name = "btnDelBy2"
        Me.btnDelBy2.Size = New System.Drawing.Size(75, 25)
        Me.btnDelBy2.TabIndex = 23
        Me.btnDelBy2.Tag = "1"
        Me.btnDelBy2.Text = "确定"
        Me.btnDelBy2.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(512, 6)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = " 取消"
        Me.btnCancel.UseSelectable = True
        '
        'uoPageData
        '
        Me.uoPageData.BackColor = System.Drawing.SystemColors.Control
        Me.uoPageData.ClickCellToChecked = True
        Me.uoPageData.CurrentPageIndex = 1
        Me.uoPageData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uoPageData.GrdStatisticVisible = False
        Me.uoPageData.Location = New System.Drawing.Point(0, 0)
        Me.uoPageData.Margin = New System.Windows.Forms.Padding(0)
        Me.uoPageData.MultiChecked = False
        Me.uoPageData.MultiSelectEnabled = True
        Me.uoPageData.Name = "uoPageData"
        Me.uoPageData.PageOnTop = True
        Me.uoPageData.pgFilterChecked = False
        Me.uoPageData.PreviewChecked = False
        Me.uoPageData.RefreshData = True
        Me.uoPageData.ShowMultiSelect = False
        Me.uoPageData.ShowPreviewSelect = False
        Me.uoPageData.ShowSearchBox = False
        Me.uoPageData.ShowStatisticSelect = False
        Me.uoPageData.ShowTitle = False
        Me.uoPageData.Size = New System.Drawing.Size(937, 441)
        Me.uoPageData.StatisticChecked = False
        Me.uoPageData.StatisticPos = CType(0, CESEnum_StatisticPos)
        Me.uoPageData.StatisticType = CType(0, CESEnum_StatisticType)
        Me.uoPageData.TabIndex = 25
        '
        'dtpBefore
        '
        Me.dtpBefore.Checked = False
        Me.dtpBefore.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.dtpBefore.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBefore.Location = New System.Drawing.Point(199, 7)
        Me.dtpBefore.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.dtpBefore.MinDate = New Date(2024, 1, 1, 0, 0, 0, 0)
        Me.dtpBefore.Name = "dtpBefore"
        Me.dtpBefore.Size = New System.Drawing.Size(141, 23)
        Me.dtpBefore.TabIndex = 39
        '
        'cboType
        '
        Me.cboType.DisplayFocus = True
        Me.cboType.DisplayMember = "text"
        Me.cboType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboType.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboType.ItemData = Nothing
        Me.cboType.ItemHeight = 19
        Me.cboType.Location = New System.Drawing.Point(106, 6)
        Me.cboType.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(87, 25)
        Me.cboType.TabIndex = 40
        Me.cboType.UseSelectable = True
        Me.cboType.ValueMember = "item"
        '
        'frmAdm_TableBak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 578)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tsrMain)
        Me.Name = "frmAdm_TableBak"
        Me.Padding = New System.Windows.Forms.Padding(1, 30, 1, 1)
        Me.Tag = "24165"
        Me.Text = "Bak表数据"
        Me.tsrMain.ResumeLayout(False)
        Me.tsrMain.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.txtNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tsrMain As Ocx11.MyToolStrip
    Friend WithEvents btnDelBy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents uoPageData As Uo_PageData
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnDelBy2 As MetroFramework.Controls.MetroButton
    Friend WithEvents txtNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Public WithEvents dtpBefore As System.Windows.Forms.DateTimePicker
    Public WithEvents cboType As Ocx11.MyNoEditCbo
End Class
End Namespace
