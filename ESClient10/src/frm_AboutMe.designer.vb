<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AboutMe
    Inherits ESClient10.BaseDialogForm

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_AboutMe))
        Me.btnSysInfo = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUrl = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.picDesc = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSysInfo
        '
        Me.btnSysInfo.Location = New System.Drawing.Point(342, 275)
        Me.btnSysInfo.Name = "btnSysInfo"
        Me.btnSysInfo.Size = New System.Drawing.Size(75, 25)
        Me.btnSysInfo.TabIndex = 17
        Me.btnSysInfo.Tag = "R3109"
        Me.btnSysInfo.Text = "技术支持"
        Me.btnSysInfo.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(342, 244)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定(R1)"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.BackColor = System.Drawing.Color.Transparent
        Me.lblDisclaimer.Location = New System.Drawing.Point(21, 244)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.Size = New System.Drawing.Size(294, 53)
        Me.lblDisclaimer.TabIndex = 15
        Me.lblDisclaimer.Tag = "R3108"
        Me.lblDisclaimer.Text = "敬请注意：本软件受著作权法和国际公约保护，若未经合法授权擅自复制本软件的部分或全部，将承担严厉的法律责任。"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(89, 205)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Tag = "R3100"
        Me.Label2.Text = "本软件由北京勤哲软件技术有限责任公司独立制造"
        '
        'lblUrl
        '
        Me.lblUrl.BackColor = System.Drawing.Color.Transparent
        Me.lblUrl.Location = New System.Drawing.Point(89, 182)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(308, 17)
        Me.lblUrl.TabIndex = 12
        Me.lblUrl.TabStop = True
        Me.lblUrl.Text = "http://www.dormero.com"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Location = New System.Drawing.Point(89, 66)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(308, 17)
        Me.lblVersion.TabIndex = 10
        Me.lblVersion.Text = "版本:1.0.1"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(89, 43)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(308, 17)
        Me.lblTitle.TabIndex = 9
        Me.lblTitle.Tag = "R3117"
        Me.lblTitle.Text = "勤哲Excel服务器软件 V2013"
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(9, 44)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(53, 50)
        Me.picLogo.TabIndex = 18
        Me.picLogo.TabStop = False
        '
        'picDesc
        '
        Me.picDesc.BackColor = System.Drawing.Color.Transparent
        Me.picDesc.Location = New System.Drawing.Point(91, 86)
        Me.picDesc.Name = "picDesc"
        Me.picDesc.Size = New System.Drawing.Size(326, 90)
        Me.picDesc.TabIndex = 19
        Me.picDesc.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(9, 223)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(420, 10)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'frm_AboutMe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 325)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.picDesc)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.btnSysInfo)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblDisclaimer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_AboutMe"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R3101"
        Me.Text = "关于"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDesc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSysInfo As System.Windows.Forms.Button
    Private WithEvents btnOk As System.Windows.Forms.Button
    Private WithEvents lblDisclaimer As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents lblUrl As System.Windows.Forms.LinkLabel
    Private WithEvents lblVersion As System.Windows.Forms.Label
    Private WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picDesc As System.Windows.Forms.PictureBox
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
