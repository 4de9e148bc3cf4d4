Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_SelectClientUser
    Inherits BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private WithEvents lblCap As MetroFramework.Controls.MetroLabel
    Private WithEvents Picture1 As System.Windows.Forms.Panel
    Private WithEvents tv As Ocx11.MyTree
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.lblCap = New MetroFramework.Controls.MetroLabel()
        Me.tv = New Ocx11.MyTree()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.Controls.Add(Me.lblCap)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(0, 30)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(324, 53)
        Me.Picture1.TabIndex = 3
        Me.Picture1.TabStop = True
        '
        'lblCap
        '
        Me.lblCap.BackColor = System.Drawing.Color.Transparent
        Me.lblCap.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCap.Location = New System.Drawing.Point(8, 8)
        Me.lblCap.Name = "lblCap"
        Me.lblCap.Size = New System.Drawing.Size(307, 37)
        Me.lblCap.TabIndex = 4
        Me.lblCap.Tag = "26501"
        Me.lblCap.Text = "共有 [2] 个用户指定您为代理人，请选择要代理谁登录。 26501"
        Me.lblCap.WrapToLine = True
        '
        'tv
        '
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(8, 89)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(307, 191)
        Me.tv.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(87, 286)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消 26503"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(8, 286)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定 26502"
        Me.cmdOk.UseSelectable = True
        '
        'frmPub_SelectClientUser
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(324, 325)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmPub_SelectClientUser"
        Me.Padding = New System.Windows.Forms.Padding(0, 30, 0, 20)
        Me.Resizable = False
        Me.Tag = "26500"
        Me.Text = "选择委托人 26500"
        Me.Picture1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
