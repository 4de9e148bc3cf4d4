Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_RegFdsTable
    Inherits BaseDialogForm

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

    Public WithEvents txtDisplayName As MetroFramework.Controls.MetroTextBox
    Public WithEvents txtTableName As MetroFramework.Controls.MetroTextBox
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Public WithEvents tsp As System.Windows.Forms.TabControl
    Public WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Public WithEvents picTab As Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtDisplayName = New MetroFramework.Controls.MetroTextBox()
        Me.txtTableName = New MetroFramework.Controls.MetroTextBox()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOK = New MetroFramework.Controls.MetroButton()
        Me.tsp = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grdFld = New Ocx11.MyGrid()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdAuth = New Ocx11.MyGrid()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.picTab = New System.Windows.Forms.Panel()
        Me.tsp.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDisplayName
        '
        '
        '
        '
        Me.txtDisplayName.CustomButton.Image = Nothing
        Me.txtDisplayName.CustomButton.Location = New System.Drawing.Point(175, 1)
        Me.txtDisplayName.CustomButton.Name = ""
        Me.txtDisplayName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDisplayName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDisplayName.CustomButton.TabIndex = 1
        Me.txtDisplayName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDisplayName.CustomButton.UseSelectable = True
        Me.txtDisplayName.CustomButton.Visible = False
        Me.txtDisplayName.Lines = New String(-1) {}
        Me.txtDisplayName.Location = New System.Drawing.Point(380, 46)
        Me.txtDisplayName.MaxLength = 32767
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDisplayName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDisplayName.SelectedText = ""
        Me.txtDisplayName.SelectionLength = 0
        Me.txtDisplayName.SelectionStart = 0
        Me.txtDisplayName.ShortcutsEnabled = True
        Me.txtDisplayName.Size = New System.Drawing.Size(199, 25)
        Me.txtDisplayName.TabIndex = 3
        Me.txtDisplayName.UseSelectable = True
        Me.txtDisplayName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDisplayName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtTableName
        '
        '
        '
        '
        Me.txtTableName.CustomButton.Image = Nothing
        Me.txtTableName.CustomButton.Location = New System.Drawing.Point(129, 1)
        Me.txtTableName.CustomButton.Name = ""
        Me.txtTableName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTableName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTableName.CustomButton.TabIndex = 1
        Me.txtTableName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTableName.CustomButton.UseSelectable = True
        Me.txtTableName.CustomButton.Visible = False
        Me.txtTableName.Lines = New String(-1) {}
        Me.txtTableName.Location = New System.Drawing.Point(107, 46)
        Me.txtTableName.MaxLength = 32767
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTableName.ReadOnly = True
        Me.txtTableName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTableName.SelectedText = ""
        Me.txtTableName.SelectionLength = 0
        Me.txtTableName.SelectionStart = 0
        Me.txtTableName.ShortcutsEnabled = True
        Me.txtTableName.Size = New System.Drawing.Size(153, 25)
        Me.txtTableName.TabIndex = 1
        Me.txtTableName.UseSelectable = True
        Me.txtTableName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTableName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(498, 445)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Highlight = True
        Me.cmdOK.Location = New System.Drawing.Point(411, 445)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Tag = "1"
        Me.cmdOK.Text = "确定"
        Me.cmdOK.UseSelectable = True
        '
        'tsp
        '
        Me.tsp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsp.Controls.Add(Me.TabPage1)
        Me.tsp.Controls.Add(Me.TabPage2)
        Me.tsp.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tsp.Location = New System.Drawing.Point(8, 83)
        Me.tsp.Name = "tsp"
        Me.tsp.SelectedIndex = 0
        Me.tsp.Size = New System.Drawing.Size(575, 356)
        Me.tsp.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.grdFld)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(567, 326)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R37404"
        Me.TabPage1.Text = "表结构"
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
        Me.grdFld.ChkMultiSelect = False
        Me.grdFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdFld.ColumnHeadersHeight = 30
        Me.grdFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdFld.GridColor = System.Drawing.SystemColors.Control
        Me.grdFld.ImageValue = Nothing
        Me.grdFld.Location = New System.Drawing.Point(8, 42)
        Me.grdFld.MultiSelectChecked = False
        Me.grdFld.Name = "grdFld"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdFld.RowHeadersWidth = 30
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        Me.grdFld.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdFld.RowTemplate.Height = 23
        Me.grdFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFld.Size = New System.Drawing.Size(552, 273)
        Me.grdFld.TabIndex = 11
        Me.grdFld.Value = Nothing
        Me.grdFld.ValueIsIcon = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(231, 20)
        Me.Label3.TabIndex = 12
        Me.Label3.Tag = "R37406"
        Me.Label3.Text = "本表（视图）包含如下字段：37406"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.grdAuth)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(567, 326)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "R37405"
        Me.TabPage2.Text = "设计者权限"
        '
        'grdAuth
        '
        Me.grdAuth.AllowUserToAddRows = False
        Me.grdAuth.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAuth.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdAuth.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuth.AutoSort = True
        Me.grdAuth.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAuth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAuth.ChkMultiSelect = False
        Me.grdAuth.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdAuth.ColumnHeadersHeight = 30
        Me.grdAuth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdAuth.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAuth.GridColor = System.Drawing.SystemColors.Control
        Me.grdAuth.ImageValue = Nothing
        Me.grdAuth.Location = New System.Drawing.Point(8, 35)
        Me.grdAuth.MultiSelectChecked = False
        Me.grdAuth.Name = "grdAuth"
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdAuth.RowHeadersWidth = 30
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.grdAuth.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdAuth.RowTemplate.Height = 23
        Me.grdAuth.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAuth.Size = New System.Drawing.Size(522, 280)
        Me.grdAuth.TabIndex = 15
        Me.grdAuth.Value = Nothing
        Me.grdAuth.ValueIsIcon = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Tag = "R37407"
        Me.Label4.Text = "设计者对本表（视图）的使用权限：37407"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(271, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "R37403"
        Me.Label2.Text = "Display Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "R37402"
        Me.Label1.Text = "Table Name:"
        '
        'picTab
        '
        Me.picTab.Location = New System.Drawing.Point(0, 0)
        Me.picTab.Name = "picTab"
        Me.picTab.Size = New System.Drawing.Size(200, 100)
        Me.picTab.TabIndex = 0
        '
        'frmAdm_RegFdsTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(590, 487)
        Me.Controls.Add(Me.txtDisplayName)
        Me.Controls.Add(Me.txtTableName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tsp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmAdm_RegFdsTable"
        Me.Tag = "R37400"
        Me.Text = "注册数据表"
        Me.tsp.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents grdAuth As Ocx11.MyGrid
    Public WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Public WithEvents grdFld As Ocx11.MyGrid
    Public WithEvents Label3 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
