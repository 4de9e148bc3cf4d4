Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_FldDataFormat
    Inherits FenvaVex.BaseDialogForm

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
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgNumeral = New System.Windows.Forms.TabPage()
        Me.pnlCustom = New System.Windows.Forms.Panel()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.lstCustom = New System.Windows.Forms.ListBox()
        Me.txtCustom = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.tvClass = New Ocx11.MyTree()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.lblSample = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.pnlNum = New System.Windows.Forms.Panel()
        Me.chkThousand = New MetroFramework.Controls.MetroCheckBox()
        Me.nudDigits = New System.Windows.Forms.NumericUpDown()
        Me.Label41 = New MetroFramework.Controls.MetroLabel()
        Me.tvNegative = New Ocx11.MyTree()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.pnlDate = New System.Windows.Forms.Panel()
        Me.tvTimeType = New Ocx11.MyTree()
        Me.tvDateTimeType = New Ocx11.MyTree()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.tbgAlign = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.cboAlign = New Ocx11.MyNoEditCbo()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.tbgFont = New System.Windows.Forms.TabPage()
        Me.cboTxtFont = New Ocx11.MyNoEditCbo()
        Me.cboTxtColor = New System.Windows.Forms.ComboBox()
        Me.lblTxtColor = New MetroFramework.Controls.MetroLabel()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.tbgFill = New System.Windows.Forms.TabPage()
        Me.cboBgColor = New System.Windows.Forms.ComboBox()
        Me.lblBgColor = New MetroFramework.Controls.MetroLabel()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cdgColor = New System.Windows.Forms.ColorDialog()
        Me.TabControl1.SuspendLayout()
        Me.tpgNumeral.SuspendLayout()
        Me.pnlCustom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlNum.SuspendLayout()
        CType(Me.nudDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDate.SuspendLayout()
        Me.tbgAlign.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbgFont.SuspendLayout()
        Me.tbgFill.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgNumeral)
        Me.TabControl1.Controls.Add(Me.tbgAlign)
        Me.TabControl1.Controls.Add(Me.tbgFont)
        Me.TabControl1.Controls.Add(Me.tbgFill)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(11, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 349)
        Me.TabControl1.TabIndex = 0
        '
        'tpgNumeral
        '
        Me.tpgNumeral.BackColor = System.Drawing.SystemColors.Window
        Me.tpgNumeral.Controls.Add(Me.pnlNum)
        Me.tpgNumeral.Controls.Add(Me.pnlCustom)
        Me.tpgNumeral.Controls.Add(Me.pnlDate)
        Me.tpgNumeral.Controls.Add(Me.tvClass)
        Me.tpgNumeral.Controls.Add(Me.GroupBox1)
        Me.tpgNumeral.Controls.Add(Me.Label1)
        Me.tpgNumeral.Location = New System.Drawing.Point(4, 26)
        Me.tpgNumeral.Name = "tpgNumeral"
        Me.tpgNumeral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgNumeral.Size = New System.Drawing.Size(456, 319)
        Me.tpgNumeral.TabIndex = 0
        Me.tpgNumeral.Tag = "60801"
        Me.tpgNumeral.Text = "数字"
        '
        'pnlCustom
        '
        Me.pnlCustom.Controls.Add(Me.Label7)
        Me.pnlCustom.Controls.Add(Me.lstCustom)
        Me.pnlCustom.Controls.Add(Me.txtCustom)
        Me.pnlCustom.Controls.Add(Me.Label3)
        Me.pnlCustom.Location = New System.Drawing.Point(168, 68)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(279, 249)
        Me.pnlCustom.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label7.Location = New System.Drawing.Point(6, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(272, 66)
        Me.Label7.TabIndex = 3
        Me.Label7.Tag = "60827"
        Me.Label7.Text = "注意：(1)此处设置于Excel单元格自定义相同。(2)日期格式中月份应使用""M"""
        Me.Label7.WrapToLine = True
        '
        'lstCustom
        '
        Me.lstCustom.FormattingEnabled = True
        Me.lstCustom.ItemHeight = 17
        Me.lstCustom.Items.AddRange(New Object() {"#,##0.00", "#,##0;-#,##0", "#,##0;[红色]-#,##0", "¥#,##0.00;[红色]¥-#,##0.00", "##0.0E+0", "yyyy""年""M""月""", "yyyy""年""M""月""d""日"""})
        Me.lstCustom.Location = New System.Drawing.Point(6, 60)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(272, 89)
        Me.lstCustom.TabIndex = 2
        '
        'txtCustom
        '
        '
        '
        '
        Me.txtCustom.CustomButton.Image = Nothing
        Me.txtCustom.CustomButton.Location = New System.Drawing.Point(249, 1)
        Me.txtCustom.CustomButton.Name = ""
        Me.txtCustom.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtCustom.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtCustom.CustomButton.TabIndex = 1
        Me.txtCustom.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtCustom.CustomButton.UseSelectable = True
        Me.txtCustom.CustomButton.Visible = False
        Me.txtCustom.Lines = New String(-1) {}
        Me.txtCustom.Location = New System.Drawing.Point(6, 29)
        Me.txtCustom.MaxLength = 32767
        Me.txtCustom.Name = "txtCustom"
        Me.txtCustom.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCustom.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCustom.SelectedText = ""
        Me.txtCustom.SelectionLength = 0
        Me.txtCustom.SelectionStart = 0
        Me.txtCustom.ShortcutsEnabled = True
        Me.txtCustom.Size = New System.Drawing.Size(273, 25)
        Me.txtCustom.TabIndex = 1
        Me.txtCustom.UseSelectable = True
        Me.txtCustom.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtCustom.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Tag = "60804"
        Me.Label3.Text = "类型："
        '
        'tvClass
        '
        Me.tvClass.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvClass.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvClass.FullRowSelect = True
        Me.tvClass.HideSelection = False
        Me.tvClass.HotTracking = True
        Me.tvClass.ItemHeight = 23
        Me.tvClass.LeafOnly = False
        Me.tvClass.Location = New System.Drawing.Point(3, 28)
        Me.tvClass.MultiSelect = False
        Me.tvClass.Name = "tvClass"
        Me.tvClass.ShowLines = False
        Me.tvClass.Size = New System.Drawing.Size(157, 285)
        Me.tvClass.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.lblSample)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(168, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 44)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "60803"
        Me.GroupBox1.Text = "示例"
        '
        'lblSample
        '
        Me.lblSample.AutoSize = True
        Me.lblSample.Location = New System.Drawing.Point(7, 20)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(36, 20)
        Me.lblSample.TabIndex = 0
        Me.lblSample.Text = "1.00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "60802"
        Me.Label1.Text = "分类："
        '
        'pnlNum
        '
        Me.pnlNum.Controls.Add(Me.chkThousand)
        Me.pnlNum.Controls.Add(Me.nudDigits)
        Me.pnlNum.Controls.Add(Me.Label41)
        Me.pnlNum.Controls.Add(Me.tvNegative)
        Me.pnlNum.Controls.Add(Me.Label2)
        Me.pnlNum.Location = New System.Drawing.Point(168, 68)
        Me.pnlNum.Name = "pnlNum"
        Me.pnlNum.Size = New System.Drawing.Size(282, 245)
        Me.pnlNum.TabIndex = 4
        '
        'chkThousand
        '
        Me.chkThousand.AutoSize = True
        Me.chkThousand.Location = New System.Drawing.Point(8, 46)
        Me.chkThousand.Name = "chkThousand"
        Me.chkThousand.Size = New System.Drawing.Size(131, 17)
        Me.chkThousand.TabIndex = 5
        Me.chkThousand.Tag = "60814"
        Me.chkThousand.Text = "使用千分位分隔符(,)"
        Me.chkThousand.UseSelectable = True
        '
        'nudDigits
        '
        Me.nudDigits.Location = New System.Drawing.Point(79, 11)
        Me.nudDigits.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudDigits.Name = "nudDigits"
        Me.nudDigits.Size = New System.Drawing.Size(48, 23)
        Me.nudDigits.TabIndex = 4
        Me.nudDigits.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(8, 13)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(79, 20)
        Me.Label41.TabIndex = 3
        Me.Label41.Tag = "60813"
        Me.Label41.Text = "小数位数："
        '
        'tvNegative
        '
        Me.tvNegative.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvNegative.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvNegative.FullRowSelect = True
        Me.tvNegative.HideSelection = False
        Me.tvNegative.HotTracking = True
        Me.tvNegative.ItemHeight = 23
        Me.tvNegative.LeafOnly = False
        Me.tvNegative.Location = New System.Drawing.Point(8, 89)
        Me.tvNegative.MultiSelect = False
        Me.tvNegative.Name = "tvNegative"
        Me.tvNegative.ShowLines = False
        Me.tvNegative.Size = New System.Drawing.Size(271, 156)
        Me.tvNegative.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "60815"
        Me.Label2.Text = "负数："
        '
        'pnlDate
        '
        Me.pnlDate.Controls.Add(Me.tvTimeType)
        Me.pnlDate.Controls.Add(Me.tvDateTimeType)
        Me.pnlDate.Controls.Add(Me.Label4)
        Me.pnlDate.Location = New System.Drawing.Point(168, 68)
        Me.pnlDate.Name = "pnlDate"
        Me.pnlDate.Size = New System.Drawing.Size(282, 245)
        Me.pnlDate.TabIndex = 6
        '
        'tvTimeType
        '
        Me.tvTimeType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvTimeType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvTimeType.FullRowSelect = True
        Me.tvTimeType.HideSelection = False
        Me.tvTimeType.HotTracking = True
        Me.tvTimeType.ItemHeight = 23
        Me.tvTimeType.LeafOnly = False
        Me.tvTimeType.Location = New System.Drawing.Point(3, 35)
        Me.tvTimeType.MultiSelect = False
        Me.tvTimeType.Name = "tvTimeType"
        Me.tvTimeType.ShowLines = False
        Me.tvTimeType.Size = New System.Drawing.Size(276, 210)
        Me.tvTimeType.TabIndex = 3
        '
        'tvDateTimeType
        '
        Me.tvDateTimeType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvDateTimeType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvDateTimeType.FullRowSelect = True
        Me.tvDateTimeType.HideSelection = False
        Me.tvDateTimeType.HotTracking = True
        Me.tvDateTimeType.ItemHeight = 23
        Me.tvDateTimeType.LeafOnly = False
        Me.tvDateTimeType.Location = New System.Drawing.Point(3, 35)
        Me.tvDateTimeType.MultiSelect = False
        Me.tvDateTimeType.Name = "tvDateTimeType"
        Me.tvDateTimeType.ShowLines = False
        Me.tvDateTimeType.Size = New System.Drawing.Size(276, 207)
        Me.tvDateTimeType.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = "60804"
        Me.Label4.Text = "类型："
        '
        'tbgAlign
        '
        Me.tbgAlign.BackColor = System.Drawing.SystemColors.Window
        Me.tbgAlign.Controls.Add(Me.GroupBox2)
        Me.tbgAlign.Location = New System.Drawing.Point(4, 26)
        Me.tbgAlign.Name = "tbgAlign"
        Me.tbgAlign.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgAlign.Size = New System.Drawing.Size(456, 319)
        Me.tbgAlign.TabIndex = 1
        Me.tbgAlign.Tag = "60805"
        Me.tbgAlign.Text = "对齐"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboAlign)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(435, 73)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "60806"
        Me.GroupBox2.Text = "文本对齐方式"
        '
        'cboAlign
        '
        Me.cboAlign.DisplayMember = "text"
        Me.cboAlign.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboAlign.ItemData = Nothing
        Me.cboAlign.ItemHeight = 22
        Me.cboAlign.Location = New System.Drawing.Point(95, 29)
        Me.cboAlign.Name = "cboAlign"
        Me.cboAlign.Size = New System.Drawing.Size(96, 28)
        Me.cboAlign.TabIndex = 3
        Me.cboAlign.UseSelectable = True
        Me.cboAlign.ValueMember = "item"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Tag = "60807"
        Me.Label5.Text = "水平对齐："
        '
        'tbgFont
        '
        Me.tbgFont.BackColor = System.Drawing.SystemColors.Window
        Me.tbgFont.Controls.Add(Me.cboTxtFont)
        Me.tbgFont.Controls.Add(Me.cboTxtColor)
        Me.tbgFont.Controls.Add(Me.lblTxtColor)
        Me.tbgFont.Controls.Add(Me.Label6)
        Me.tbgFont.Location = New System.Drawing.Point(4, 26)
        Me.tbgFont.Name = "tbgFont"
        Me.tbgFont.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgFont.Size = New System.Drawing.Size(456, 319)
        Me.tbgFont.TabIndex = 2
        Me.tbgFont.Tag = "60808"
        Me.tbgFont.Text = "字体"
        '
        'cboTxtFont
        '
        Me.cboTxtFont.DisplayMember = "text"
        Me.cboTxtFont.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTxtFont.ItemData = Nothing
        Me.cboTxtFont.ItemHeight = 22
        Me.cboTxtFont.Location = New System.Drawing.Point(64, 21)
        Me.cboTxtFont.Name = "cboTxtFont"
        Me.cboTxtFont.Size = New System.Drawing.Size(121, 28)
        Me.cboTxtFont.TabIndex = 6
        Me.cboTxtFont.UseSelectable = True
        Me.cboTxtFont.ValueMember = "item"
        '
        'cboTxtColor
        '
        Me.cboTxtColor.BackColor = System.Drawing.Color.Black
        Me.cboTxtColor.FormattingEnabled = True
        Me.cboTxtColor.Location = New System.Drawing.Point(64, 55)
        Me.cboTxtColor.Name = "cboTxtColor"
        Me.cboTxtColor.Size = New System.Drawing.Size(121, 25)
        Me.cboTxtColor.TabIndex = 5
        '
        'lblTxtColor
        '
        Me.lblTxtColor.AutoSize = True
        Me.lblTxtColor.Location = New System.Drawing.Point(7, 57)
        Me.lblTxtColor.Name = "lblTxtColor"
        Me.lblTxtColor.Size = New System.Drawing.Size(51, 20)
        Me.lblTxtColor.TabIndex = 4
        Me.lblTxtColor.Tag = "60810"
        Me.lblTxtColor.Text = "颜色："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Tag = "60809"
        Me.Label6.Text = "字形："
        '
        'tbgFill
        '
        Me.tbgFill.BackColor = System.Drawing.SystemColors.Window
        Me.tbgFill.Controls.Add(Me.cboBgColor)
        Me.tbgFill.Controls.Add(Me.lblBgColor)
        Me.tbgFill.Location = New System.Drawing.Point(4, 26)
        Me.tbgFill.Name = "tbgFill"
        Me.tbgFill.Padding = New System.Windows.Forms.Padding(3)
        Me.tbgFill.Size = New System.Drawing.Size(456, 319)
        Me.tbgFill.TabIndex = 3
        Me.tbgFill.Tag = "60811"
        Me.tbgFill.Text = "填充"
        '
        'cboBgColor
        '
        Me.cboBgColor.FormattingEnabled = True
        Me.cboBgColor.Location = New System.Drawing.Point(92, 21)
        Me.cboBgColor.Name = "cboBgColor"
        Me.cboBgColor.Size = New System.Drawing.Size(121, 25)
        Me.cboBgColor.TabIndex = 7
        '
        'lblBgColor
        '
        Me.lblBgColor.AutoSize = True
        Me.lblBgColor.Location = New System.Drawing.Point(7, 21)
        Me.lblBgColor.Name = "lblBgColor"
        Me.lblBgColor.Size = New System.Drawing.Size(79, 20)
        Me.lblBgColor.TabIndex = 6
        Me.lblBgColor.Tag = "60812"
        Me.lblBgColor.Text = "背景颜色："
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(400, 399)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "取消2"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(319, 399)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "确定1"
        Me.cmdOk.UseSelectable = True
        '
        'frmDgn_FldDataFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(485, 436)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmDgn_FldDataFormat"
        Me.Resizable = False
        Me.Tag = "60800"
        Me.Text = "数据格式"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgNumeral.ResumeLayout(False)
        Me.tpgNumeral.PerformLayout()
        Me.pnlCustom.ResumeLayout(False)
        Me.pnlCustom.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlNum.ResumeLayout(False)
        Me.pnlNum.PerformLayout()
        CType(Me.nudDigits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDate.ResumeLayout(False)
        Me.pnlDate.PerformLayout()
        Me.tbgAlign.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tbgFont.ResumeLayout(False)
        Me.tbgFont.PerformLayout()
        Me.tbgFill.ResumeLayout(False)
        Me.tbgFill.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgNumeral As System.Windows.Forms.TabPage
    Friend WithEvents tbgAlign As System.Windows.Forms.TabPage
    Friend WithEvents tbgFont As System.Windows.Forms.TabPage
    Friend WithEvents tbgFill As System.Windows.Forms.TabPage
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents tvClass As Ocx11.MyTree
    Private WithEvents tvNegative As Ocx11.MyTree
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Friend WithEvents lblSample As MetroFramework.Controls.MetroLabel
    Friend WithEvents pnlNum As System.Windows.Forms.Panel
    Friend WithEvents Label41 As MetroFramework.Controls.MetroLabel
    Friend WithEvents nudDigits As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkThousand As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents pnlDate As System.Windows.Forms.Panel
    Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents tvDateTimeType As Ocx11.MyTree
    Friend WithEvents GroupBox2 As Ocx11.MyGroupBox
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboTxtColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblTxtColor As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboBgColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblBgColor As MetroFramework.Controls.MetroLabel
    Private WithEvents cboAlign As Ocx11.MyNoEditCbo
    Private WithEvents cboTxtFont As Ocx11.MyNoEditCbo
    Private WithEvents tvTimeType As Ocx11.MyTree
    Friend WithEvents cdgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents lstCustom As System.Windows.Forms.ListBox
    Friend WithEvents txtCustom As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label7 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
