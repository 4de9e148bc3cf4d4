Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPub_SelTmp
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPub_SelTmp))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tvTmp = New Ocx11.MyTree
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grdTmp = New Ocx11.MyGrid
        Me.btnOk = New MetroFramework.Controls.MetroButton
        Me.btnCancel = New MetroFramework.Controls.MetroButton
        Me.uo_Search = New Ocx11.SearchBoxControl
        CType(Me.grdTmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvTmp
        '
        Me.tvTmp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvTmp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvTmp.FullRowSelect = True
        Me.tvTmp.HideSelection = False
        Me.tvTmp.HotTracking = True
        Me.tvTmp.ImageIndex = 0
        Me.tvTmp.ImageList = Me.ImageList1
        Me.tvTmp.Indent = 21
        Me.tvTmp.ItemHeight = 23
        Me.tvTmp.LeafOnly = False
        Me.tvTmp.Location = New System.Drawing.Point(11, 46)
        Me.tvTmp.MultiSelect = False
        Me.tvTmp.Name = "tvTmp"
        Me.tvTmp.SelectedImageIndex = 0
        Me.tvTmp.ShowLines = False
        Me.tvTmp.Size = New System.Drawing.Size(232, 420)
        Me.tvTmp.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder")
        '
        'grdTmp
        '
        Me.grdTmp.AllowUserToAddRows = False
        Me.grdTmp.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdTmp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTmp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTmp.AutoSort = True
        Me.grdTmp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTmp.ChkMultiSelect = False
        Me.grdTmp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTmp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdTmp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTmp.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdTmp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdTmp.GridColor = System.Drawing.SystemColors.Control
        Me.grdTmp.ImageValue = Nothing
        Me.grdTmp.Location = New System.Drawing.Point(249, 73)
        Me.grdTmp.MultiSelectChecked = False
        Me.grdTmp.Name = "grdTmp"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTmp.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdTmp.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdTmp.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdTmp.RowTemplate.Height = 23
        Me.grdTmp.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTmp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTmp.Size = New System.Drawing.Size(249, 393)
        Me.grdTmp.TabIndex = 1
        Me.grdTmp.Value = Nothing
        Me.grdTmp.ValueIsIcon = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(342, 472)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定1"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(423, 472)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消2"
        Me.btnCancel.UseSelectable = True
        '
        'uo_Search
        '
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.Location = New System.Drawing.Point(249, 45)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.Size = New System.Drawing.Size(248, 25)
        Me.uo_Search.TabIndex = 4
        '
        'FrmPub_SelTmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 516)
        Me.Controls.Add(Me.uo_Search)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grdTmp)
        Me.Controls.Add(Me.tvTmp)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Name = "FrmPub_SelTmp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R23001"
        Me.Text = "选择模板R23001"
        CType(Me.grdTmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tvTmp As Ocx11.MyTree
    Private WithEvents grdTmp As Ocx11.MyGrid
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
End Class
End Namespace
