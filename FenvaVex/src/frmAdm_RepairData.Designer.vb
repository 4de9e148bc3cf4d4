Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_RepairData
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdm_RepairData))
        Me.btnDel = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.uoDetailTables = New FenvaVex.Uo_DetailTables()
        Me.tv = New Ocx11.MyNewTree()
        Me.imgTv = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnRepair = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.Location = New System.Drawing.Point(782, 547)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 25)
        Me.btnDel.TabIndex = 2
        Me.btnDel.Tag = "67"
        Me.btnDel.Text = "删除"
        Me.btnDel.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(863, 547)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'uoDetailTables
        '
        Me.uoDetailTables.BackColor = System.Drawing.SystemColors.Window
        Me.uoDetailTables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uoDetailTables.Location = New System.Drawing.Point(0, 0)
        Me.uoDetailTables.Margin = New System.Windows.Forms.Padding(0)
        Me.uoDetailTables.Name = "uoDetailTables"
        Me.uoDetailTables.Size = New System.Drawing.Size(729, 450)
        Me.uoDetailTables.TabCount = 0
        Me.uoDetailTables.TabIndex = 3
        '
        'tv
        '
        Me.tv.CreateNewTree = False
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.ImgTreeList = Me.imgTv
        Me.tv.Location = New System.Drawing.Point(0, 0)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.Size = New System.Drawing.Size(199, 450)
        Me.tv.TabIndex = 4
        '
        'imgTv
        '
        Me.imgTv.ImageStream = CType(resources.GetObject("imgTv.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTv.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTv.Images.SetKeyName(0, "folder")
        Me.imgTv.Images.SetKeyName(1, "tmp")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 33)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tv)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.uoDetailTables)
        Me.SplitContainer1.Size = New System.Drawing.Size(932, 450)
        Me.SplitContainer1.SplitterDistance = 199
        Me.SplitContainer1.TabIndex = 5
        '
        'btnRepair
        '
        Me.btnRepair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRepair.Location = New System.Drawing.Point(701, 547)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Size = New System.Drawing.Size(75, 25)
        Me.btnRepair.TabIndex = 2
        Me.btnRepair.Tag = "58551"
        Me.btnRepair.Text = "修复"
        Me.btnRepair.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(4, 486)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(671, 38)
        Me.Label1.TabIndex = 49
        Me.Label1.Tag = "61272"
        Me.Label1.Text = "功能说明：某些数据表的数据在自定义视图或数据库中可以查询出来，但在我的工作台中查询不到对应的表单，可以对这些数据进行" &
    "如下操作，操作前建议先进行数据库备份："
        Me.Label1.WrapToLine = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MetroLabel1.Location = New System.Drawing.Point(21, 526)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(597, 20)
        Me.MetroLabel1.TabIndex = 49
        Me.MetroLabel1.Tag = "61273"
        Me.MetroLabel1.Text = "修复：为左侧树形中的所有模板的异常数据补充系统数据，使其可以在我的工作台中查询出来。"
        '
        'MetroLabel2
        '
        Me.MetroLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MetroLabel2.Location = New System.Drawing.Point(21, 548)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(135, 20)
        Me.MetroLabel2.TabIndex = 49
        Me.MetroLabel2.Tag = "61274"
        Me.MetroLabel2.Text = "删除：舍弃这些数据"
        '
        'frmAdm_RepairData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(945, 581)
        Me.Controls.Add(Me.MetroLabel2)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRepair)
        Me.Controls.Add(Me.btnDel)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmAdm_RepairData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "61220"
        Me.Text = "修复数据"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents uoDetailTables As Uo_DetailTables
    Private WithEvents tv As Ocx11.MyNewTree
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnRepair As MetroFramework.Controls.MetroButton
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents imgTv As System.Windows.Forms.ImageList

End Class
End Namespace
