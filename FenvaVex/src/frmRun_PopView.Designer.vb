Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_PopView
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
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.page = New Ocx11.MyPage()
    Me.grd = New Ocx11.MyGrid()
    Me.btnSearch = New MetroFramework.Controls.MetroButton()
    Me.txtSearchContent = New MetroFramework.Controls.MetroTextBox()
    CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'page
    '
    Me.page.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.page.BackColor = System.Drawing.SystemColors.Window
    Me.page.ByPage = True
    Me.page.CurrentPageIndex = 1
    Me.page.Cursor = System.Windows.Forms.Cursors.Default
    Me.page.FilterChecked = False
    Me.page.Location = New System.Drawing.Point(11, 80)
    Me.page.MultiSelect = False
    Me.page.MultiValue = False
    Me.page.Name = "page"
    Me.page.PreviewChecked = False
    Me.page.PreviewSelect = False
    Me.page.ShowFilter = False
    Me.page.ShowTitle = True
    Me.page.Size = New System.Drawing.Size(653, 31)
    Me.page.StatisticSelect = False
    Me.page.StatisticValue = False
    Me.page.TabIndex = 0
    '
    'grd
    '
    Me.grd.AllowUserToAddRows = False
    Me.grd.AllowUserToDeleteRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
    Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grd.AutoSort = True
    Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
    Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.grd.ChkMultiSelect = False
    Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
    DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
    DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grd.DefaultCellStyle = DataGridViewCellStyle3
    Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
    Me.grd.GridColor = System.Drawing.SystemColors.Control
    Me.grd.ImageValue = Nothing
    Me.grd.Location = New System.Drawing.Point(11, 112)
    Me.grd.MultiSelectChecked = False
    Me.grd.Name = "grd"
    DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
    DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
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
    Me.grd.Size = New System.Drawing.Size(653, 422)
    Me.grd.TabIndex = 1
    Me.grd.Value = Nothing
    Me.grd.ValueIsIcon = False
    '
    'btnSearch
    '
    Me.btnSearch.Location = New System.Drawing.Point(250, 49)
    Me.btnSearch.Name = "btnSearch"
    Me.btnSearch.Size = New System.Drawing.Size(75, 25)
    Me.btnSearch.TabIndex = 3
    Me.btnSearch.Text = "搜索"
    Me.btnSearch.UseSelectable = True
    '
    'txtSearchContent
    '
    '
    '
    '
    Me.txtSearchContent.CustomButton.Image = Nothing
    Me.txtSearchContent.CustomButton.Location = New System.Drawing.Point(209, 1)
    Me.txtSearchContent.CustomButton.Name = ""
    Me.txtSearchContent.CustomButton.Size = New System.Drawing.Size(23, 23)
    Me.txtSearchContent.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
    Me.txtSearchContent.CustomButton.TabIndex = 1
    Me.txtSearchContent.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
    Me.txtSearchContent.CustomButton.UseSelectable = True
    Me.txtSearchContent.CustomButton.Visible = False
    Me.txtSearchContent.Lines = New String(-1) {}
    Me.txtSearchContent.Location = New System.Drawing.Point(11, 49)
    Me.txtSearchContent.MaxLength = 32767
    Me.txtSearchContent.Name = "txtSearchContent"
    Me.txtSearchContent.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
    Me.txtSearchContent.ScrollBars = System.Windows.Forms.ScrollBars.None
    Me.txtSearchContent.SelectedText = ""
    Me.txtSearchContent.SelectionLength = 0
    Me.txtSearchContent.SelectionStart = 0
    Me.txtSearchContent.ShortcutsEnabled = True
    Me.txtSearchContent.Size = New System.Drawing.Size(233, 25)
    Me.txtSearchContent.TabIndex = 4
    Me.txtSearchContent.UseSelectable = True
    Me.txtSearchContent.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
    Me.txtSearchContent.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
    '
    'frmRun_PopView
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Window
    Me.ClientSize = New System.Drawing.Size(677, 557)
    Me.Controls.Add(Me.txtSearchContent)
    Me.Controls.Add(Me.btnSearch)
    Me.Controls.Add(Me.grd)
    Me.Controls.Add(Me.page)
    Me.MaximizeBox = True
    Me.MinimizeBox = True
    Me.Name = "frmRun_PopView"
    Me.Tag = "R50016"
    Me.Text = "frmRun_PopView"
    Me.UseCustomBackColor = True
    CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents page As Ocx11.MyPage
  Friend WithEvents grd As Ocx11.MyGrid
  Friend WithEvents btnSearch As MetroFramework.Controls.MetroButton
  Friend WithEvents txtSearchContent As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
