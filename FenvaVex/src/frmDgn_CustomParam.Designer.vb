Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_CustomParam
    Inherits FenvaVex.BaseDialogForm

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
        Me.txtExp = New System.Windows.Forms.TextBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkSample2 = New MetroFramework.Controls.MetroLink()
        Me.lnkSample1 = New MetroFramework.Controls.MetroLink()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tvType = New Ocx11.MyTree()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtExp
        '
        Me.txtExp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExp.Location = New System.Drawing.Point(0, 101)
        Me.txtExp.Multiline = True
        Me.txtExp.Name = "txtExp"
        Me.txtExp.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtExp.Size = New System.Drawing.Size(602, 190)
        Me.txtExp.TabIndex = 28
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(443, 297)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 30
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(524, 297)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 31
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lnkSample2)
        Me.Panel1.Controls.Add(Me.lnkSample1)
        Me.Panel1.Controls.Add(Me.txtExp)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOk)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(602, 325)
        Me.Panel1.TabIndex = 33
        '
        'lnkSample2
        '
        Me.lnkSample2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSample2.BackColor = System.Drawing.Color.Transparent
        Me.lnkSample2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSample2.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lnkSample2.ForeColor = System.Drawing.Color.Navy
        Me.lnkSample2.Location = New System.Drawing.Point(3, 55)
        Me.lnkSample2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lnkSample2.Name = "lnkSample2"
        Me.lnkSample2.Size = New System.Drawing.Size(596, 44)
        Me.lnkSample2.TabIndex = 53
        Me.lnkSample2.Text = "示例2："
        Me.lnkSample2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSample2.UseCustomBackColor = True
        Me.lnkSample2.UseSelectable = True
        Me.lnkSample2.UseStyleColors = True
        '
        'lnkSample1
        '
        Me.lnkSample1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSample1.BackColor = System.Drawing.Color.Transparent
        Me.lnkSample1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSample1.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lnkSample1.ForeColor = System.Drawing.Color.Navy
        Me.lnkSample1.Location = New System.Drawing.Point(3, 3)
        Me.lnkSample1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lnkSample1.Name = "lnkSample1"
        Me.lnkSample1.Size = New System.Drawing.Size(596, 50)
        Me.lnkSample1.TabIndex = 52
        Me.lnkSample1.Text = "示例1："
        Me.lnkSample1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSample1.UseCustomBackColor = True
        Me.lnkSample1.UseSelectable = True
        Me.lnkSample1.UseStyleColors = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 35)
        Me.SplitContainer1.MinimumSize = New System.Drawing.Size(602, 534)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvType)
        Me.SplitContainer1.Panel1MinSize = 106
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2MinSize = 220
        Me.SplitContainer1.Size = New System.Drawing.Size(602, 534)
        Me.SplitContainer1.SplitterDistance = 205
        Me.SplitContainer1.TabIndex = 34
        '
        'tvType
        '
        Me.tvType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvType.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvType.FullRowSelect = True
        Me.tvType.HideSelection = False
        Me.tvType.HotTracking = True
        Me.tvType.ItemHeight = 23
        Me.tvType.LeafOnly = False
        Me.tvType.Location = New System.Drawing.Point(0, 0)
        Me.tvType.MultiSelect = False
        Me.tvType.Name = "tvType"
        Me.tvType.ShowLines = False
        Me.tvType.Size = New System.Drawing.Size(602, 205)
        Me.tvType.TabIndex = 1
        '
        'frmDgn_CustomParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 572)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(618, 572)
        Me.Name = "frmDgn_CustomParam"
        Me.Padding = New System.Windows.Forms.Padding(10, 35, 10, 20)
        Me.Tag = "45563"
        Me.Text = "参数"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents txtExp As System.Windows.Forms.TextBox
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents tvType As Ocx11.MyTree
    Private WithEvents lnkSample1 As MetroFramework.Controls.MetroLink
    Private WithEvents lnkSample2 As MetroFramework.Controls.MetroLink
End Class
End Namespace
