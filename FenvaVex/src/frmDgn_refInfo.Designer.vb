Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_refInfo
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Private WithEvents grdRef As Ocx11.MyGrid
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.grdRef = New Ocx11.MyGrid
		CType(Me.grdRef, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grdRef
		'
		Me.grdRef.AllowUserToAddRows = False
		Me.grdRef.AllowUserToDeleteRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdRef.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.grdRef.AutoSort = True
		Me.grdRef.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdRef.ChkMultiSelect = False
		Me.grdRef.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRef.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
		Me.grdRef.ColumnHeadersHeight = 30
		Me.grdRef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRef.DefaultCellStyle = DataGridViewCellStyle3
		Me.grdRef.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdRef.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdRef.GridColor = System.Drawing.SystemColors.Control
		Me.grdRef.ImageValue = Nothing
		Me.grdRef.Location = New System.Drawing.Point(20, 50)
		Me.grdRef.MultiSelectChecked = False
		Me.grdRef.Name = "grdRef"
		DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRef.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.grdRef.RowHeadersWidth = 30
		DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
		Me.grdRef.RowsDefaultCellStyle = DataGridViewCellStyle5
		Me.grdRef.RowTemplate.Height = 23
		Me.grdRef.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRef.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdRef.Size = New System.Drawing.Size(483, 371)
		Me.grdRef.TabIndex = 0
		Me.grdRef.Value = Nothing
		Me.grdRef.ValueIsIcon = False
		'
		'frmDgn_refInfo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(523, 441)
		Me.Controls.Add(Me.grdRef)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = False
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.MinimumSize = New System.Drawing.Size(523, 413)
		Me.Name = "frmDgn_refInfo"
		Me.Padding = New System.Windows.Forms.Padding(20, 50, 20, 20)
		Me.Tag = "35986"
		Me.Text = "查看引用"
		CType(Me.grdRef, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
End Namespace
