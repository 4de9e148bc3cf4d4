Namespace FenvaVex
Partial Class frmDgn_Tables
    Inherits BaseDialogForm

	Private WithEvents grdFld As Ocx11.MyGrid
	Private WithEvents _tabs_TabPage1 As System.Windows.Forms.TabPage
	Private WithEvents grdTable As Ocx11.MyGrid
	Private WithEvents Label21 As MetroFramework.Controls.MetroLabel
	Private WithEvents _tabs_TabPage2 As System.Windows.Forms.TabPage
	Private WithEvents Line2 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Image1_1 As System.Windows.Forms.PictureBox
	Private WithEvents _Label8_1 As MetroFramework.Controls.MetroLabel
	Private WithEvents _fraTab_3 As System.Windows.Forms.Panel
	Private WithEvents _tabs_TabPage3 As System.Windows.Forms.TabPage
	Private WithEvents _cboOrdNo_1 As Ocx11.MyNoEditCbo
	Private WithEvents _cboOrdType_1 As Ocx11.MyNoEditCbo
	Private WithEvents _cboOrdNo_2 As Ocx11.MyNoEditCbo
	Private WithEvents _cboOrdType_2 As Ocx11.MyNoEditCbo
	Private WithEvents _cboOrdNo_3 As Ocx11.MyNoEditCbo
	Private WithEvents _cboOrdType_3 As Ocx11.MyNoEditCbo
	Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Label7_0 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Label7_1 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Label7_2 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Image1_0 As System.Windows.Forms.PictureBox
	Private WithEvents _Label8_0 As MetroFramework.Controls.MetroLabel
	Private WithEvents _fraTab_4 As System.Windows.Forms.Panel
	Private WithEvents _tabs_TabPage4 As System.Windows.Forms.TabPage
	Private WithEvents tabs As System.Windows.Forms.TabControl
	Private WithEvents tv As Ocx11.MyNewTree
	Private WithEvents imlTreeIcons As System.Windows.Forms.ImageList
	Private WithEvents Image1 As System.Windows.Forms.PictureBox
	Private WithEvents cboGrpNo As Ocx11.MyNoEditCbo
	Private WithEvents cboGrpOrdType As Ocx11.MyNoEditCbo
	Private WithEvents cboOrdNo As Ocx11.MyNoEditCbo
	Private WithEvents cboOrdType As Ocx11.MyNoEditCbo
	Private WithEvents fraTab As System.Windows.Forms.Panel
	Private WithEvents mnuTreePop As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_0 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_1 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_2 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_3 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_4 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_5 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_6 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_7 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_8 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents _mnuTreePop_9 As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents mnuTreeAction As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
End Namespace
