Namespace FenvaVex
Partial Class Uo_Design
    Inherits Uo_BaseControl

    Private WithEvents imgTreeList As System.Windows.Forms.ImageList
    Private WithEvents popTree As System.Windows.Forms.ContextMenuStrip
    '-------------- 分类 popup menu ----------
    Private WithEvents tPopNewClass As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSort As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepImport As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopImport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopExport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepNew As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepProp As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopProp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepDel As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopDel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepUnreg As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopUnreg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepBackup As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopBackup As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepRestore As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopRestore As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents popGrid As System.Windows.Forms.ContextMenuStrip
    '----------------- 记录 popup menu -----------
    Private WithEvents mPopNew_T As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopTmp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepQry As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopQry As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopMsg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopProp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopDel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepExec As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopExec As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopAuth As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepInit As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopInit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepImport As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopImport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopExport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepDelData As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopDelData As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepRefers As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopRefers As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mPopSepReg As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopReg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopUnreg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepIndex As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopIndex As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopTableBak As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepTable As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopTable As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopRule As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopWorkFlow As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepClose As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopClose As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents tv As Ocx11.MyNewTree

    Private WithEvents lvRecOpen As System.Windows.Forms.ListView
    Private WithEvents spt_Design As System.Windows.Forms.SplitContainer
    Private WithEvents tbGrd As System.Windows.Forms.ToolStrip
    Private WithEvents tbOpt As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents mSaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mDel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mProp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mAuth As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepExc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mExc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepInit As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mInit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepDelData As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mDelData As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepReg As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mReg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mUnReg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepTable As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
