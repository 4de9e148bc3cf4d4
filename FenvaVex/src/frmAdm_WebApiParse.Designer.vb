Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_WebApiParse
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
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.rtx = New System.Windows.Forms.RichTextBox()
        Me.btnParse = New MetroFramework.Controls.MetroButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(23, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(556, 50)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "85681"
        Me.Label1.Text = "查看接口文档，如果其中存在json格式的请求参数示例，将其拷贝粘贴到下面区域，然后点击【识别】按钮，可自动识别body参数"
        Me.Label1.WrapToLine = True
        '
        'rtx
        '
        Me.rtx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtx.Location = New System.Drawing.Point(23, 141)
        Me.rtx.Name = "rtx"
        Me.rtx.Size = New System.Drawing.Size(556, 366)
        Me.rtx.TabIndex = 32
        Me.rtx.Text = ""
        '
        'btnParse
        '
        Me.btnParse.BackColor = System.Drawing.SystemColors.Control
        Me.btnParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnParse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnParse.Location = New System.Drawing.Point(23, 100)
        Me.btnParse.Name = "btnParse"
        Me.btnParse.Size = New System.Drawing.Size(75, 25)
        Me.btnParse.TabIndex = 33
        Me.btnParse.Tag = "85665"
        Me.btnParse.Text = "识别"
        Me.btnParse.UseSelectable = True
        '
        'frmAdm_WebApiParse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(603, 530)
        Me.Controls.Add(Me.btnParse)
        Me.Controls.Add(Me.rtx)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = True
        Me.Name = "frmAdm_WebApiParse"
        Me.Resizable = False
        Me.Tag = "85682"
        Me.Text = "根据接口文档自动识别参数"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents rtx As System.Windows.Forms.RichTextBox
    Private WithEvents btnParse As MetroFramework.Controls.MetroButton
End Class
End Namespace
