Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_AttchFldJoin
    Inherits BaseDialogForm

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.btnSelect = New MetroFramework.Controls.MetroButton()
        Me.lblTbl = New MetroFramework.Controls.MetroLabel()
        Me.gbxFld = New Ocx11.MyGroupBox(Me.components)
        Me.chkFldBind = New MetroFramework.Controls.MetroCheckBox()
        Me.uo_Search = New Ocx11.SearchBoxControl()
        Me.grdFld = New Ocx11.MyGrid()
        Me.gbxJoin = New Ocx11.MyGroupBox(Me.components)
        Me.btnRemove = New MetroFramework.Controls.MetroButton()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.grdJoin = New Ocx11.MyGrid()
        Me.cboDatatables = New Ocx11.MyNoEditCbo()
        Me.gbxFld.SuspendLayout()
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxJoin.SuspendLayout()
        CType(Me.grdJoin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(542, 546)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(86, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(450, 546)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(86, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelect.Location = New System.Drawing.Point(567, 46)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(65, 25)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Tag = "24026"
        Me.btnSelect.Text = "..."
        Me.btnSelect.UseSelectable = True
        '
        'lblTbl
        '
        Me.lblTbl.AutoSize = True
        Me.lblTbl.BackColor = System.Drawing.Color.Transparent
        Me.lblTbl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTbl.Location = New System.Drawing.Point(13, 46)
        Me.lblTbl.Name = "lblTbl"
        Me.lblTbl.Size = New System.Drawing.Size(82, 20)
        Me.lblTbl.TabIndex = 34
        Me.lblTbl.Tag = "87207"
        Me.lblTbl.Text = "引用数据表:"
        '
        'gbxFld
        '
        Me.gbxFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gbxFld.BackColor = System.Drawing.Color.Transparent
        Me.gbxFld.Controls.Add(Me.chkFldBind)
        Me.gbxFld.Controls.Add(Me.uo_Search)
        Me.gbxFld.Controls.Add(Me.grdFld)
        Me.gbxFld.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.gbxFld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbxFld.Location = New System.Drawing.Point(13, 258)
        Me.gbxFld.Name = "gbxFld"
        Me.gbxFld.Size = New System.Drawing.Size(620, 270)
        Me.gbxFld.TabIndex = 36
        Me.gbxFld.TabStop = False
        Me.gbxFld.Tag = "87209"
        Me.gbxFld.Text = "引用字段"
        '
        'chkFldBind
        '
        Me.chkFldBind.BackColor = System.Drawing.Color.Transparent
        Me.chkFldBind.Checked = True
        Me.chkFldBind.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFldBind.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFldBind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFldBind.Location = New System.Drawing.Point(10, 25)
        Me.chkFldBind.Name = "chkFldBind"
        Me.chkFldBind.Size = New System.Drawing.Size(393, 18)
        Me.chkFldBind.TabIndex = 28
        Me.chkFldBind.Tag = "87223"
        Me.chkFldBind.Text = "绑定到本表上的未创建字段"
        Me.chkFldBind.UseSelectable = True
        '
        'uo_Search
        '
        Me.uo_Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.CanCollopse = False
        Me.uo_Search.CanUpDownWhenNoResult = False
        Me.uo_Search.CircularSearch = True
        Me.uo_Search.Collopsed = False
        Me.uo_Search.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.Location = New System.Drawing.Point(216, 52)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.SearchTxtContent = ""
        Me.uo_Search.SelectedIndex = 1
        Me.uo_Search.Size = New System.Drawing.Size(394, 23)
        Me.uo_Search.TabIndex = 9
        '
        'grdFld
        '
        Me.grdFld.AllowUserToAddRows = False
        Me.grdFld.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFld.AutoSort = True
        Me.grdFld.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdFld.CanPaste2Popup = False
        Me.grdFld.ChkMultiSelect = True
        Me.grdFld.ClickCellToChecked = True
        Me.grdFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdFld.ColumnHeadersHeight = 30
        Me.grdFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdFld.CtrlShiftSelectMode = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdFld.GridColor = System.Drawing.SystemColors.Control
        Me.grdFld.ImageValue = Nothing
        Me.grdFld.Location = New System.Drawing.Point(10, 78)
        Me.grdFld.MultiSelectChecked = False
        Me.grdFld.Name = "grdFld"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdFld.RowHeadersWidth = 30
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        Me.grdFld.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdFld.RowTemplate.Height = 23
        Me.grdFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFld.Size = New System.Drawing.Size(600, 187)
        Me.grdFld.TabIndex = 6
        Me.grdFld.Value = Nothing
        Me.grdFld.ValueIsIcon = False
        '
        'gbxJoin
        '
        Me.gbxJoin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxJoin.BackColor = System.Drawing.Color.Transparent
        Me.gbxJoin.Controls.Add(Me.btnRemove)
        Me.gbxJoin.Controls.Add(Me.btnAdd)
        Me.gbxJoin.Controls.Add(Me.grdJoin)
        Me.gbxJoin.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.gbxJoin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbxJoin.Location = New System.Drawing.Point(13, 86)
        Me.gbxJoin.Name = "gbxJoin"
        Me.gbxJoin.Size = New System.Drawing.Size(620, 160)
        Me.gbxJoin.TabIndex = 35
        Me.gbxJoin.TabStop = False
        Me.gbxJoin.Tag = "87208"
        Me.gbxJoin.Text = "关联关系"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRemove.Location = New System.Drawing.Point(566, 129)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(44, 25)
        Me.btnRemove.TabIndex = 5
        Me.btnRemove.Tag = ""
        Me.btnRemove.Text = "-"
        Me.btnRemove.UseSelectable = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(516, 129)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(44, 25)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Tag = ""
        Me.btnAdd.Text = "+"
        Me.btnAdd.UseSelectable = True
        '
        'grdJoin
        '
        Me.grdJoin.AllowUserToAddRows = False
        Me.grdJoin.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdJoin.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdJoin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdJoin.AutoSort = True
        Me.grdJoin.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdJoin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdJoin.CanPaste2Popup = False
        Me.grdJoin.ChkMultiSelect = True
        Me.grdJoin.ClickCellToChecked = True
        Me.grdJoin.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdJoin.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdJoin.ColumnHeadersHeight = 30
        Me.grdJoin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdJoin.CtrlShiftSelectMode = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdJoin.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdJoin.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdJoin.GridColor = System.Drawing.SystemColors.Control
        Me.grdJoin.ImageValue = Nothing
        Me.grdJoin.Location = New System.Drawing.Point(10, 25)
        Me.grdJoin.MultiSelectChecked = False
        Me.grdJoin.Name = "grdJoin"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdJoin.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdJoin.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdJoin.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdJoin.RowTemplate.Height = 23
        Me.grdJoin.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdJoin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdJoin.Size = New System.Drawing.Size(600, 98)
        Me.grdJoin.TabIndex = 3
        Me.grdJoin.Value = Nothing
        Me.grdJoin.ValueIsIcon = False
        '
        'cboDatatables
        '
        Me.cboDatatables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDatatables.DisplayMember = "text"
        Me.cboDatatables.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDatatables.ItemData = Nothing
        Me.cboDatatables.ItemHeight = 22
        Me.cboDatatables.Location = New System.Drawing.Point(171, 43)
        Me.cboDatatables.Name = "cboDatatables"
        Me.cboDatatables.Size = New System.Drawing.Size(378, 28)
        Me.cboDatatables.TabIndex = 1
        Me.cboDatatables.UseSelectable = True
        Me.cboDatatables.ValueMember = "item"
        '
        'frmDgn_AttchFldJoin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 594)
        Me.Controls.Add(Me.gbxFld)
        Me.Controls.Add(Me.gbxJoin)
        Me.Controls.Add(Me.lblTbl)
        Me.Controls.Add(Me.cboDatatables)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(636, 594)
        Me.Name = "frmDgn_AttchFldJoin"
        Me.Tag = "87209"
        Me.Text = "引用字段"
        Me.gbxFld.ResumeLayout(False)
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxJoin.ResumeLayout(False)
        CType(Me.grdJoin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cboDatatables As Ocx11.MyNoEditCbo
    Private WithEvents btnSelect As MetroFramework.Controls.MetroButton
    Private WithEvents lblTbl As MetroFramework.Controls.MetroLabel
    Private WithEvents gbxJoin As Ocx11.MyGroupBox
    Private WithEvents grdJoin As Ocx11.MyGrid
    Private WithEvents gbxFld As Ocx11.MyGroupBox
    Private WithEvents grdFld As Ocx11.MyGrid
    Private WithEvents btnRemove As MetroFramework.Controls.MetroButton
    Private WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    Private WithEvents chkFldBind As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
