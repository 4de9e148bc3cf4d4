Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_selectHiddenField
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.cboTable = New Ocx11.MyNoEditCbo
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.grd = New Ocx11.MyGrid
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me.Label4 = New MetroFramework.Controls.MetroLabel
        Me.Label5 = New MetroFramework.Controls.MetroLabel
        Me.Label6 = New MetroFramework.Controls.MetroLabel
        Me.cboOrdFld1 = New Ocx11.MyNoEditCbo
        Me.cboOrdType1 = New Ocx11.MyNoEditCbo
        Me.cboOrdFld2 = New Ocx11.MyNoEditCbo
        Me.cboOrdFld3 = New Ocx11.MyNoEditCbo
        Me.cboOrdType2 = New Ocx11.MyNoEditCbo
        Me.cboOrdType3 = New Ocx11.MyNoEditCbo
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.btnUp = New MetroFramework.Controls.MetroButton
        Me.btnDown = New MetroFramework.Controls.MetroButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SearchBox = New Ocx11.SearchBoxControl
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(21, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "59001"
        Me.Label1.Text = "选择数据表："
        '
        'cboTable
        '
        Me.cboTable.DisplayMember = "text"
        Me.cboTable.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTable.FormattingEnabled = True
        Me.cboTable.ItemData = Nothing
        Me.cboTable.ItemHeight = 22
        Me.cboTable.Location = New System.Drawing.Point(120, 40)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(241, 28)
        Me.cboTable.TabIndex = 1
        Me.cboTable.UseSelectable = True
        Me.cboTable.ValueMember = "item"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(19, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "59002"
        Me.Label2.Text = "选择要隐藏的字段"
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(21, 125)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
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
        Me.grd.Size = New System.Drawing.Size(340, 246)
        Me.grd.TabIndex = 3
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(21, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Tag = "59003"
        Me.Label3.Text = "排序"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(21, 406)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Tag = "59004"
        Me.Label4.Text = "第一排序字段"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(21, 440)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Tag = "59005"
        Me.Label5.Text = "第二排序字段"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(21, 474)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Tag = "59006"
        Me.Label6.Text = "第三排序字段"
        '
        'cboOrdFld1
        '
        Me.cboOrdFld1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdFld1.DisplayMember = "text"
        Me.cboOrdFld1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdFld1.FormattingEnabled = True
        Me.cboOrdFld1.ItemData = Nothing
        Me.cboOrdFld1.ItemHeight = 22
        Me.cboOrdFld1.Location = New System.Drawing.Point(120, 402)
        Me.cboOrdFld1.Name = "cboOrdFld1"
        Me.cboOrdFld1.Size = New System.Drawing.Size(156, 28)
        Me.cboOrdFld1.TabIndex = 8
        Me.cboOrdFld1.UseSelectable = True
        Me.cboOrdFld1.ValueMember = "item"
        '
        'cboOrdType1
        '
        Me.cboOrdType1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdType1.DisplayMember = "text"
        Me.cboOrdType1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdType1.FormattingEnabled = True
        Me.cboOrdType1.ItemData = Nothing
        Me.cboOrdType1.ItemHeight = 22
        Me.cboOrdType1.Location = New System.Drawing.Point(282, 402)
        Me.cboOrdType1.Name = "cboOrdType1"
        Me.cboOrdType1.Size = New System.Drawing.Size(79, 28)
        Me.cboOrdType1.TabIndex = 9
        Me.cboOrdType1.UseSelectable = True
        Me.cboOrdType1.ValueMember = "item"
        '
        'cboOrdFld2
        '
        Me.cboOrdFld2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdFld2.DisplayMember = "text"
        Me.cboOrdFld2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdFld2.FormattingEnabled = True
        Me.cboOrdFld2.ItemData = Nothing
        Me.cboOrdFld2.ItemHeight = 22
        Me.cboOrdFld2.Location = New System.Drawing.Point(120, 436)
        Me.cboOrdFld2.Name = "cboOrdFld2"
        Me.cboOrdFld2.Size = New System.Drawing.Size(157, 28)
        Me.cboOrdFld2.TabIndex = 10
        Me.cboOrdFld2.UseSelectable = True
        Me.cboOrdFld2.ValueMember = "item"
        '
        'cboOrdFld3
        '
        Me.cboOrdFld3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdFld3.DisplayMember = "text"
        Me.cboOrdFld3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdFld3.FormattingEnabled = True
        Me.cboOrdFld3.ItemData = Nothing
        Me.cboOrdFld3.ItemHeight = 22
        Me.cboOrdFld3.Location = New System.Drawing.Point(120, 470)
        Me.cboOrdFld3.Name = "cboOrdFld3"
        Me.cboOrdFld3.Size = New System.Drawing.Size(156, 28)
        Me.cboOrdFld3.TabIndex = 11
        Me.cboOrdFld3.UseSelectable = True
        Me.cboOrdFld3.ValueMember = "item"
        '
        'cboOrdType2
        '
        Me.cboOrdType2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdType2.DisplayMember = "text"
        Me.cboOrdType2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdType2.FormattingEnabled = True
        Me.cboOrdType2.ItemData = Nothing
        Me.cboOrdType2.ItemHeight = 22
        Me.cboOrdType2.Location = New System.Drawing.Point(283, 436)
        Me.cboOrdType2.Name = "cboOrdType2"
        Me.cboOrdType2.Size = New System.Drawing.Size(78, 28)
        Me.cboOrdType2.TabIndex = 12
        Me.cboOrdType2.UseSelectable = True
        Me.cboOrdType2.ValueMember = "item"
        '
        'cboOrdType3
        '
        Me.cboOrdType3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboOrdType3.DisplayMember = "text"
        Me.cboOrdType3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrdType3.FormattingEnabled = True
        Me.cboOrdType3.ItemData = Nothing
        Me.cboOrdType3.ItemHeight = 22
        Me.cboOrdType3.Location = New System.Drawing.Point(283, 470)
        Me.cboOrdType3.Name = "cboOrdType3"
        Me.cboOrdType3.Size = New System.Drawing.Size(78, 28)
        Me.cboOrdType3.TabIndex = 13
        Me.cboOrdType3.UseSelectable = True
        Me.cboOrdType3.ValueMember = "item"
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(23, 525)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 14
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(120, 525)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Location = New System.Drawing.Point(376, 125)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(75, 25)
        Me.btnUp.TabIndex = 16
        Me.btnUp.Tag = "R24020"
        Me.btnUp.Text = "上移"
        Me.btnUp.UseSelectable = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Location = New System.Drawing.Point(376, 156)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(75, 25)
        Me.btnDown.TabIndex = 17
        Me.btnDown.Tag = "R24021"
        Me.btnDown.Text = "下移"
        Me.btnDown.UseSelectable = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(13, 505)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 9)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.SearchBox.BackColor = System.Drawing.SystemColors.Control
        Me.SearchBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchBox.Grid = Nothing
        Me.SearchBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.SearchBox.Location = New System.Drawing.Point(21, 99)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.Size = New System.Drawing.Size(340, 23)
        Me.SearchBox.TabIndex = 19
        '
        'frmRun_selectHiddenField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 575)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cboOrdType3)
        Me.Controls.Add(Me.cboOrdType2)
        Me.Controls.Add(Me.cboOrdFld3)
        Me.Controls.Add(Me.cboOrdFld2)
        Me.Controls.Add(Me.cboOrdType1)
        Me.Controls.Add(Me.cboOrdFld1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboTable)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.MinimumSize = New System.Drawing.Size(413, 456)
        Me.Name = "frmRun_selectHiddenField"
        Me.Tag = "59000"
        Me.Text = "自定义数据显示"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboTable As Ocx11.MyNoEditCbo
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents grd As Ocx11.MyGrid
    Friend WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboOrdFld1 As Ocx11.MyNoEditCbo
    Friend WithEvents cboOrdType1 As Ocx11.MyNoEditCbo
    Friend WithEvents cboOrdFld2 As Ocx11.MyNoEditCbo
    Friend WithEvents cboOrdFld3 As Ocx11.MyNoEditCbo
    Friend WithEvents cboOrdType2 As Ocx11.MyNoEditCbo
    Friend WithEvents cboOrdType3 As Ocx11.MyNoEditCbo
    Friend WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnUp As MetroFramework.Controls.MetroButton
    Friend WithEvents btnDown As MetroFramework.Controls.MetroButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SearchBox As Ocx11.SearchBoxControl
End Class
End Namespace
