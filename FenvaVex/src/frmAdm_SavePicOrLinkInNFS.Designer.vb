Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_SavePicOrLinkInNFS
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.tabUpload = New System.Windows.Forms.TabControl
        Me.tabPageGrd = New System.Windows.Forms.TabPage
        Me.grd = New Ocx11.MyGrid
        Me.tabPageErrMsg = New System.Windows.Forms.TabPage
        Me.txtErrMsg = New MetroFramework.Controls.MetroTextBox
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.lblTmp = New MetroFramework.Controls.MetroLabel
        Me.pgbSave = New System.Windows.Forms.ProgressBar
        Me.tabUpload.SuspendLayout()
        Me.tabPageGrd.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageErrMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabUpload
        '
        Me.tabUpload.Controls.Add(Me.tabPageGrd)
        Me.tabUpload.Controls.Add(Me.tabPageErrMsg)
        Me.tabUpload.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabUpload.Location = New System.Drawing.Point(11, 42)
        Me.tabUpload.Name = "tabUpload"
        Me.tabUpload.SelectedIndex = 0
        Me.tabUpload.Size = New System.Drawing.Size(614, 454)
        Me.tabUpload.TabIndex = 0
        '
        'tabPageGrd
        '
        Me.tabPageGrd.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageGrd.Controls.Add(Me.grd)
        Me.tabPageGrd.Location = New System.Drawing.Point(4, 26)
        Me.tabPageGrd.Name = "tabPageGrd"
        Me.tabPageGrd.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageGrd.Size = New System.Drawing.Size(606, 424)
        Me.tabPageGrd.TabIndex = 0
        Me.tabPageGrd.Tag = "45607"
        Me.tabPageGrd.Text = "待处理模板"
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
        Me.grd.ChkMultiSelect = True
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
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowHeadersWidth = 30
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(600, 418)
        Me.grd.TabIndex = 0
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'tabPageErrMsg
        '
        Me.tabPageErrMsg.BackColor = System.Drawing.SystemColors.Window
        Me.tabPageErrMsg.Controls.Add(Me.txtErrMsg)
        Me.tabPageErrMsg.Location = New System.Drawing.Point(4, 22)
        Me.tabPageErrMsg.Name = "tabPageErrMsg"
        Me.tabPageErrMsg.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageErrMsg.Size = New System.Drawing.Size(606, 428)
        Me.tabPageErrMsg.TabIndex = 1
        Me.tabPageErrMsg.Tag = "45608"
        Me.tabPageErrMsg.Text = "执行结果"
        '
        'txtErrMsg
        '
        '
        '
        '
        Me.txtErrMsg.CustomButton.Image = Nothing
        Me.txtErrMsg.CustomButton.Location = New System.Drawing.Point(180, 2)
        Me.txtErrMsg.CustomButton.Name = ""
        Me.txtErrMsg.CustomButton.Size = New System.Drawing.Size(417, 417)
        Me.txtErrMsg.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtErrMsg.CustomButton.TabIndex = 1
        Me.txtErrMsg.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtErrMsg.CustomButton.UseSelectable = True
        Me.txtErrMsg.CustomButton.Visible = False
        Me.txtErrMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrMsg.Lines = New String(-1) {}
        Me.txtErrMsg.Location = New System.Drawing.Point(3, 3)
        Me.txtErrMsg.MaxLength = 32767
        Me.txtErrMsg.Multiline = True
        Me.txtErrMsg.Name = "txtErrMsg"
        Me.txtErrMsg.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtErrMsg.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtErrMsg.SelectedText = ""
        Me.txtErrMsg.SelectionLength = 0
        Me.txtErrMsg.SelectionStart = 0
        Me.txtErrMsg.ShortcutsEnabled = True
        Me.txtErrMsg.Size = New System.Drawing.Size(600, 422)
        Me.txtErrMsg.TabIndex = 0
        Me.txtErrMsg.UseSelectable = True
        Me.txtErrMsg.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtErrMsg.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(465, 522)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(546, 522)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'lblTmp
        '
        Me.lblTmp.AutoSize = True
        Me.lblTmp.Location = New System.Drawing.Point(13, 499)
        Me.lblTmp.Name = "lblTmp"
        Me.lblTmp.Size = New System.Drawing.Size(135, 20)
        Me.lblTmp.TabIndex = 3
        Me.lblTmp.Tag = "45610"
        Me.lblTmp.Text = "正在执行的模板是："
        Me.lblTmp.Visible = False
        '
        'pgbSave
        '
        Me.pgbSave.Location = New System.Drawing.Point(13, 522)
        Me.pgbSave.Name = "pgbSave"
        Me.pgbSave.Size = New System.Drawing.Size(433, 25)
        Me.pgbSave.TabIndex = 4
        Me.pgbSave.Visible = False
        '
        'frmAdm_SavePicOrLinkInNFS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(638, 566)
        Me.Controls.Add(Me.pgbSave)
        Me.Controls.Add(Me.lblTmp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.tabUpload)
        Me.Name = "frmAdm_SavePicOrLinkInNFS"
        Me.Tag = "45601"
        Me.Text = "图片/附件存网盘"
        Me.tabUpload.ResumeLayout(False)
        Me.tabPageGrd.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageErrMsg.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabUpload As System.Windows.Forms.TabControl
    Friend WithEvents tabPageGrd As System.Windows.Forms.TabPage
    Friend WithEvents tabPageErrMsg As System.Windows.Forms.TabPage
    Friend WithEvents txtErrMsg As MetroFramework.Controls.MetroTextBox
    Friend WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents lblTmp As MetroFramework.Controls.MetroLabel
    Friend WithEvents pgbSave As System.Windows.Forms.ProgressBar
    Friend WithEvents grd As Ocx11.MyGrid
End Class
End Namespace
