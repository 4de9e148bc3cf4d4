Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_StoreBuyList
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tabStore = New System.Windows.Forms.TabControl
        Me.tpgTmp = New System.Windows.Forms.TabPage
        Me.tpgApp = New System.Windows.Forms.TabPage
        Me.grd = New Ocx11.MyGrid
        Me.pg = New Ocx11.MyPage
        Me.lblLogout = New System.Windows.Forms.LinkLabel
        Me.tabStore.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabStore
        '
        Me.tabStore.Controls.Add(Me.tpgTmp)
        Me.tabStore.Controls.Add(Me.tpgApp)
        Me.tabStore.Location = New System.Drawing.Point(13, 44)
        Me.tabStore.Name = "tabStore"
        Me.tabStore.SelectedIndex = 0
        Me.tabStore.Size = New System.Drawing.Size(841, 36)
        Me.tabStore.TabIndex = 1
        '
        'tpgTmp
        '
        Me.tpgTmp.Location = New System.Drawing.Point(4, 22)
        Me.tpgTmp.Name = "tpgTmp"
        Me.tpgTmp.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTmp.Size = New System.Drawing.Size(833, 10)
        Me.tpgTmp.TabIndex = 0
        Me.tpgTmp.Tag = "61802"
        Me.tpgTmp.Text = "模板"
        '
        'tpgApp
        '
        Me.tpgApp.Location = New System.Drawing.Point(4, 22)
        Me.tpgApp.Name = "tpgApp"
        Me.tpgApp.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgApp.Size = New System.Drawing.Size(833, 11)
        Me.tpgApp.TabIndex = 2
        Me.tpgApp.Tag = "61801"
        Me.tpgApp.Text = "应用"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle8
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.FilteringEnabled = True
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(13, 134)
        Me.grd.MultiSelect = False
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(841, 396)
        Me.grd.TabIndex = 3
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'pg
        '
        Me.pg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pg.BackColor = System.Drawing.SystemColors.Control
        Me.pg.ByPage = False
        Me.pg.CurrentPageIndex = 1
        Me.pg.Cursor = System.Windows.Forms.Cursors.Default
        Me.pg.FilterChecked = False
        Me.pg.Location = New System.Drawing.Point(13, 536)
        Me.pg.MultiSelect = False
        Me.pg.MultiValue = False
        Me.pg.Name = "pg"
        Me.pg.PreviewChecked = False
        Me.pg.PreviewSelect = False
        Me.pg.ShowFilter = False
        Me.pg.ShowTitle = False
        Me.pg.Size = New System.Drawing.Size(841, 31)
        Me.pg.StatisticSelect = False
        Me.pg.StatisticValue = False
        Me.pg.TabIndex = 2
        '
        'lblLogout
        '
        Me.lblLogout.AutoSize = True
        Me.lblLogout.Location = New System.Drawing.Point(796, 13)
        Me.lblLogout.Name = "lblLogout"
        Me.lblLogout.Size = New System.Drawing.Size(53, 12)
        Me.lblLogout.TabIndex = 4
        Me.lblLogout.TabStop = True
        Me.lblLogout.Tag = "61800"
        Me.lblLogout.Text = "退出登录"
        '
        'frmPub_StoreBuyList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 570)
        Me.Controls.Add(Me.lblLogout)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.pg)
        Me.Controls.Add(Me.tabStore)
        Me.MinimizeBox = True
        Me.MinimumSize = New System.Drawing.Size(564, 467)
        Me.Name = "frmPub_StoreBuyList"
        Me.Tag = "R61817"
        Me.Text = "应用列表"
        Me.tabStore.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabStore As System.Windows.Forms.TabControl
    Friend WithEvents tpgTmp As System.Windows.Forms.TabPage
    Friend WithEvents tpgApp As System.Windows.Forms.TabPage
    Private WithEvents pg As Ocx11.MyPage
    Private WithEvents grd As Ocx11.MyGrid
    Friend WithEvents lblLogout As System.Windows.Forms.LinkLabel
End Class
End Namespace
