Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_BackupApp
    Inherits FenvaVex.BaseDialogForm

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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.CmdCancel = New MetroFramework.Controls.MetroButton()
        Me.CmdOK = New MetroFramework.Controls.MetroButton()
        Me.CmdFilePath = New MetroFramework.Controls.MetroButton()
        Me.ChkBackupDB = New MetroFramework.Controls.MetroCheckBox()
        Me.TxtFilePath = New MetroFramework.Controls.MetroTextBox()
        Me.TxtDBPath = New MetroFramework.Controls.MetroTextBox()
        Me.ChkBackUpFile = New MetroFramework.Controls.MetroCheckBox()
        Me.CmdDBPath = New MetroFramework.Controls.MetroButton()
        Me.LabDbOnServer = New MetroFramework.Controls.MetroLabel()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdFilePath)
        Me.GroupBox1.Controls.Add(Me.ChkBackupDB)
        Me.GroupBox1.Controls.Add(Me.TxtFilePath)
        Me.GroupBox1.Controls.Add(Me.TxtDBPath)
        Me.GroupBox1.Controls.Add(Me.ChkBackUpFile)
        Me.GroupBox1.Controls.Add(Me.CmdDBPath)
        Me.GroupBox1.Controls.Add(Me.LabDbOnServer)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(535, 220)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "44241"
        Me.GroupBox1.Text = "选择备份目录"
        '
        'CmdCancel
        '
        Me.CmdCancel.Location = New System.Drawing.Point(466, 272)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(77, 25)
        Me.CmdCancel.TabIndex = 4
        Me.CmdCancel.Tag = "2"
        Me.CmdCancel.Text = "取消"
        Me.CmdCancel.UseSelectable = True
        '
        'CmdOK
        '
        Me.CmdOK.Location = New System.Drawing.Point(383, 272)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(77, 25)
        Me.CmdOK.TabIndex = 3
        Me.CmdOK.Tag = "1"
        Me.CmdOK.Text = "确定"
        Me.CmdOK.UseSelectable = True
        '
        'CmdFilePath
        '
        Me.CmdFilePath.Location = New System.Drawing.Point(458, 163)
        Me.CmdFilePath.Name = "CmdFilePath"
        Me.CmdFilePath.Size = New System.Drawing.Size(68, 23)
        Me.CmdFilePath.TabIndex = 6
        Me.CmdFilePath.Tag = "44223"
        Me.CmdFilePath.Text = "浏览..."
        Me.CmdFilePath.UseSelectable = True
        '
        'ChkBackupDB
        '
        Me.ChkBackupDB.AutoSize = True
        Me.ChkBackupDB.Location = New System.Drawing.Point(6, 29)
        Me.ChkBackupDB.Name = "ChkBackupDB"
        Me.ChkBackupDB.Size = New System.Drawing.Size(144, 17)
        Me.ChkBackupDB.TabIndex = 0
        Me.ChkBackupDB.Tag = "44228"
        Me.ChkBackupDB.Text = "备份数据库到以下目录"
        Me.ChkBackupDB.UseSelectable = True
        '
        'TxtFilePath
        '
        '
        '
        '
        Me.TxtFilePath.CustomButton.Image = Nothing
        Me.TxtFilePath.CustomButton.Location = New System.Drawing.Point(427, 1)
        Me.TxtFilePath.CustomButton.Name = ""
        Me.TxtFilePath.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me.TxtFilePath.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TxtFilePath.CustomButton.TabIndex = 1
        Me.TxtFilePath.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TxtFilePath.CustomButton.UseSelectable = True
        Me.TxtFilePath.CustomButton.Visible = False
        Me.TxtFilePath.Lines = New String(-1) {}
        Me.TxtFilePath.Location = New System.Drawing.Point(6, 163)
        Me.TxtFilePath.MaxLength = 32767
        Me.TxtFilePath.Name = "TxtFilePath"
        Me.TxtFilePath.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TxtFilePath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TxtFilePath.SelectedText = ""
        Me.TxtFilePath.SelectionLength = 0
        Me.TxtFilePath.SelectionStart = 0
        Me.TxtFilePath.ShortcutsEnabled = True
        Me.TxtFilePath.Size = New System.Drawing.Size(449, 23)
        Me.TxtFilePath.TabIndex = 5
        Me.TxtFilePath.UseSelectable = True
        Me.TxtFilePath.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TxtFilePath.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'TxtDBPath
        '
        '
        '
        '
        Me.TxtDBPath.CustomButton.Image = Nothing
        Me.TxtDBPath.CustomButton.Location = New System.Drawing.Point(427, 1)
        Me.TxtDBPath.CustomButton.Name = ""
        Me.TxtDBPath.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me.TxtDBPath.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TxtDBPath.CustomButton.TabIndex = 1
        Me.TxtDBPath.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TxtDBPath.CustomButton.UseSelectable = True
        Me.TxtDBPath.CustomButton.Visible = False
        Me.TxtDBPath.Lines = New String(-1) {}
        Me.TxtDBPath.Location = New System.Drawing.Point(6, 51)
        Me.TxtDBPath.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtDBPath.MaxLength = 32767
        Me.TxtDBPath.Name = "TxtDBPath"
        Me.TxtDBPath.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TxtDBPath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TxtDBPath.SelectedText = ""
        Me.TxtDBPath.SelectionLength = 0
        Me.TxtDBPath.SelectionStart = 0
        Me.TxtDBPath.ShortcutsEnabled = True
        Me.TxtDBPath.Size = New System.Drawing.Size(449, 23)
        Me.TxtDBPath.TabIndex = 1
        Me.TxtDBPath.UseSelectable = True
        Me.TxtDBPath.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TxtDBPath.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'ChkBackUpFile
        '
        Me.ChkBackUpFile.AutoSize = True
        Me.ChkBackUpFile.Location = New System.Drawing.Point(6, 141)
        Me.ChkBackUpFile.Name = "ChkBackUpFile"
        Me.ChkBackUpFile.Size = New System.Drawing.Size(255, 17)
        Me.ChkBackUpFile.TabIndex = 4
        Me.ChkBackUpFile.Tag = "44231"
        Me.ChkBackUpFile.Text = "备份存储图片和附件的系统网盘到以下目录:"
        Me.ChkBackUpFile.UseSelectable = True
        '
        'CmdDBPath
        '
        Me.CmdDBPath.Location = New System.Drawing.Point(458, 51)
        Me.CmdDBPath.Name = "CmdDBPath"
        Me.CmdDBPath.Size = New System.Drawing.Size(68, 23)
        Me.CmdDBPath.TabIndex = 2
        Me.CmdDBPath.Tag = "44223"
        Me.CmdDBPath.Text = "浏览..."
        Me.CmdDBPath.UseSelectable = True
        '
        'LabDbOnServer
        '
        Me.LabDbOnServer.FontSize = MetroFramework.MetroLabelSize.Small
        Me.LabDbOnServer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.LabDbOnServer.Location = New System.Drawing.Point(6, 77)
        Me.LabDbOnServer.Name = "LabDbOnServer"
        Me.LabDbOnServer.Size = New System.Drawing.Size(451, 61)
        Me.LabDbOnServer.TabIndex = 3
        Me.LabDbOnServer.Tag = "44227"
        Me.LabDbOnServer.Text = Global.Microsoft.VisualBasic.ChrW(9) & "注意: 因为数据库没有安装在这台机器上，所以不能选择，请手工输入数据库所在机器上的有效目录。"
        Me.LabDbOnServer.UseCustomForeColor = True
        Me.LabDbOnServer.WrapToLine = True
        '
        'frmAdm_BackupApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 314)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmAdm_BackupApp"
        Me.Padding = New System.Windows.Forms.Padding(5, 30, 5, 10)
        Me.Resizable = False
        Me.Tag = "44240"
        Me.Text = "备份应用系统"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TxtDBPath As MetroFramework.Controls.MetroTextBox
    Friend WithEvents ChkBackupDB As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents CmdFilePath As MetroFramework.Controls.MetroButton
    Friend WithEvents TxtFilePath As MetroFramework.Controls.MetroTextBox
    Friend WithEvents ChkBackUpFile As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents LabDbOnServer As MetroFramework.Controls.MetroLabel
    Friend WithEvents CmdDBPath As MetroFramework.Controls.MetroButton
    Friend WithEvents CmdOK As MetroFramework.Controls.MetroButton
    Friend WithEvents CmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
End Class
End Namespace
