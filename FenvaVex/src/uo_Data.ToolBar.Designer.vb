Namespace FenvaVex
Partial Class uo_Data
    Inherits Uo_BaseControl

    Private WithEvents tbOpt As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents mFind As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepOpen As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepNew As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mUpd As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mDel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepExpired As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mExpired As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepReSave As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mReSave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepRedo As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mRedo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mUndo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepDelProc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mDelProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepProc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepLock As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mLock As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mUnlock As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepNotice As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mNotice As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mClose As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepExport As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mExport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mExportExl As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mExportTxts As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mExportTxt As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mExportRep As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPrintRep As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepRefresh As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mRefresh As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbNavi As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tbSepFind As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbFind As System.Windows.Forms.ToolStripButton

    Private WithEvents tbSepOpen As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbOpen As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepNew As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbNew As System.Windows.Forms.ToolStripButton
    Private WithEvents tbUpd As System.Windows.Forms.ToolStripButton
    Private WithEvents tbDel As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepExpired As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbExpired As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepRedo As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbRedo As System.Windows.Forms.ToolStripButton
    Private WithEvents tbUndo As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepProc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbProc As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepRefresh As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbRefresh As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepTmpview As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tbTmpView As System.Windows.Forms.ToolStripSplitButton
    Private WithEvents tbImg As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sptV As System.Windows.Forms.SplitContainer

    Private WithEvents popGrid As System.Windows.Forms.ContextMenuStrip

    Private WithEvents mPopOpen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepUpd As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopUpd As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopDel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepExpired As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopExpired As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepResave As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopResave As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepRedo As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopRedo As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mPopUndo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepDelProc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopDelProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepProc As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepExportR As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopExportRepG As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopPrintRepG As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
