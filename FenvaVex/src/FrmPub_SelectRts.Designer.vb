Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPub_SelectRts
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Public WithEvents tvRtClass As Ocx11.MyTree
    Public WithEvents grdRt As Ocx11.MyGrid
    Public WithEvents fRtClass As Ocx11.MyGroupBox
    Public WithEvents txtSeledRt As MetroFramework.Controls.MetroTextBox
    Public WithEvents fSeledRt As Ocx11.MyGroupBox
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Public WithEvents Frame2 As Ocx11.MyGroupBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tvRtClass = New Ocx11.MyTree()
        Me.grdRt = New Ocx11.MyGrid()
        Me.fRtClass = New Ocx11.MyGroupBox(Me.components)
        Me.fSeledRt = New Ocx11.MyGroupBox(Me.components)
        Me.txtSeledRt = New MetroFramework.Controls.MetroTextBox()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOK = New MetroFramework.Controls.MetroButton()
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        CType(Me.grdRt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fSeledRt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvRtClass
        '
        Me.tvRtClass.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvRtClass.FullRowSelect = True
        Me.tvRtClass.HideSelection = False
        Me.tvRtClass.HotTracking = True
        Me.tvRtClass.ItemHeight = 23
        Me.tvRtClass.LeafOnly = False
        Me.tvRtClass.Location = New System.Drawing.Point(17, 70)
        Me.tvRtClass.MultiSelect = False
        Me.tvRtClass.Name = "tvRtClass"
        Me.tvRtClass.ShowLines = False
        Me.tvRtClass.Size = New System.Drawing.Size(201, 320)
        Me.tvRtClass.TabIndex = 7
        '
        'grdRt
        '
        Me.grdRt.AllowUserToAddRows = False
        Me.grdRt.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRt.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdRt.AutoSort = True
        Me.grdRt.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRt.ChkMultiSelect = True
        Me.grdRt.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdRt.ColumnHeadersHeight = 30
        Me.grdRt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRt.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdRt.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRt.GridColor = System.Drawing.SystemColors.Control
        Me.grdRt.ImageValue = Nothing
        Me.grdRt.Location = New System.Drawing.Point(241, 134)
        Me.grdRt.MultiSelectChecked = False
        Me.grdRt.Name = "grdRt"
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRt.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdRt.RowHeadersWidth = 30
        Me.grdRt.RowTemplate.Height = 23
        Me.grdRt.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRt.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRt.Size = New System.Drawing.Size(329, 256)
        Me.grdRt.TabIndex = 6
        Me.grdRt.Value = Nothing
        Me.grdRt.ValueIsIcon = False
        '
        'fRtClass
        '
        Me.fRtClass.BackColor = System.Drawing.Color.Transparent
        Me.fRtClass.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fRtClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fRtClass.Location = New System.Drawing.Point(9, 45)
        Me.fRtClass.Name = "fRtClass"
        Me.fRtClass.Size = New System.Drawing.Size(217, 353)
        Me.fRtClass.TabIndex = 5
        Me.fRtClass.TabStop = False
        Me.fRtClass.Tag = "32201"
        Me.fRtClass.Text = "报表分类"
        '
        'fSeledRt
        '
        Me.fSeledRt.BackColor = System.Drawing.Color.Transparent
        Me.fSeledRt.Controls.Add(Me.txtSeledRt)
        Me.fSeledRt.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fSeledRt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fSeledRt.Location = New System.Drawing.Point(233, 45)
        Me.fSeledRt.Name = "fSeledRt"
        Me.fSeledRt.Size = New System.Drawing.Size(345, 57)
        Me.fSeledRt.TabIndex = 3
        Me.fSeledRt.TabStop = False
        '
        'txtSeledRt
        '
        '
        '
        '
        Me.txtSeledRt.CustomButton.Image = Nothing
        Me.txtSeledRt.CustomButton.Location = New System.Drawing.Point(305, 1)
        Me.txtSeledRt.CustomButton.Name = ""
        Me.txtSeledRt.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSeledRt.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSeledRt.CustomButton.TabIndex = 1
        Me.txtSeledRt.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSeledRt.CustomButton.UseSelectable = True
        Me.txtSeledRt.CustomButton.Visible = False
        Me.txtSeledRt.Lines = New String(-1) {}
        Me.txtSeledRt.Location = New System.Drawing.Point(8, 24)
        Me.txtSeledRt.MaxLength = 32767
        Me.txtSeledRt.Name = "txtSeledRt"
        Me.txtSeledRt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSeledRt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSeledRt.SelectedText = ""
        Me.txtSeledRt.SelectionLength = 0
        Me.txtSeledRt.SelectionStart = 0
        Me.txtSeledRt.ShortcutsEnabled = True
        Me.txtSeledRt.Size = New System.Drawing.Size(329, 25)
        Me.txtSeledRt.TabIndex = 4
        Me.txtSeledRt.UseSelectable = True
        Me.txtSeledRt.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSeledRt.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(495, 404)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "32205"
        Me.cmdCancel.Text = "取 消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Highlight = True
        Me.cmdOK.Location = New System.Drawing.Point(414, 404)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Tag = "32204"
        Me.cmdOK.Text = "确 定"
        Me.cmdOK.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(233, 109)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(345, 289)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "32202"
        Me.Frame2.Text = "所选分类报表模版"
        '
        'FrmPub_SelectRts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(583, 442)
        Me.Controls.Add(Me.tvRtClass)
        Me.Controls.Add(Me.grdRt)
        Me.Controls.Add(Me.fRtClass)
        Me.Controls.Add(Me.fSeledRt)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Frame2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Name = "FrmPub_SelectRts"
        Me.Resizable = False
        Me.Tag = "32200"
        Me.Text = "报表模版选择"
        CType(Me.grdRt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fSeledRt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
