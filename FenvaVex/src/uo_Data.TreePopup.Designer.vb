Namespace FenvaVex
Partial Class uo_Data
    Inherits Uo_BaseControl

    Private WithEvents popTree As System.Windows.Forms.ContextMenuStrip
    Private WithEvents tPopNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepExport As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopExport As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopExportExl As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopExportTxts As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopExportTxt As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopExportRep As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopPrintRep As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepRefresh As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopRefresh As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents imgTreeList As System.Windows.Forms.ImageList
    Private WithEvents tv As Ocx11.MyNewTree
    Private WithEvents UoData As FenvaVex.Uo_MainDetailData
    Private WithEvents UoMap As FenvaVex.Uo_Map
    Private WithEvents lvRecOpen As System.Windows.Forms.ListView
    Private WithEvents tbDo As System.Windows.Forms.ToolStripButton
    Private WithEvents tbRelease As System.Windows.Forms.ToolStripButton
    Private WithEvents tbRepear As System.Windows.Forms.ToolStripButton
    Private WithEvents tbRollback As System.Windows.Forms.ToolStripButton
    Private WithEvents tbSepRollback As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mPopDo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopRelease As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopRepear As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopRollback As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopSepRollback As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mDo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mRelease As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mRepear As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mSepRollback As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mRollback As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopInitLinkPic As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tPopSepSearch As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tPopSearch As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbSepFilter As System.Windows.Forms.ToolStripSeparator
    Private WithEvents txtFilter As System.Windows.Forms.ToolStripTextBox
    Private WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tPopImportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbImportData As System.Windows.Forms.ToolStripButton
    Friend WithEvents mPopPrintLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCaseInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSelectHiddenField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportExlAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportExlCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportTxtsAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportTxtsCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportTxtAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopExportTxtCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportExlAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportExlCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportTxtsAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportTxtsCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportTxtAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExportTxtCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents popGridHeader As System.Windows.Forms.ContextMenuStrip
End Class
End Namespace
