Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_CaseFldCellFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdm_CaseFldCellFormat))
        Me.tabFill = New System.Windows.Forms.TabPage
        Me.btnBackgroundColorClear = New System.Windows.Forms.Button
        Me.cboBackgroundColor = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tabBorder = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnBorderRight = New System.Windows.Forms.Button
        Me.btnBorderLeft = New System.Windows.Forms.Button
        Me.btnBorderBottom = New System.Windows.Forms.Button
        Me.btnBorderTop = New System.Windows.Forms.Button
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnBorderOuter = New System.Windows.Forms.Button
        Me.btnBorderNone = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblBorderStyle14 = New System.Windows.Forms.Label
        Me.lblBorderStyle13 = New System.Windows.Forms.Label
        Me.lblBorderStyle12 = New System.Windows.Forms.Label
        Me.lblBorderStyle11 = New System.Windows.Forms.Label
        Me.lblBorderStyle7 = New System.Windows.Forms.Label
        Me.lblBorderStyle6 = New System.Windows.Forms.Label
        Me.lblBorderStyle3 = New System.Windows.Forms.Label
        Me.lblBorderStyle1 = New System.Windows.Forms.Label
        Me.cboBorderColor = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabs = New System.Windows.Forms.TabControl
        Me.tbgFont = New System.Windows.Forms.TabPage
        Me.cboTxtFont = New Ocx11.MyNoEditCbo
        Me.cboTxtColor = New System.Windows.Forms.ComboBox
        Me.lblTxtColor = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnOk = New MetroFramework.Controls.MetroButton
        Me.btnCancel = New MetroFramework.Controls.MetroButton
        Me.tabFill.SuspendLayout()
        Me.tabBorder.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabs.SuspendLayout()
        Me.tbgFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabFill
        '
        Me.tabFill.Controls.Add(Me.btnBackgroundColorClear)
        Me.tabFill.Controls.Add(Me.cboBackgroundColor)
        Me.tabFill.Controls.Add(Me.Label4)
        Me.tabFill.Location = New System.Drawing.Point(4, 26)
        Me.tabFill.Name = "tabFill"
        Me.tabFill.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFill.Size = New System.Drawing.Size(580, 324)
        Me.tabFill.TabIndex = 1
        Me.tabFill.Tag = "61709"
        Me.tabFill.Text = "填充"
        Me.tabFill.UseVisualStyleBackColor = True
        '
        'btnBackgroundColorClear
        '
        Me.btnBackgroundColorClear.Location = New System.Drawing.Point(24, 60)
        Me.btnBackgroundColorClear.Name = "btnBackgroundColorClear"
        Me.btnBackgroundColorClear.Size = New System.Drawing.Size(172, 23)
        Me.btnBackgroundColorClear.TabIndex = 2
        Me.btnBackgroundColorClear.Tag = "61711"
        Me.btnBackgroundColorClear.Text = "无颜色"
        Me.btnBackgroundColorClear.UseVisualStyleBackColor = True
        '
        'cboBackgroundColor
        '
        Me.cboBackgroundColor.FormattingEnabled = True
        Me.cboBackgroundColor.Location = New System.Drawing.Point(75, 20)
        Me.cboBackgroundColor.Name = "cboBackgroundColor"
        Me.cboBackgroundColor.Size = New System.Drawing.Size(121, 25)
        Me.cboBackgroundColor.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Tag = "61710"
        Me.Label4.Text = "背景色:"
        '
        'tabBorder
        '
        Me.tabBorder.Controls.Add(Me.Label3)
        Me.tabBorder.Controls.Add(Me.GroupBox3)
        Me.tabBorder.Controls.Add(Me.GroupBox2)
        Me.tabBorder.Controls.Add(Me.GroupBox1)
        Me.tabBorder.Location = New System.Drawing.Point(4, 26)
        Me.tabBorder.Name = "tabBorder"
        Me.tabBorder.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBorder.Size = New System.Drawing.Size(580, 324)
        Me.tabBorder.TabIndex = 0
        Me.tabBorder.Tag = "61701"
        Me.tabBorder.Text = "边框"
        Me.tabBorder.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(308, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Tag = "61707"
        Me.Label3.Text = "单击预置选项，预览草图及上面的按钮可以添加边框样式"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnBorderRight)
        Me.GroupBox3.Controls.Add(Me.btnBorderLeft)
        Me.GroupBox3.Controls.Add(Me.btnBorderBottom)
        Me.GroupBox3.Controls.Add(Me.btnBorderTop)
        Me.GroupBox3.Controls.Add(Me.lblDisplay)
        Me.GroupBox3.Location = New System.Drawing.Point(147, 83)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(266, 146)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "61701"
        Me.GroupBox3.Text = "边框"
        '
        'btnBorderRight
        '
        Me.btnBorderRight.BackgroundImage = CType(resources.GetObject("btnBorderRight.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnBorderRight.Location = New System.Drawing.Point(227, 104)
        Me.btnBorderRight.Name = "btnBorderRight"
        Me.btnBorderRight.Size = New System.Drawing.Size(20, 20)
        Me.btnBorderRight.TabIndex = 9
        Me.btnBorderRight.UseVisualStyleBackColor = True
        Me.btnBorderRight.Visible = False
        '
        'btnBorderLeft
        '
        Me.btnBorderLeft.BackgroundImage = CType(resources.GetObject("btnBorderLeft.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderLeft.Location = New System.Drawing.Point(36, 103)
        Me.btnBorderLeft.Name = "btnBorderLeft"
        Me.btnBorderLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnBorderLeft.TabIndex = 4
        Me.btnBorderLeft.UseVisualStyleBackColor = True
        Me.btnBorderLeft.Visible = False
        '
        'btnBorderBottom
        '
        Me.btnBorderBottom.BackgroundImage = CType(resources.GetObject("btnBorderBottom.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderBottom.Location = New System.Drawing.Point(9, 79)
        Me.btnBorderBottom.Name = "btnBorderBottom"
        Me.btnBorderBottom.Size = New System.Drawing.Size(20, 20)
        Me.btnBorderBottom.TabIndex = 2
        Me.btnBorderBottom.UseVisualStyleBackColor = True
        Me.btnBorderBottom.Visible = False
        '
        'btnBorderTop
        '
        Me.btnBorderTop.BackgroundImage = CType(resources.GetObject("btnBorderTop.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderTop.Location = New System.Drawing.Point(10, 20)
        Me.btnBorderTop.Name = "btnBorderTop"
        Me.btnBorderTop.Size = New System.Drawing.Size(20, 20)
        Me.btnBorderTop.TabIndex = 0
        Me.btnBorderTop.UseVisualStyleBackColor = True
        Me.btnBorderTop.Visible = False
        '
        'lblDisplay
        '
        Me.lblDisplay.Location = New System.Drawing.Point(24, 26)
        Me.lblDisplay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(214, 86)
        Me.lblDisplay.TabIndex = 8
        Me.lblDisplay.Tag = "61706"
        Me.lblDisplay.Text = "文本"
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnBorderOuter)
        Me.GroupBox2.Controls.Add(Me.btnBorderNone)
        Me.GroupBox2.Location = New System.Drawing.Point(147, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 66)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "61705"
        Me.GroupBox2.Text = "预置"
        '
        'btnBorderOuter
        '
        Me.btnBorderOuter.BackgroundImage = CType(resources.GetObject("btnBorderOuter.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderOuter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBorderOuter.Location = New System.Drawing.Point(107, 17)
        Me.btnBorderOuter.Name = "btnBorderOuter"
        Me.btnBorderOuter.Size = New System.Drawing.Size(60, 40)
        Me.btnBorderOuter.TabIndex = 1
        Me.btnBorderOuter.UseVisualStyleBackColor = True
        '
        'btnBorderNone
        '
        Me.btnBorderNone.BackgroundImage = CType(resources.GetObject("btnBorderNone.BackgroundImage"), System.Drawing.Image)
        Me.btnBorderNone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBorderNone.Location = New System.Drawing.Point(37, 17)
        Me.btnBorderNone.Name = "btnBorderNone"
        Me.btnBorderNone.Size = New System.Drawing.Size(60, 40)
        Me.btnBorderNone.TabIndex = 0
        Me.btnBorderNone.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.cboBorderColor)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(125, 218)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "61702"
        Me.GroupBox1.Text = "线条"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblBorderStyle14)
        Me.Panel1.Controls.Add(Me.lblBorderStyle13)
        Me.Panel1.Controls.Add(Me.lblBorderStyle12)
        Me.Panel1.Controls.Add(Me.lblBorderStyle11)
        Me.Panel1.Controls.Add(Me.lblBorderStyle7)
        Me.Panel1.Controls.Add(Me.lblBorderStyle6)
        Me.Panel1.Controls.Add(Me.lblBorderStyle3)
        Me.Panel1.Controls.Add(Me.lblBorderStyle1)
        Me.Panel1.Location = New System.Drawing.Point(6, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(111, 119)
        Me.Panel1.TabIndex = 5
        '
        'lblBorderStyle14
        '
        Me.lblBorderStyle14.Image = CType(resources.GetObject("lblBorderStyle14.Image"), System.Drawing.Image)
        Me.lblBorderStyle14.Location = New System.Drawing.Point(66, 24)
        Me.lblBorderStyle14.Name = "lblBorderStyle14"
        Me.lblBorderStyle14.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle14.TabIndex = 13
        '
        'lblBorderStyle13
        '
        Me.lblBorderStyle13.Image = CType(resources.GetObject("lblBorderStyle13.Image"), System.Drawing.Image)
        Me.lblBorderStyle13.Location = New System.Drawing.Point(66, 6)
        Me.lblBorderStyle13.Name = "lblBorderStyle13"
        Me.lblBorderStyle13.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle13.TabIndex = 12
        '
        'lblBorderStyle12
        '
        Me.lblBorderStyle12.Image = CType(resources.GetObject("lblBorderStyle12.Image"), System.Drawing.Image)
        Me.lblBorderStyle12.Location = New System.Drawing.Point(8, 99)
        Me.lblBorderStyle12.Name = "lblBorderStyle12"
        Me.lblBorderStyle12.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle12.TabIndex = 11
        '
        'lblBorderStyle11
        '
        Me.lblBorderStyle11.Image = CType(resources.GetObject("lblBorderStyle11.Image"), System.Drawing.Image)
        Me.lblBorderStyle11.Location = New System.Drawing.Point(8, 80)
        Me.lblBorderStyle11.Name = "lblBorderStyle11"
        Me.lblBorderStyle11.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle11.TabIndex = 10
        '
        'lblBorderStyle7
        '
        Me.lblBorderStyle7.Image = CType(resources.GetObject("lblBorderStyle7.Image"), System.Drawing.Image)
        Me.lblBorderStyle7.Location = New System.Drawing.Point(9, 61)
        Me.lblBorderStyle7.Name = "lblBorderStyle7"
        Me.lblBorderStyle7.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle7.TabIndex = 6
        Me.lblBorderStyle7.Tag = "s"
        '
        'lblBorderStyle6
        '
        Me.lblBorderStyle6.Image = CType(resources.GetObject("lblBorderStyle6.Image"), System.Drawing.Image)
        Me.lblBorderStyle6.Location = New System.Drawing.Point(8, 42)
        Me.lblBorderStyle6.Name = "lblBorderStyle6"
        Me.lblBorderStyle6.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle6.TabIndex = 5
        '
        'lblBorderStyle3
        '
        Me.lblBorderStyle3.Image = CType(resources.GetObject("lblBorderStyle3.Image"), System.Drawing.Image)
        Me.lblBorderStyle3.Location = New System.Drawing.Point(8, 24)
        Me.lblBorderStyle3.Name = "lblBorderStyle3"
        Me.lblBorderStyle3.Size = New System.Drawing.Size(40, 12)
        Me.lblBorderStyle3.TabIndex = 2
        Me.lblBorderStyle3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBorderStyle1
        '
        Me.lblBorderStyle1.Location = New System.Drawing.Point(8, 4)
        Me.lblBorderStyle1.Name = "lblBorderStyle1"
        Me.lblBorderStyle1.Size = New System.Drawing.Size(40, 14)
        Me.lblBorderStyle1.TabIndex = 0
        Me.lblBorderStyle1.Tag = "61715"
        Me.lblBorderStyle1.Text = "无"
        Me.lblBorderStyle1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboBorderColor
        '
        Me.cboBorderColor.BackColor = System.Drawing.Color.White
        Me.cboBorderColor.FormattingEnabled = True
        Me.cboBorderColor.Location = New System.Drawing.Point(6, 178)
        Me.cboBorderColor.Name = "cboBorderColor"
        Me.cboBorderColor.Size = New System.Drawing.Size(109, 25)
        Me.cboBorderColor.TabIndex = 3
        Me.cboBorderColor.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "61704"
        Me.Label2.Text = "颜色(C):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "61703"
        Me.Label1.Text = "样式(S):"
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.tabBorder)
        Me.tabs.Controls.Add(Me.tabFill)
        Me.tabs.Controls.Add(Me.tbgFont)
        Me.tabs.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(13, 44)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(588, 354)
        Me.tabs.TabIndex = 0
        '
        'tbgFont
        '
        Me.tbgFont.Controls.Add(Me.cboTxtFont)
        Me.tbgFont.Controls.Add(Me.cboTxtColor)
        Me.tbgFont.Controls.Add(Me.lblTxtColor)
        Me.tbgFont.Controls.Add(Me.Label6)
        Me.tbgFont.Location = New System.Drawing.Point(4, 26)
        Me.tbgFont.Name = "tbgFont"
        Me.tbgFont.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgFont.Size = New System.Drawing.Size(580, 324)
        Me.tbgFont.TabIndex = 2
        Me.tbgFont.Tag = "61712"
        Me.tbgFont.Text = "字体"
        Me.tbgFont.UseVisualStyleBackColor = True
        '
        'cboTxtFont
        '
        Me.cboTxtFont.DisplayMember = "text"
        Me.cboTxtFont.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTxtFont.ItemData = Nothing
        Me.cboTxtFont.ItemHeight = 22
        Me.cboTxtFont.Location = New System.Drawing.Point(53, 16)
        Me.cboTxtFont.Name = "cboTxtFont"
        Me.cboTxtFont.Size = New System.Drawing.Size(121, 28)
        Me.cboTxtFont.TabIndex = 10
        Me.cboTxtFont.UseSelectable = True
        Me.cboTxtFont.ValueMember = "item"
        '
        'cboTxtColor
        '
        Me.cboTxtColor.BackColor = System.Drawing.Color.White
        Me.cboTxtColor.FormattingEnabled = True
        Me.cboTxtColor.Location = New System.Drawing.Point(53, 50)
        Me.cboTxtColor.Name = "cboTxtColor"
        Me.cboTxtColor.Size = New System.Drawing.Size(121, 25)
        Me.cboTxtColor.TabIndex = 9
        '
        'lblTxtColor
        '
        Me.lblTxtColor.AutoSize = True
        Me.lblTxtColor.Location = New System.Drawing.Point(6, 53)
        Me.lblTxtColor.Name = "lblTxtColor"
        Me.lblTxtColor.Size = New System.Drawing.Size(44, 17)
        Me.lblTxtColor.TabIndex = 7
        Me.lblTxtColor.Tag = "61714"
        Me.lblTxtColor.Text = "颜色："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Tag = "61713"
        Me.Label6.Text = "字形："
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(441, 404)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(522, 404)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmAdm_CaseFldCellFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 449)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabs)
        Me.Name = "frmAdm_CaseFldCellFormat"
        Me.Resizable = False
        Me.Tag = "61700"
        Me.Text = "设置表单字段单元格格式"
        Me.tabFill.ResumeLayout(False)
        Me.tabFill.PerformLayout()
        Me.tabBorder.ResumeLayout(False)
        Me.tabBorder.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tabs.ResumeLayout(False)
        Me.tbgFont.ResumeLayout(False)
        Me.tbgFont.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabFill As System.Windows.Forms.TabPage
    Friend WithEvents tabBorder As System.Windows.Forms.TabPage
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBorderColor As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnBorderNone As System.Windows.Forms.Button
    Friend WithEvents btnBorderOuter As System.Windows.Forms.Button
    Friend WithEvents btnBorderTop As System.Windows.Forms.Button
    Friend WithEvents btnBorderBottom As System.Windows.Forms.Button
    Friend WithEvents btnBorderLeft As System.Windows.Forms.Button
    Friend WithEvents btnBorderRight As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblBorderStyle1 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle3 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle6 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle7 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle14 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle13 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle12 As System.Windows.Forms.Label
    Friend WithEvents lblBorderStyle11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboBackgroundColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnBackgroundColorClear As System.Windows.Forms.Button
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents tbgFont As System.Windows.Forms.TabPage
    Private WithEvents cboTxtFont As Ocx11.MyNoEditCbo
    Friend WithEvents cboTxtColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblTxtColor As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
End Namespace
