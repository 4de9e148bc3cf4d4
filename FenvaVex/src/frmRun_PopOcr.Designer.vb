Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_PopOcr
    Inherits BaseDialogForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.tab = New System.Windows.Forms.TabControl()
        Me.tabMain = New System.Windows.Forms.TabPage()
        Me.grdMain = New Ocx11.MyGrid()
        Me.tabDetail = New System.Windows.Forms.TabPage()
        Me.grdDetail = New Ocx11.MyGrid()
        Me.tab.SuspendLayout()
        Me.tabMain.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetail.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 86)
        Me.Label1.Margin = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "R85200"
        Me.Label1.Text = "选择图像文件"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(191, 83)
        Me.txtFile.Margin = New System.Windows.Forms.Padding(16)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(566, 35)
        Me.txtFile.TabIndex = 3
        '
        'btnFile
        '
        Me.btnFile.Location = New System.Drawing.Point(789, 76)
        Me.btnFile.Margin = New System.Windows.Forms.Padding(16)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(221, 44)
        Me.btnFile.TabIndex = 4
        Me.btnFile.Tag = "R85203"
        Me.btnFile.Text = "浏览"
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(26, 162)
        Me.Label2.Margin = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(574, 24)
        Me.Label2.TabIndex = 5
        Me.Label2.Tag = "R85201"
        Me.Label2.Text = "注意：测试云服务API需要消耗腾讯云中对应的资源。"
        '
        'openFile
        '
        Me.openFile.FileName = "openFile"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(789, 152)
        Me.btnTest.Margin = New System.Windows.Forms.Padding(16)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(221, 44)
        Me.btnTest.TabIndex = 7
        Me.btnTest.Tag = "R85204"
        Me.btnTest.Text = "识别"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'tab
        '
        Me.tab.Controls.Add(Me.tabMain)
        Me.tab.Controls.Add(Me.tabDetail)
        Me.tab.Location = New System.Drawing.Point(30, 210)
        Me.tab.Margin = New System.Windows.Forms.Padding(24)
        Me.tab.Name = "tab"
        Me.tab.SelectedIndex = 0
        Me.tab.Size = New System.Drawing.Size(980, 488)
        Me.tab.TabIndex = 8
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.grdMain)
        Me.tabMain.Location = New System.Drawing.Point(8, 39)
        Me.tabMain.Margin = New System.Windows.Forms.Padding(12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Windows.Forms.Padding(12)
        Me.tabMain.Size = New System.Drawing.Size(964, 441)
        Me.tabMain.TabIndex = 0
        Me.tabMain.Tag = "R85205"
        Me.tabMain.Text = "单项返回内容"
        Me.tabMain.UseVisualStyleBackColor = True
        '
        'grdMain
        '
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdMain.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMain.AutoSort = True
        Me.grdMain.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdMain.ChkMultiSelect = False
        Me.grdMain.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMain.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdMain.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdMain.GridColor = System.Drawing.SystemColors.Control
        Me.grdMain.ImageValue = Nothing
        Me.grdMain.Location = New System.Drawing.Point(12, 12)
        Me.grdMain.Margin = New System.Windows.Forms.Padding(12)
        Me.grdMain.MultiSelectChecked = False
        Me.grdMain.Name = "grdMain"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdMain.RowHeadersWidth = 30
        Me.grdMain.RowTemplate.Height = 23
        Me.grdMain.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMain.Size = New System.Drawing.Size(940, 417)
        Me.grdMain.TabIndex = 0
        Me.grdMain.Value = Nothing
        Me.grdMain.ValueIsIcon = False
        '
        'tabDetail
        '
        Me.tabDetail.Controls.Add(Me.grdDetail)
        Me.tabDetail.Location = New System.Drawing.Point(8, 39)
        Me.tabDetail.Margin = New System.Windows.Forms.Padding(12)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Padding = New System.Windows.Forms.Padding(12)
        Me.tabDetail.Size = New System.Drawing.Size(964, 441)
        Me.tabDetail.TabIndex = 1
        Me.tabDetail.Tag = "R85206"
        Me.tabDetail.Text = "明细返回内容"
        Me.tabDetail.UseVisualStyleBackColor = True
        '
        'grdDetail
        '
        Me.grdDetail.AllowUserToAddRows = False
        Me.grdDetail.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdDetail.AutoSort = True
        Me.grdDetail.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdDetail.ChkMultiSelect = False
        Me.grdDetail.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDetail.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdDetail.GridColor = System.Drawing.SystemColors.Control
        Me.grdDetail.ImageValue = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(12, 12)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(12)
        Me.grdDetail.MultiSelectChecked = False
        Me.grdDetail.Name = "grdDetail"
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDetail.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdDetail.RowHeadersWidth = 30
        Me.grdDetail.RowTemplate.Height = 23
        Me.grdDetail.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDetail.Size = New System.Drawing.Size(940, 417)
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.Value = Nothing
        Me.grdDetail.ValueIsIcon = False
        '
        'frmRun_PopOcr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 720)
        Me.Controls.Add(Me.tab)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmRun_PopOcr"
        Me.Padding = New System.Windows.Forms.Padding(320, 480, 320, 320)
        Me.Resizable = False
        Me.Tag = "R85202"
        Me.Text = "文字识别"
        Me.tab.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetail.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabPage
    Friend WithEvents tabDetail As System.Windows.Forms.TabPage
    Friend WithEvents grdMain As Ocx11.MyGrid
    Friend WithEvents grdDetail As Ocx11.MyGrid
    Private WithEvents tab As System.Windows.Forms.TabControl
End Class
End Namespace
