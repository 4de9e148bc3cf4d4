Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_SelectRoleClass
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
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.tv = New Ocx11.MyNewTree()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(335, 538)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(254, 538)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(14, 538)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Tag = "R58701"
        Me.btnAdd.Text = "增加"
        Me.btnAdd.UseSelectable = True
        '
        'tv
        '
        Me.tv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tv.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.tv.CheckBoxes = True
        Me.tv.CreateNewTree = False
        Me.tv.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.HasBorder = True
        Me.tv.ImgTreeList = Nothing
        Me.tv.Location = New System.Drawing.Point(14, 44)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.Size = New System.Drawing.Size(396, 488)
        Me.tv.TabIndex = 3
        '
        'frmAdm_SelectRoleClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 587)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.tv)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Name = "frmAdm_SelectRoleClass"
        Me.Padding = New System.Windows.Forms.Padding(1, 30, 1, 20)
        Me.Tag = "R58709"
        Me.Text = "选择角色分类"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents tv As Ocx11.MyNewTree
End Class
End Namespace
