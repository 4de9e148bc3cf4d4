Namespace FenvaVex
Partial Class uo_Data
    Inherits Uo_BaseControl

#Region "Windows 窗体设计器生成的代码 "

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uo_Data))
        Me.sptV = New System.Windows.Forms.SplitContainer()
        Me.tv = New Ocx11.MyNewTree()
        Me.popTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tPopNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopBatchImportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepExport = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportExl = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportExlAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportExlCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxtsAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxtsCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxtAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportTxtCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopExportRep = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopPrintRep = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepSearch = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopSepRefresh = New System.Windows.Forms.ToolStripSeparator()
        Me.tPopRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPopPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgTvDataBlue18 = New System.Windows.Forms.ImageList(Me.components)
        Me.UoData = New FenvaVex.Uo_MainDetailData()
        Me.pnlLv = New MetroFramework.Controls.MetroPanel()
        Me.lvRecOpen = New System.Windows.Forms.ListView()
        Me.imgTreeList = New System.Windows.Forms.ImageList(Me.components)
        Me.tbGrd = New Ocx11.MyToolStrip()
        Me.tbOpt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.mOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.mNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUpd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepReSave = New System.Windows.Forms.ToolStripSeparator()
        Me.mReSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepExpired = New System.Windows.Forms.ToolStripSeparator()
        Me.mExpired = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepRedo = New System.Windows.Forms.ToolStripSeparator()
        Me.mDo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRepear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepRollback = New System.Windows.Forms.ToolStripSeparator()
        Me.mRollback = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepDelProc = New System.Windows.Forms.ToolStripSeparator()
        Me.mStopProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDelProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepProc = New System.Windows.Forms.ToolStripSeparator()
        Me.mProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepLock = New System.Windows.Forms.ToolStripSeparator()
        Me.mLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepNotice = New System.Windows.Forms.ToolStripSeparator()
        Me.mNotice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepExport = New System.Windows.Forms.ToolStripSeparator()
        Me.mExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportExl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportExlAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportExlCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxtsAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxtsCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxtAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportTxtCurrentPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportRep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPrintRep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCaseInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepRefresh = New System.Windows.Forms.ToolStripSeparator()
        Me.mSelectHiddenField = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mWordSubTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSepOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbSepNew = New System.Windows.Forms.ToolStripSeparator()
        Me.tbNew = New System.Windows.Forms.ToolStripButton()
        Me.tbUpd = New System.Windows.Forms.ToolStripButton()
        Me.tbDel = New System.Windows.Forms.ToolStripButton()
        Me.tbImportData = New System.Windows.Forms.ToolStripButton()
        Me.tbSepExpired = New System.Windows.Forms.ToolStripSeparator()
        Me.tbExpired = New System.Windows.Forms.ToolStripButton()
        Me.tbSepRedo = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDo = New System.Windows.Forms.ToolStripButton()
        Me.tbBack = New System.Windows.Forms.ToolStripButton()
        Me.tbRedo = New System.Windows.Forms.ToolStripButton()
        Me.tbUndo = New System.Windows.Forms.ToolStripButton()
        Me.tbRelease = New System.Windows.Forms.ToolStripButton()
        Me.tbRepear = New System.Windows.Forms.ToolStripButton()
        Me.tbSepRollback = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRollback = New System.Windows.Forms.ToolStripButton()
        Me.tbSepProc = New System.Windows.Forms.ToolStripSeparator()
        Me.tbProc = New System.Windows.Forms.ToolStripButton()
        Me.tbSepFilter = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCreateWord = New System.Windows.Forms.ToolStripButton()
        Me.txtFilter = New System.Windows.Forms.ToolStripTextBox()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.btnFilterDown = New System.Windows.Forms.ToolStripButton()
        Me.UoMap = New FenvaVex.Uo_Map()
        Me.imgTvDataBlack18 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTvData = New System.Windows.Forms.ImageList(Me.components)
        Me.popGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepUpd = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopUpd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopCreateWord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepResave = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopResave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepExpired = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopExpired = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepRedo = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopRepear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepRollback = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopRollback = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepDelProc = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopStopProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopDelProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepProc = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopProc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepLock = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopUnlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepNotice = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopNotice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopNoticeClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepRela = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopSepExportR = New System.Windows.Forms.ToolStripSeparator()
        Me.mPopExportRepG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopPrintRepG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopInitLinkPic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopPrintLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.popGridHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPopLockCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPopUnLockCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbData = New Ocx11.MyToolStrip()
        Me.tbNavi = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbSepFind = New System.Windows.Forms.ToolStripSeparator()
        Me.tbFind = New System.Windows.Forms.ToolStripButton()
        Me.tbSepTmpview = New System.Windows.Forms.ToolStripSeparator()
        Me.tbTmpView = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbImg = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSepRefresh = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRefresh = New System.Windows.Forms.ToolStripButton()
        CType(Me.sptV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sptV.Panel1.SuspendLayout()
        Me.sptV.Panel2.SuspendLayout()
        Me.sptV.SuspendLayout()
        Me.popTree.SuspendLayout()
        Me.pnlLv.SuspendLayout()
        Me.tbGrd.SuspendLayout()
        Me.popGrid.SuspendLayout()
        Me.popGridHeader.SuspendLayout()
        Me.tbData.SuspendLayout()
        Me.SuspendLayout()
        '
        'sptV
        '
        Me.sptV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sptV.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sptV.Location = New System.Drawing.Point(0, 30)
        Me.sptV.Name = "sptV"
        '
        'sptV.Panel1
        '
        Me.sptV.Panel1.Controls.Add(Me.tv)
        Me.sptV.Panel1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        '
        'sptV.Panel2
        '
        Me.sptV.Panel2.Controls.Add(Me.UoData)
        Me.sptV.Panel2.Controls.Add(Me.pnlLv)
        Me.sptV.Panel2.Controls.Add(Me.tbGrd)
        Me.sptV.Panel2.Controls.Add(Me.UoMap)
        Me.sptV.Size = New System.Drawing.Size(770, 495)
        Me.sptV.SplitterDistance = 200
        Me.sptV.SplitterWidth = 3
        Me.sptV.TabIndex = 9
        '
        'tv
        '
        Me.tv.ContextMenuStrip = Me.popTree
        Me.tv.CreateNewTree = False
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.ImgTreeList = Me.imgTvDataBlue18
        Me.tv.Location = New System.Drawing.Point(0, 3)
        Me.tv.Margin = New System.Windows.Forms.Padding(0)
        Me.tv.Name = "tv"
        Me.tv.Scrollable = True
        Me.tv.SelectedNode = Nothing
        Me.tv.ShowSearch = True
        Me.tv.Size = New System.Drawing.Size(200, 492)
        Me.tv.TabIndex = 1
        '
        'popTree
        '
        Me.popTree.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopNew, Me.tPopImportData, Me.tPopBatchImportExcel, Me.tPopSepExport, Me.tPopExport, Me.tPopExportRep, Me.tPopPrintRep, Me.tPopSepSearch, Me.tPopSearch, Me.tPopSepRefresh, Me.tPopRefresh, Me.tPopPrint})
        Me.popTree.Name = "popTree"
        Me.popTree.Size = New System.Drawing.Size(178, 220)
        '
        'tPopNew
        '
        Me.tPopNew.AutoToolTip = True
        Me.tPopNew.Name = "tPopNew"
        Me.tPopNew.Size = New System.Drawing.Size(177, 22)
        Me.tPopNew.Tag = "27607"
        Me.tPopNew.Text = "新建"
        '
        'tPopImportData
        '
        Me.tPopImportData.Name = "tPopImportData"
        Me.tPopImportData.Size = New System.Drawing.Size(177, 22)
        Me.tPopImportData.Tag = "R50056"
        Me.tPopImportData.Text = "导入数据"
        '
        'tPopBatchImportExcel
        '
        Me.tPopBatchImportExcel.Name = "tPopBatchImportExcel"
        Me.tPopBatchImportExcel.Size = New System.Drawing.Size(177, 22)
        Me.tPopBatchImportExcel.Text = "批量导入Excel文件"
        '
        'tPopSepExport
        '
        Me.tPopSepExport.Name = "tPopSepExport"
        Me.tPopSepExport.Size = New System.Drawing.Size(174, 6)
        '
        'tPopExport
        '
        Me.tPopExport.AutoToolTip = True
        Me.tPopExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopExportExl, Me.tPopExportTxts, Me.tPopExportTxt})
        Me.tPopExport.Name = "tPopExport"
        Me.tPopExport.Size = New System.Drawing.Size(177, 22)
        Me.tPopExport.Tag = "27621"
        Me.tPopExport.Text = "导出数据清单"
        '
        'tPopExportExl
        '
        Me.tPopExportExl.AutoToolTip = True
        Me.tPopExportExl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopExportExlAll, Me.tPopExportExlCurrentPage})
        Me.tPopExportExl.Name = "tPopExportExl"
        Me.tPopExportExl.Size = New System.Drawing.Size(184, 22)
        Me.tPopExportExl.Tag = "27622"
        Me.tPopExportExl.Text = "导出成Excel文件"
        '
        'tPopExportExlAll
        '
        Me.tPopExportExlAll.Name = "tPopExportExlAll"
        Me.tPopExportExlAll.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportExlAll.Tag = "27704"
        Me.tPopExportExlAll.Text = "导出全部"
        '
        'tPopExportExlCurrentPage
        '
        Me.tPopExportExlCurrentPage.Name = "tPopExportExlCurrentPage"
        Me.tPopExportExlCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportExlCurrentPage.Tag = "27705"
        Me.tPopExportExlCurrentPage.Text = "导出当前页"
        '
        'tPopExportTxts
        '
        Me.tPopExportTxts.AutoToolTip = True
        Me.tPopExportTxts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopExportTxtsAll, Me.tPopExportTxtsCurrentPage})
        Me.tPopExportTxts.Name = "tPopExportTxts"
        Me.tPopExportTxts.Size = New System.Drawing.Size(184, 22)
        Me.tPopExportTxts.Tag = "27623"
        Me.tPopExportTxts.Text = "导出成多个文本文件"
        '
        'tPopExportTxtsAll
        '
        Me.tPopExportTxtsAll.Name = "tPopExportTxtsAll"
        Me.tPopExportTxtsAll.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportTxtsAll.Tag = "27704"
        Me.tPopExportTxtsAll.Text = "导出全部"
        '
        'tPopExportTxtsCurrentPage
        '
        Me.tPopExportTxtsCurrentPage.Name = "tPopExportTxtsCurrentPage"
        Me.tPopExportTxtsCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportTxtsCurrentPage.Tag = "27705"
        Me.tPopExportTxtsCurrentPage.Text = "导出当前页"
        '
        'tPopExportTxt
        '
        Me.tPopExportTxt.AutoToolTip = True
        Me.tPopExportTxt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tPopExportTxtAll, Me.tPopExportTxtCurrentPage})
        Me.tPopExportTxt.Name = "tPopExportTxt"
        Me.tPopExportTxt.Size = New System.Drawing.Size(184, 22)
        Me.tPopExportTxt.Tag = "27624"
        Me.tPopExportTxt.Text = "导出成单个文本文件"
        '
        'tPopExportTxtAll
        '
        Me.tPopExportTxtAll.Name = "tPopExportTxtAll"
        Me.tPopExportTxtAll.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportTxtAll.Tag = "27704"
        Me.tPopExportTxtAll.Text = "导出全部"
        '
        'tPopExportTxtCurrentPage
        '
        Me.tPopExportTxtCurrentPage.Name = "tPopExportTxtCurrentPage"
        Me.tPopExportTxtCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.tPopExportTxtCurrentPage.Tag = "27705"
        Me.tPopExportTxtCurrentPage.Text = "导出当前页"
        '
        'tPopExportRep
        '
        Me.tPopExportRep.AutoToolTip = True
        Me.tPopExportRep.Name = "tPopExportRep"
        Me.tPopExportRep.Size = New System.Drawing.Size(177, 22)
        Me.tPopExportRep.Tag = "27625"
        Me.tPopExportRep.Text = "导出表单"
        '
        'tPopPrintRep
        '
        Me.tPopPrintRep.AutoToolTip = True
        Me.tPopPrintRep.Name = "tPopPrintRep"
        Me.tPopPrintRep.Size = New System.Drawing.Size(177, 22)
        Me.tPopPrintRep.Tag = "27626"
        Me.tPopPrintRep.Text = "打印表单"
        '
        'tPopSepSearch
        '
        Me.tPopSepSearch.Name = "tPopSepSearch"
        Me.tPopSepSearch.Size = New System.Drawing.Size(174, 6)
        '
        'tPopSearch
        '
        Me.tPopSearch.AutoToolTip = True
        Me.tPopSearch.Name = "tPopSearch"
        Me.tPopSearch.Size = New System.Drawing.Size(177, 22)
        Me.tPopSearch.Tag = "27694"
        Me.tPopSearch.Text = "搜索"
        '
        'tPopSepRefresh
        '
        Me.tPopSepRefresh.Name = "tPopSepRefresh"
        Me.tPopSepRefresh.Size = New System.Drawing.Size(174, 6)
        '
        'tPopRefresh
        '
        Me.tPopRefresh.AutoToolTip = True
        Me.tPopRefresh.Name = "tPopRefresh"
        Me.tPopRefresh.Size = New System.Drawing.Size(177, 22)
        Me.tPopRefresh.Tag = "27619"
        Me.tPopRefresh.Text = "刷新"
        '
        'tPopPrint
        '
        Me.tPopPrint.Name = "tPopPrint"
        Me.tPopPrint.Size = New System.Drawing.Size(177, 22)
        Me.tPopPrint.Tag = "32506"
        Me.tPopPrint.Text = "打印数据清单"
        '
        'imgTvDataBlue18
        '
        Me.imgTvDataBlue18.ImageStream = CType(resources.GetObject("imgTvDataBlue18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvDataBlue18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvDataBlue18.Images.SetKeyName(0, "folder")
        Me.imgTvDataBlue18.Images.SetKeyName(1, "dashboard")
        Me.imgTvDataBlue18.Images.SetKeyName(2, "done")
        Me.imgTvDataBlue18.Images.SetKeyName(3, "word")
        Me.imgTvDataBlue18.Images.SetKeyName(4, "mail")
        Me.imgTvDataBlue18.Images.SetKeyName(5, "nav")
        Me.imgTvDataBlue18.Images.SetKeyName(6, "qry")
        Me.imgTvDataBlue18.Images.SetKeyName(7, "todo")
        Me.imgTvDataBlue18.Images.SetKeyName(8, "view")
        Me.imgTvDataBlue18.Images.SetKeyName(9, "tmp")
        Me.imgTvDataBlue18.Images.SetKeyName(10, "table")
        '
        'UoData
        '
        Me.UoData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UoData.BackColor = System.Drawing.SystemColors.Info
        Me.UoData.Location = New System.Drawing.Point(0, 30)
        Me.UoData.Margin = New System.Windows.Forms.Padding(0)
        Me.UoData.MultiChecked = False
        Me.UoData.Name = "UoData"
        Me.UoData.PreviewChecked = False
        Me.UoData.ShowDetail = False
        Me.UoData.ShowMultiSelect = False
        Me.UoData.ShowPreviewSelect = False
        Me.UoData.ShowStatisticSelect = False
        Me.UoData.Size = New System.Drawing.Size(594, 465)
        Me.UoData.StatisticChecked = False
        Me.UoData.TabIndex = 10
        Me.UoData.Visible = False
        '
        'pnlLv
        '
        Me.pnlLv.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLv.Controls.Add(Me.lvRecOpen)
        Me.pnlLv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLv.HorizontalScrollbarBarColor = True
        Me.pnlLv.HorizontalScrollbarHighlightOnWheel = False
        Me.pnlLv.HorizontalScrollbarSize = 10
        Me.pnlLv.Location = New System.Drawing.Point(0, 30)
        Me.pnlLv.Name = "pnlLv"
        Me.pnlLv.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.pnlLv.Size = New System.Drawing.Size(567, 465)
        Me.pnlLv.TabIndex = 14
        Me.pnlLv.VerticalScrollbarBarColor = True
        Me.pnlLv.VerticalScrollbarHighlightOnWheel = False
        Me.pnlLv.VerticalScrollbarSize = 10
        '
        'lvRecOpen
        '
        Me.lvRecOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecOpen.LargeImageList = Me.imgTreeList
        Me.lvRecOpen.Location = New System.Drawing.Point(0, 3)
        Me.lvRecOpen.Name = "lvRecOpen"
        Me.lvRecOpen.Size = New System.Drawing.Size(567, 462)
        Me.lvRecOpen.SmallImageList = Me.imgTreeList
        Me.lvRecOpen.TabIndex = 12
        Me.lvRecOpen.UseCompatibleStateImageBehavior = False
        '
        'imgTreeList
        '
        Me.imgTreeList.ImageStream = CType(resources.GetObject("imgTreeList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTreeList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTreeList.Images.SetKeyName(0, "qry")
        Me.imgTreeList.Images.SetKeyName(1, "folder")
        Me.imgTreeList.Images.SetKeyName(2, "nav")
        Me.imgTreeList.Images.SetKeyName(3, "data")
        Me.imgTreeList.Images.SetKeyName(4, "view")
        Me.imgTreeList.Images.SetKeyName(5, "tmp")
        Me.imgTreeList.Images.SetKeyName(6, "mail")
        Me.imgTreeList.Images.SetKeyName(7, "todo")
        Me.imgTreeList.Images.SetKeyName(8, "word")
        Me.imgTreeList.Images.SetKeyName(9, "dashboard")
        '
        'tbGrd
        '
        Me.tbGrd.AutoSize = False
        Me.tbGrd.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tbGrd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpt, Me.tbSepOpen, Me.tbOpen, Me.tbSepNew, Me.tbNew, Me.tbUpd, Me.tbDel, Me.tbImportData, Me.tbSepExpired, Me.tbExpired, Me.tbSepRedo, Me.tbDo, Me.tbBack, Me.tbRedo, Me.tbUndo, Me.tbRelease, Me.tbRepear, Me.tbSepRollback, Me.tbRollback, Me.tbSepProc, Me.tbProc, Me.tbSepFilter, Me.tbCreateWord, Me.txtFilter, Me.btnFilter, Me.btnFilterDown})
        Me.tbGrd.Location = New System.Drawing.Point(0, 0)
        Me.tbGrd.Name = "tbGrd"
        Me.tbGrd.Size = New System.Drawing.Size(567, 30)
        Me.tbGrd.TabIndex = 13
        '
        'tbOpt
        '
        Me.tbOpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFind, Me.mSepOpen, Me.mOpen, Me.mSepNew, Me.mNew, Me.mUpd, Me.mDel, Me.mImportData, Me.mSepReSave, Me.mReSave, Me.mSepExpired, Me.mExpired, Me.mSepRedo, Me.mDo, Me.mBack, Me.mRedo, Me.mUndo, Me.mRelease, Me.mRepear, Me.mSepRollback, Me.mRollback, Me.mSepDelProc, Me.mStopProc, Me.mDelProc, Me.mSepProc, Me.mProc, Me.mSepLock, Me.mLock, Me.mUnlock, Me.mSepNotice, Me.mNotice, Me.mClose, Me.mSepExport, Me.mExport, Me.mExportRep, Me.mPrintRep, Me.mCaseInfo, Me.mSepRefresh, Me.mSelectHiddenField, Me.mRefresh, Me.mWordSubTmp, Me.ToolStripSeparator1})
        Me.tbOpt.Image = CType(resources.GetObject("tbOpt.Image"), System.Drawing.Image)
        Me.tbOpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpt.Name = "tbOpt"
        Me.tbOpt.Size = New System.Drawing.Size(45, 27)
        Me.tbOpt.Tag = "27601"
        Me.tbOpt.Text = "操作"
        '
        'mFind
        '
        Me.mFind.AutoToolTip = True
        Me.mFind.Name = "mFind"
        Me.mFind.Size = New System.Drawing.Size(160, 22)
        Me.mFind.Tag = "27606"
        Me.mFind.Text = "查找"
        '
        'mSepOpen
        '
        Me.mSepOpen.BackColor = System.Drawing.SystemColors.Control
        Me.mSepOpen.Name = "mSepOpen"
        Me.mSepOpen.Size = New System.Drawing.Size(157, 6)
        '
        'mOpen
        '
        Me.mOpen.AutoToolTip = True
        Me.mOpen.Name = "mOpen"
        Me.mOpen.Size = New System.Drawing.Size(160, 22)
        Me.mOpen.Tag = "27608"
        Me.mOpen.Text = "查看"
        '
        'mSepNew
        '
        Me.mSepNew.Name = "mSepNew"
        Me.mSepNew.Size = New System.Drawing.Size(157, 6)
        '
        'mNew
        '
        Me.mNew.AutoToolTip = True
        Me.mNew.Name = "mNew"
        Me.mNew.Size = New System.Drawing.Size(160, 22)
        Me.mNew.Tag = "27607"
        Me.mNew.Text = "新建"
        '
        'mUpd
        '
        Me.mUpd.AutoToolTip = True
        Me.mUpd.Name = "mUpd"
        Me.mUpd.Size = New System.Drawing.Size(160, 22)
        Me.mUpd.Tag = "27609"
        Me.mUpd.Text = "修改"
        '
        'mDel
        '
        Me.mDel.AutoToolTip = True
        Me.mDel.Name = "mDel"
        Me.mDel.Size = New System.Drawing.Size(160, 22)
        Me.mDel.Tag = "27610"
        Me.mDel.Text = "删除"
        '
        'mImportData
        '
        Me.mImportData.Name = "mImportData"
        Me.mImportData.Size = New System.Drawing.Size(160, 22)
        Me.mImportData.Tag = "R27698"
        Me.mImportData.Text = "导入数据"
        '
        'mSepReSave
        '
        Me.mSepReSave.Name = "mSepReSave"
        Me.mSepReSave.Size = New System.Drawing.Size(157, 6)
        '
        'mReSave
        '
        Me.mReSave.Name = "mReSave"
        Me.mReSave.Size = New System.Drawing.Size(160, 22)
        Me.mReSave.Tag = "27635"
        Me.mReSave.Text = "重存"
        '
        'mSepExpired
        '
        Me.mSepExpired.Name = "mSepExpired"
        Me.mSepExpired.Size = New System.Drawing.Size(157, 6)
        '
        'mExpired
        '
        Me.mExpired.AutoToolTip = True
        Me.mExpired.Name = "mExpired"
        Me.mExpired.Size = New System.Drawing.Size(160, 22)
        Me.mExpired.Tag = "42025"
        Me.mExpired.Text = "到期"
        '
        'mSepRedo
        '
        Me.mSepRedo.Name = "mSepRedo"
        Me.mSepRedo.Size = New System.Drawing.Size(157, 6)
        '
        'mDo
        '
        Me.mDo.AutoToolTip = True
        Me.mDo.Name = "mDo"
        Me.mDo.Size = New System.Drawing.Size(160, 22)
        Me.mDo.Tag = "27611"
        Me.mDo.Text = "办理"
        '
        'mBack
        '
        Me.mBack.Name = "mBack"
        Me.mBack.Size = New System.Drawing.Size(160, 22)
        Me.mBack.Tag = "28856"
        Me.mBack.Text = "退回"
        '
        'mRedo
        '
        Me.mRedo.AutoToolTip = True
        Me.mRedo.Name = "mRedo"
        Me.mRedo.Size = New System.Drawing.Size(160, 22)
        Me.mRedo.Tag = "27612"
        Me.mRedo.Text = "重做"
        '
        'mUndo
        '
        Me.mUndo.AutoToolTip = True
        Me.mUndo.Name = "mUndo"
        Me.mUndo.Size = New System.Drawing.Size(160, 22)
        Me.mUndo.Tag = "27613"
        Me.mUndo.Text = "撤回"
        '
        'mRelease
        '
        Me.mRelease.AutoToolTip = True
        Me.mRelease.Name = "mRelease"
        Me.mRelease.Size = New System.Drawing.Size(160, 22)
        Me.mRelease.Tag = "27614"
        Me.mRelease.Text = "释放"
        '
        'mRepear
        '
        Me.mRepear.AutoToolTip = True
        Me.mRepear.Name = "mRepear"
        Me.mRepear.Size = New System.Drawing.Size(160, 22)
        Me.mRepear.Tag = "27610"
        Me.mRepear.Text = "删除"
        '
        'mSepRollback
        '
        Me.mSepRollback.Name = "mSepRollback"
        Me.mSepRollback.Size = New System.Drawing.Size(157, 6)
        '
        'mRollback
        '
        Me.mRollback.AutoToolTip = True
        Me.mRollback.Name = "mRollback"
        Me.mRollback.Size = New System.Drawing.Size(160, 22)
        Me.mRollback.Tag = "27616"
        Me.mRollback.Text = "恢复"
        '
        'mSepDelProc
        '
        Me.mSepDelProc.Name = "mSepDelProc"
        Me.mSepDelProc.Size = New System.Drawing.Size(157, 6)
        '
        'mStopProc
        '
        Me.mStopProc.Name = "mStopProc"
        Me.mStopProc.Size = New System.Drawing.Size(160, 22)
        Me.mStopProc.Tag = "27717"
        Me.mStopProc.Text = "终止流程"
        '
        'mDelProc
        '
        Me.mDelProc.Name = "mDelProc"
        Me.mDelProc.Size = New System.Drawing.Size(160, 22)
        Me.mDelProc.Tag = "27620"
        Me.mDelProc.Text = "全部撤销"
        '
        'mSepProc
        '
        Me.mSepProc.Name = "mSepProc"
        Me.mSepProc.Size = New System.Drawing.Size(157, 6)
        '
        'mProc
        '
        Me.mProc.AutoToolTip = True
        Me.mProc.Name = "mProc"
        Me.mProc.Size = New System.Drawing.Size(160, 22)
        Me.mProc.Tag = "27615"
        Me.mProc.Text = "进度"
        '
        'mSepLock
        '
        Me.mSepLock.Name = "mSepLock"
        Me.mSepLock.Size = New System.Drawing.Size(157, 6)
        '
        'mLock
        '
        Me.mLock.AutoToolTip = True
        Me.mLock.Name = "mLock"
        Me.mLock.Size = New System.Drawing.Size(160, 22)
        Me.mLock.Tag = "27617"
        Me.mLock.Text = "加锁"
        '
        'mUnlock
        '
        Me.mUnlock.AutoToolTip = True
        Me.mUnlock.Name = "mUnlock"
        Me.mUnlock.Size = New System.Drawing.Size(160, 22)
        Me.mUnlock.Tag = "27618"
        Me.mUnlock.Text = "解锁"
        '
        'mSepNotice
        '
        Me.mSepNotice.Name = "mSepNotice"
        Me.mSepNotice.Size = New System.Drawing.Size(157, 6)
        '
        'mNotice
        '
        Me.mNotice.AutoToolTip = True
        Me.mNotice.Name = "mNotice"
        Me.mNotice.Size = New System.Drawing.Size(160, 22)
        Me.mNotice.Tag = "27691"
        Me.mNotice.Text = "发布"
        '
        'mClose
        '
        Me.mClose.AutoToolTip = True
        Me.mClose.Name = "mClose"
        Me.mClose.Size = New System.Drawing.Size(160, 22)
        Me.mClose.Tag = "27709"
        Me.mClose.Text = "取消发布"
        '
        'mSepExport
        '
        Me.mSepExport.Name = "mSepExport"
        Me.mSepExport.Size = New System.Drawing.Size(157, 6)
        '
        'mExport
        '
        Me.mExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExportExl, Me.mExportTxts, Me.mExportTxt})
        Me.mExport.Name = "mExport"
        Me.mExport.Size = New System.Drawing.Size(160, 22)
        Me.mExport.Tag = "27621"
        Me.mExport.Text = "导出数据清单"
        '
        'mExportExl
        '
        Me.mExportExl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExportExlAll, Me.mExportExlCurrentPage})
        Me.mExportExl.Name = "mExportExl"
        Me.mExportExl.Size = New System.Drawing.Size(184, 22)
        Me.mExportExl.Tag = "27622"
        Me.mExportExl.Text = "导出成Excel文件"
        '
        'mExportExlAll
        '
        Me.mExportExlAll.Name = "mExportExlAll"
        Me.mExportExlAll.Size = New System.Drawing.Size(136, 22)
        Me.mExportExlAll.Tag = "27704"
        Me.mExportExlAll.Text = "导出全部"
        '
        'mExportExlCurrentPage
        '
        Me.mExportExlCurrentPage.Name = "mExportExlCurrentPage"
        Me.mExportExlCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.mExportExlCurrentPage.Tag = "27705"
        Me.mExportExlCurrentPage.Text = "导出当前页"
        '
        'mExportTxts
        '
        Me.mExportTxts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExportTxtsAll, Me.mExportTxtsCurrentPage})
        Me.mExportTxts.Name = "mExportTxts"
        Me.mExportTxts.Size = New System.Drawing.Size(184, 22)
        Me.mExportTxts.Tag = "27623"
        Me.mExportTxts.Text = "导出成多个文本文件"
        '
        'mExportTxtsAll
        '
        Me.mExportTxtsAll.Name = "mExportTxtsAll"
        Me.mExportTxtsAll.Size = New System.Drawing.Size(136, 22)
        Me.mExportTxtsAll.Tag = "27704"
        Me.mExportTxtsAll.Text = "导出全部"
        '
        'mExportTxtsCurrentPage
        '
        Me.mExportTxtsCurrentPage.Name = "mExportTxtsCurrentPage"
        Me.mExportTxtsCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.mExportTxtsCurrentPage.Tag = "27705"
        Me.mExportTxtsCurrentPage.Text = "导出当前页"
        '
        'mExportTxt
        '
        Me.mExportTxt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExportTxtAll, Me.mExportTxtCurrentPage})
        Me.mExportTxt.Name = "mExportTxt"
        Me.mExportTxt.Size = New System.Drawing.Size(184, 22)
        Me.mExportTxt.Tag = "27624"
        Me.mExportTxt.Text = "导出成单个文本文件"
        '
        'mExportTxtAll
        '
        Me.mExportTxtAll.Name = "mExportTxtAll"
        Me.mExportTxtAll.Size = New System.Drawing.Size(136, 22)
        Me.mExportTxtAll.Tag = "27704"
        Me.mExportTxtAll.Text = "导出全部"
        '
        'mExportTxtCurrentPage
        '
        Me.mExportTxtCurrentPage.Name = "mExportTxtCurrentPage"
        Me.mExportTxtCurrentPage.Size = New System.Drawing.Size(136, 22)
        Me.mExportTxtCurrentPage.Tag = "27705"
        Me.mExportTxtCurrentPage.Text = "导出当前页"
        '
        'mExportRep
        '
        Me.mExportRep.Name = "mExportRep"
        Me.mExportRep.Size = New System.Drawing.Size(160, 22)
        Me.mExportRep.Tag = "27625"
        Me.mExportRep.Text = "导出表单"
        '
        'mPrintRep
        '
        Me.mPrintRep.Name = "mPrintRep"
        Me.mPrintRep.Size = New System.Drawing.Size(160, 22)
        Me.mPrintRep.Tag = "27626"
        Me.mPrintRep.Text = "打印表单"
        '
        'mCaseInfo
        '
        Me.mCaseInfo.Name = "mCaseInfo"
        Me.mCaseInfo.Size = New System.Drawing.Size(160, 22)
        Me.mCaseInfo.Tag = "27701"
        Me.mCaseInfo.Text = "表单详细信息"
        '
        'mSepRefresh
        '
        Me.mSepRefresh.Name = "mSepRefresh"
        Me.mSepRefresh.Size = New System.Drawing.Size(157, 6)
        '
        'mSelectHiddenField
        '
        Me.mSelectHiddenField.Name = "mSelectHiddenField"
        Me.mSelectHiddenField.Size = New System.Drawing.Size(160, 22)
        Me.mSelectHiddenField.Tag = "27702"
        Me.mSelectHiddenField.Text = "自定义数据显示"
        '
        'mRefresh
        '
        Me.mRefresh.AutoToolTip = True
        Me.mRefresh.Name = "mRefresh"
        Me.mRefresh.Size = New System.Drawing.Size(160, 22)
        Me.mRefresh.Tag = "27619"
        Me.mRefresh.Text = "刷新"
        '
        'mWordSubTmp
        '
        Me.mWordSubTmp.Name = "mWordSubTmp"
        Me.mWordSubTmp.Size = New System.Drawing.Size(160, 22)
        Me.mWordSubTmp.Tag = "27728"
        Me.mWordSubTmp.Text = "设置子模板"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'tbSepOpen
        '
        Me.tbSepOpen.Name = "tbSepOpen"
        Me.tbSepOpen.Size = New System.Drawing.Size(6, 30)
        '
        'tbOpen
        '
        Me.tbOpen.Image = CType(resources.GetObject("tbOpen.Image"), System.Drawing.Image)
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(52, 27)
        Me.tbOpen.Tag = "27608"
        Me.tbOpen.Text = "查看"
        '
        'tbSepNew
        '
        Me.tbSepNew.Name = "tbSepNew"
        Me.tbSepNew.Size = New System.Drawing.Size(6, 30)
        '
        'tbNew
        '
        Me.tbNew.Image = CType(resources.GetObject("tbNew.Image"), System.Drawing.Image)
        Me.tbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNew.Name = "tbNew"
        Me.tbNew.Size = New System.Drawing.Size(52, 27)
        Me.tbNew.Tag = "27607"
        Me.tbNew.Text = "新建"
        '
        'tbUpd
        '
        Me.tbUpd.Image = CType(resources.GetObject("tbUpd.Image"), System.Drawing.Image)
        Me.tbUpd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUpd.Name = "tbUpd"
        Me.tbUpd.Size = New System.Drawing.Size(52, 27)
        Me.tbUpd.Tag = "27609"
        Me.tbUpd.Text = "修改"
        '
        'tbDel
        '
        Me.tbDel.Image = CType(resources.GetObject("tbDel.Image"), System.Drawing.Image)
        Me.tbDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDel.Name = "tbDel"
        Me.tbDel.Size = New System.Drawing.Size(52, 27)
        Me.tbDel.Tag = "27610"
        Me.tbDel.Text = "删除"
        '
        'tbImportData
        '
        Me.tbImportData.Image = CType(resources.GetObject("tbImportData.Image"), System.Drawing.Image)
        Me.tbImportData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbImportData.Name = "tbImportData"
        Me.tbImportData.Size = New System.Drawing.Size(76, 27)
        Me.tbImportData.Tag = "R27698"
        Me.tbImportData.Text = "导入数据"
        Me.tbImportData.Visible = False
        '
        'tbSepExpired
        '
        Me.tbSepExpired.Name = "tbSepExpired"
        Me.tbSepExpired.Size = New System.Drawing.Size(6, 30)
        '
        'tbExpired
        '
        Me.tbExpired.Image = CType(resources.GetObject("tbExpired.Image"), System.Drawing.Image)
        Me.tbExpired.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExpired.Name = "tbExpired"
        Me.tbExpired.Size = New System.Drawing.Size(52, 27)
        Me.tbExpired.Tag = "42025"
        Me.tbExpired.Text = "到期"
        '
        'tbSepRedo
        '
        Me.tbSepRedo.Name = "tbSepRedo"
        Me.tbSepRedo.Size = New System.Drawing.Size(6, 30)
        '
        'tbDo
        '
        Me.tbDo.Image = CType(resources.GetObject("tbDo.Image"), System.Drawing.Image)
        Me.tbDo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDo.Name = "tbDo"
        Me.tbDo.Size = New System.Drawing.Size(52, 27)
        Me.tbDo.Tag = "27611"
        Me.tbDo.Text = "办理"
        '
        'tbBack
        '
        Me.tbBack.Image = CType(resources.GetObject("tbBack.Image"), System.Drawing.Image)
        Me.tbBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBack.Name = "tbBack"
        Me.tbBack.Size = New System.Drawing.Size(52, 27)
        Me.tbBack.Tag = "28856"
        Me.tbBack.Text = "退回"
        '
        'tbRedo
        '
        Me.tbRedo.Image = CType(resources.GetObject("tbRedo.Image"), System.Drawing.Image)
        Me.tbRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRedo.Name = "tbRedo"
        Me.tbRedo.Size = New System.Drawing.Size(52, 27)
        Me.tbRedo.Tag = "27612"
        Me.tbRedo.Text = "重做"
        '
        'tbUndo
        '
        Me.tbUndo.Image = CType(resources.GetObject("tbUndo.Image"), System.Drawing.Image)
        Me.tbUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUndo.Name = "tbUndo"
        Me.tbUndo.Size = New System.Drawing.Size(52, 27)
        Me.tbUndo.Tag = "27613"
        Me.tbUndo.Text = "撤回"
        '
        'tbRelease
        '
        Me.tbRelease.Image = CType(resources.GetObject("tbRelease.Image"), System.Drawing.Image)
        Me.tbRelease.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRelease.Name = "tbRelease"
        Me.tbRelease.Size = New System.Drawing.Size(52, 21)
        Me.tbRelease.Tag = "27614"
        Me.tbRelease.Text = "释放"
        '
        'tbRepear
        '
        Me.tbRepear.Image = CType(resources.GetObject("tbRepear.Image"), System.Drawing.Image)
        Me.tbRepear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRepear.Name = "tbRepear"
        Me.tbRepear.Size = New System.Drawing.Size(52, 21)
        Me.tbRepear.Tag = "27610"
        Me.tbRepear.Text = "删除"
        '
        'tbSepRollback
        '
        Me.tbSepRollback.Name = "tbSepRollback"
        Me.tbSepRollback.Size = New System.Drawing.Size(6, 28)
        '
        'tbRollback
        '
        Me.tbRollback.Image = CType(resources.GetObject("tbRollback.Image"), System.Drawing.Image)
        Me.tbRollback.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRollback.Name = "tbRollback"
        Me.tbRollback.Size = New System.Drawing.Size(52, 21)
        Me.tbRollback.Tag = "27616"
        Me.tbRollback.Text = "恢复"
        '
        'tbSepProc
        '
        Me.tbSepProc.Name = "tbSepProc"
        Me.tbSepProc.Size = New System.Drawing.Size(6, 28)
        '
        'tbProc
        '
        Me.tbProc.Image = CType(resources.GetObject("tbProc.Image"), System.Drawing.Image)
        Me.tbProc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbProc.Name = "tbProc"
        Me.tbProc.Size = New System.Drawing.Size(52, 21)
        Me.tbProc.Tag = "27615"
        Me.tbProc.Text = "进度"
        '
        'tbSepFilter
        '
        Me.tbSepFilter.Name = "tbSepFilter"
        Me.tbSepFilter.Size = New System.Drawing.Size(6, 6)
        '
        'tbCreateWord
        '
        Me.tbCreateWord.Image = CType(resources.GetObject("tbCreateWord.Image"), System.Drawing.Image)
        Me.tbCreateWord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCreateWord.Name = "tbCreateWord"
        Me.tbCreateWord.Size = New System.Drawing.Size(73, 20)
        Me.tbCreateWord.Tag = "27729"
        Me.tbCreateWord.Text = "生成Word"
        '
        'txtFilter
        '
        Me.txtFilter.AutoSize = False
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(100, 23)
        '
        'btnFilter
        '
        Me.btnFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 21)
        Me.btnFilter.Tag = "38319"
        Me.btnFilter.Text = "模糊查询"
        '
        'btnFilterDown
        '
        Me.btnFilterDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilterDown.Image = CType(resources.GetObject("btnFilterDown.Image"), System.Drawing.Image)
        Me.btnFilterDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilterDown.Name = "btnFilterDown"
        Me.btnFilterDown.Size = New System.Drawing.Size(23, 20)
        Me.btnFilterDown.Text = "1"
        Me.btnFilterDown.ToolTipText = "1"
        '
        'UoMap
        '
        Me.UoMap.BackColor = System.Drawing.SystemColors.Info
        Me.UoMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UoMap.Location = New System.Drawing.Point(0, 0)
        Me.UoMap.MapId = 0
        Me.UoMap.Margin = New System.Windows.Forms.Padding(0)
        Me.UoMap.Name = "UoMap"
        Me.UoMap.Size = New System.Drawing.Size(567, 495)
        Me.UoMap.TabIndex = 11
        Me.UoMap.Use = True
        Me.UoMap.Visible = False
        '
        'imgTvDataBlack18
        '
        Me.imgTvDataBlack18.ImageStream = CType(resources.GetObject("imgTvDataBlack18.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvDataBlack18.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvDataBlack18.Images.SetKeyName(0, "dashboard")
        Me.imgTvDataBlack18.Images.SetKeyName(1, "done")
        Me.imgTvDataBlack18.Images.SetKeyName(2, "folder")
        Me.imgTvDataBlack18.Images.SetKeyName(3, "mail")
        Me.imgTvDataBlack18.Images.SetKeyName(4, "nav")
        Me.imgTvDataBlack18.Images.SetKeyName(5, "qry")
        Me.imgTvDataBlack18.Images.SetKeyName(6, "tmp")
        Me.imgTvDataBlack18.Images.SetKeyName(7, "todo")
        Me.imgTvDataBlack18.Images.SetKeyName(8, "view")
        Me.imgTvDataBlack18.Images.SetKeyName(9, "word")
        '
        'imgTvData
        '
        Me.imgTvData.ImageStream = CType(resources.GetObject("imgTvData.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTvData.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTvData.Images.SetKeyName(0, "nav")
        Me.imgTvData.Images.SetKeyName(1, "tmp")
        Me.imgTvData.Images.SetKeyName(2, "qry")
        Me.imgTvData.Images.SetKeyName(3, "word")
        Me.imgTvData.Images.SetKeyName(4, "folder")
        Me.imgTvData.Images.SetKeyName(5, "done")
        Me.imgTvData.Images.SetKeyName(6, "mail")
        Me.imgTvData.Images.SetKeyName(7, "todo")
        Me.imgTvData.Images.SetKeyName(8, "dashboard")
        Me.imgTvData.Images.SetKeyName(9, "view")
        '
        'popGrid
        '
        Me.popGrid.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.popGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopOpen, Me.mPopSepUpd, Me.mPopUpd, Me.mPopDel, Me.mPopCreateWord, Me.mPopSepResave, Me.mPopResave, Me.mPopSepExpired, Me.mPopExpired, Me.mPopSepRedo, Me.mPopDo, Me.mPopBack, Me.mPopRedo, Me.mPopUndo, Me.mPopRelease, Me.mPopRepear, Me.mPopSepRollback, Me.mPopRollback, Me.mPopSepDelProc, Me.mPopStopProc, Me.mPopDelProc, Me.mPopSepProc, Me.mPopProc, Me.mPopSepLock, Me.mPopLock, Me.mPopUnlock, Me.mPopSepNotice, Me.mPopNotice, Me.mPopNoticeClose, Me.mPopSepRela, Me.mPopDoc, Me.mPopSepExportR, Me.mPopExportRepG, Me.mPopPrintRepG, Me.mPopInitLinkPic, Me.mPopPrintLog})
        Me.popGrid.Name = "popData"
        Me.popGrid.Size = New System.Drawing.Size(166, 620)
        '
        'mPopOpen
        '
        Me.mPopOpen.AutoToolTip = True
        Me.mPopOpen.Image = CType(resources.GetObject("mPopOpen.Image"), System.Drawing.Image)
        Me.mPopOpen.Name = "mPopOpen"
        Me.mPopOpen.Size = New System.Drawing.Size(165, 22)
        Me.mPopOpen.Tag = "27608"
        Me.mPopOpen.Text = "查看"
        '
        'mPopSepUpd
        '
        Me.mPopSepUpd.Name = "mPopSepUpd"
        Me.mPopSepUpd.Size = New System.Drawing.Size(162, 6)
        '
        'mPopUpd
        '
        Me.mPopUpd.AutoToolTip = True
        Me.mPopUpd.Image = CType(resources.GetObject("mPopUpd.Image"), System.Drawing.Image)
        Me.mPopUpd.Name = "mPopUpd"
        Me.mPopUpd.Size = New System.Drawing.Size(165, 22)
        Me.mPopUpd.Tag = "27609"
        Me.mPopUpd.Text = "修改"
        Me.mPopUpd.ToolTipText = "修改"
        '
        'mPopDel
        '
        Me.mPopDel.AutoToolTip = True
        Me.mPopDel.Image = CType(resources.GetObject("mPopDel.Image"), System.Drawing.Image)
        Me.mPopDel.Name = "mPopDel"
        Me.mPopDel.Size = New System.Drawing.Size(165, 22)
        Me.mPopDel.Tag = "27610"
        Me.mPopDel.Text = "删除"
        '
        'mPopCreateWord
        '
        Me.mPopCreateWord.Name = "mPopCreateWord"
        Me.mPopCreateWord.Size = New System.Drawing.Size(165, 22)
        Me.mPopCreateWord.Tag = "27729"
        Me.mPopCreateWord.Text = "生成Word"
        '
        'mPopSepResave
        '
        Me.mPopSepResave.Name = "mPopSepResave"
        Me.mPopSepResave.Size = New System.Drawing.Size(162, 6)
        '
        'mPopResave
        '
        Me.mPopResave.AutoToolTip = True
        Me.mPopResave.Name = "mPopResave"
        Me.mPopResave.Size = New System.Drawing.Size(165, 22)
        Me.mPopResave.Tag = "27635"
        Me.mPopResave.Text = "重存"
        '
        'mPopSepExpired
        '
        Me.mPopSepExpired.Name = "mPopSepExpired"
        Me.mPopSepExpired.Size = New System.Drawing.Size(162, 6)
        '
        'mPopExpired
        '
        Me.mPopExpired.AutoToolTip = True
        Me.mPopExpired.Name = "mPopExpired"
        Me.mPopExpired.Size = New System.Drawing.Size(165, 22)
        Me.mPopExpired.Tag = "42025"
        Me.mPopExpired.Text = "到期"
        '
        'mPopSepRedo
        '
        Me.mPopSepRedo.Name = "mPopSepRedo"
        Me.mPopSepRedo.Size = New System.Drawing.Size(162, 6)
        '
        'mPopDo
        '
        Me.mPopDo.AutoToolTip = True
        Me.mPopDo.Name = "mPopDo"
        Me.mPopDo.Size = New System.Drawing.Size(165, 22)
        Me.mPopDo.Tag = "27611"
        Me.mPopDo.Text = "办理"
        '
        'mPopBack
        '
        Me.mPopBack.Name = "mPopBack"
        Me.mPopBack.Size = New System.Drawing.Size(165, 22)
        Me.mPopBack.Tag = "28856"
        Me.mPopBack.Text = "退回"
        '
        'mPopRedo
        '
        Me.mPopRedo.AutoToolTip = True
        Me.mPopRedo.Name = "mPopRedo"
        Me.mPopRedo.Size = New System.Drawing.Size(165, 22)
        Me.mPopRedo.Tag = "27612"
        Me.mPopRedo.Text = "重做"
        '
        'mPopUndo
        '
        Me.mPopUndo.AutoToolTip = True
        Me.mPopUndo.Name = "mPopUndo"
        Me.mPopUndo.Size = New System.Drawing.Size(165, 22)
        Me.mPopUndo.Tag = "27613"
        Me.mPopUndo.Text = "撤回"
        '
        'mPopRelease
        '
        Me.mPopRelease.AutoToolTip = True
        Me.mPopRelease.Name = "mPopRelease"
        Me.mPopRelease.Size = New System.Drawing.Size(165, 22)
        Me.mPopRelease.Tag = "27614"
        Me.mPopRelease.Text = "释放"
        '
        'mPopRepear
        '
        Me.mPopRepear.AutoToolTip = True
        Me.mPopRepear.Image = CType(resources.GetObject("mPopRepear.Image"), System.Drawing.Image)
        Me.mPopRepear.Name = "mPopRepear"
        Me.mPopRepear.Size = New System.Drawing.Size(165, 22)
        Me.mPopRepear.Tag = "27610"
        Me.mPopRepear.Text = "删除"
        '
        'mPopSepRollback
        '
        Me.mPopSepRollback.Name = "mPopSepRollback"
        Me.mPopSepRollback.Size = New System.Drawing.Size(162, 6)
        '
        'mPopRollback
        '
        Me.mPopRollback.AutoToolTip = True
        Me.mPopRollback.Name = "mPopRollback"
        Me.mPopRollback.Size = New System.Drawing.Size(165, 22)
        Me.mPopRollback.Tag = "27616"
        Me.mPopRollback.Text = "恢复"
        '
        'mPopSepDelProc
        '
        Me.mPopSepDelProc.Name = "mPopSepDelProc"
        Me.mPopSepDelProc.Size = New System.Drawing.Size(162, 6)
        '
        'mPopStopProc
        '
        Me.mPopStopProc.AutoToolTip = True
        Me.mPopStopProc.Name = "mPopStopProc"
        Me.mPopStopProc.Size = New System.Drawing.Size(165, 22)
        Me.mPopStopProc.Tag = "27717"
        Me.mPopStopProc.Text = "终止流程"
        '
        'mPopDelProc
        '
        Me.mPopDelProc.AutoToolTip = True
        Me.mPopDelProc.Name = "mPopDelProc"
        Me.mPopDelProc.Size = New System.Drawing.Size(165, 22)
        Me.mPopDelProc.Tag = "27620"
        Me.mPopDelProc.Text = "全部撤销"
        '
        'mPopSepProc
        '
        Me.mPopSepProc.Name = "mPopSepProc"
        Me.mPopSepProc.Size = New System.Drawing.Size(162, 6)
        '
        'mPopProc
        '
        Me.mPopProc.AutoToolTip = True
        Me.mPopProc.Name = "mPopProc"
        Me.mPopProc.Size = New System.Drawing.Size(165, 22)
        Me.mPopProc.Tag = "27615"
        Me.mPopProc.Text = "进度"
        '
        'mPopSepLock
        '
        Me.mPopSepLock.Name = "mPopSepLock"
        Me.mPopSepLock.Size = New System.Drawing.Size(162, 6)
        '
        'mPopLock
        '
        Me.mPopLock.AutoToolTip = True
        Me.mPopLock.Name = "mPopLock"
        Me.mPopLock.Size = New System.Drawing.Size(165, 22)
        Me.mPopLock.Tag = "27617"
        Me.mPopLock.Text = "加锁"
        '
        'mPopUnlock
        '
        Me.mPopUnlock.AutoToolTip = True
        Me.mPopUnlock.Name = "mPopUnlock"
        Me.mPopUnlock.Size = New System.Drawing.Size(165, 22)
        Me.mPopUnlock.Tag = "27618"
        Me.mPopUnlock.Text = "解锁"
        '
        'mPopSepNotice
        '
        Me.mPopSepNotice.Name = "mPopSepNotice"
        Me.mPopSepNotice.Size = New System.Drawing.Size(162, 6)
        '
        'mPopNotice
        '
        Me.mPopNotice.AutoToolTip = True
        Me.mPopNotice.Name = "mPopNotice"
        Me.mPopNotice.Size = New System.Drawing.Size(165, 22)
        Me.mPopNotice.Tag = "27691"
        Me.mPopNotice.Text = "发布"
        '
        'mPopNoticeClose
        '
        Me.mPopNoticeClose.AutoToolTip = True
        Me.mPopNoticeClose.Name = "mPopNoticeClose"
        Me.mPopNoticeClose.Size = New System.Drawing.Size(165, 22)
        Me.mPopNoticeClose.Tag = "27709"
        Me.mPopNoticeClose.Text = "取消发布"
        '
        'mPopSepRela
        '
        Me.mPopSepRela.Name = "mPopSepRela"
        Me.mPopSepRela.Size = New System.Drawing.Size(162, 6)
        '
        'mPopDoc
        '
        Me.mPopDoc.AutoToolTip = True
        Me.mPopDoc.Name = "mPopDoc"
        Me.mPopDoc.Size = New System.Drawing.Size(165, 22)
        Me.mPopDoc.Tag = "32504"
        Me.mPopDoc.Text = "相关文档"
        '
        'mPopSepExportR
        '
        Me.mPopSepExportR.Name = "mPopSepExportR"
        Me.mPopSepExportR.Size = New System.Drawing.Size(162, 6)
        '
        'mPopExportRepG
        '
        Me.mPopExportRepG.AutoToolTip = True
        Me.mPopExportRepG.Name = "mPopExportRepG"
        Me.mPopExportRepG.Size = New System.Drawing.Size(165, 22)
        Me.mPopExportRepG.Tag = "27625"
        Me.mPopExportRepG.Text = "导出表单"
        '
        'mPopPrintRepG
        '
        Me.mPopPrintRepG.AutoToolTip = True
        Me.mPopPrintRepG.Name = "mPopPrintRepG"
        Me.mPopPrintRepG.Size = New System.Drawing.Size(165, 22)
        Me.mPopPrintRepG.Tag = "27626"
        Me.mPopPrintRepG.Text = "打印表单"
        '
        'mPopInitLinkPic
        '
        Me.mPopInitLinkPic.Name = "mPopInitLinkPic"
        Me.mPopInitLinkPic.Size = New System.Drawing.Size(165, 22)
        Me.mPopInitLinkPic.Tag = "27695"
        Me.mPopInitLinkPic.Text = "附件/图片初始化"
        Me.mPopInitLinkPic.Visible = False
        '
        'mPopPrintLog
        '
        Me.mPopPrintLog.Name = "mPopPrintLog"
        Me.mPopPrintLog.Size = New System.Drawing.Size(165, 22)
        Me.mPopPrintLog.Tag = "27699"
        Me.mPopPrintLog.Text = "打印历史"
        '
        'popGridHeader
        '
        Me.popGridHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPopLockCol, Me.mPopUnLockCol})
        Me.popGridHeader.Name = "popGridHeader"
        Me.popGridHeader.Size = New System.Drawing.Size(125, 48)
        '
        'mPopLockCol
        '
        Me.mPopLockCol.Name = "mPopLockCol"
        Me.mPopLockCol.Size = New System.Drawing.Size(124, 22)
        Me.mPopLockCol.Tag = "27706"
        Me.mPopLockCol.Text = "锁定此列"
        '
        'mPopUnLockCol
        '
        Me.mPopUnLockCol.Name = "mPopUnLockCol"
        Me.mPopUnLockCol.Size = New System.Drawing.Size(124, 22)
        Me.mPopUnLockCol.Tag = "27707"
        Me.mPopUnLockCol.Text = "解锁列"
        '
        'tbData
        '
        Me.tbData.AutoSize = False
        Me.tbData.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tbData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNavi, Me.tbSepFind, Me.tbFind, Me.tbSepTmpview, Me.tbTmpView, Me.tbSepRefresh, Me.tbRefresh})
        Me.tbData.Location = New System.Drawing.Point(0, 0)
        Me.tbData.Name = "tbData"
        Me.tbData.Size = New System.Drawing.Size(770, 30)
        Me.tbData.TabIndex = 7
        '
        'tbNavi
        '
        Me.tbNavi.Image = CType(resources.GetObject("tbNavi.Image"), System.Drawing.Image)
        Me.tbNavi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNavi.Name = "tbNavi"
        Me.tbNavi.Size = New System.Drawing.Size(73, 27)
        Me.tbNavi.Tag = "R45501"
        Me.tbNavi.Text = "导航图"
        '
        'tbSepFind
        '
        Me.tbSepFind.Name = "tbSepFind"
        Me.tbSepFind.Size = New System.Drawing.Size(6, 30)
        '
        'tbFind
        '
        Me.tbFind.Image = CType(resources.GetObject("tbFind.Image"), System.Drawing.Image)
        Me.tbFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFind.Name = "tbFind"
        Me.tbFind.Size = New System.Drawing.Size(52, 27)
        Me.tbFind.Tag = "27606"
        Me.tbFind.Text = "查找"
        '
        'tbSepTmpview
        '
        Me.tbSepTmpview.Name = "tbSepTmpview"
        Me.tbSepTmpview.Size = New System.Drawing.Size(6, 30)
        '
        'tbTmpView
        '
        Me.tbTmpView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbImg, Me.tbList})
        Me.tbTmpView.Image = CType(resources.GetObject("tbTmpView.Image"), System.Drawing.Image)
        Me.tbTmpView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbTmpView.Name = "tbTmpView"
        Me.tbTmpView.Size = New System.Drawing.Size(64, 27)
        Me.tbTmpView.Tag = "R32500"
        Me.tbTmpView.Text = "显示"
        '
        'tbImg
        '
        Me.tbImg.Name = "tbImg"
        Me.tbImg.Size = New System.Drawing.Size(100, 22)
        Me.tbImg.Tag = "R32501"
        Me.tbImg.Text = "图标"
        '
        'tbList
        '
        Me.tbList.Name = "tbList"
        Me.tbList.Size = New System.Drawing.Size(100, 22)
        Me.tbList.Tag = "R32502"
        Me.tbList.Text = "列表"
        '
        'tbSepRefresh
        '
        Me.tbSepRefresh.Name = "tbSepRefresh"
        Me.tbSepRefresh.Size = New System.Drawing.Size(6, 30)
        '
        'tbRefresh
        '
        Me.tbRefresh.Image = CType(resources.GetObject("tbRefresh.Image"), System.Drawing.Image)
        Me.tbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRefresh.Name = "tbRefresh"
        Me.tbRefresh.Size = New System.Drawing.Size(52, 27)
        Me.tbRefresh.Tag = "27619"
        Me.tbRefresh.Text = "刷新"
        '
        'uo_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.sptV)
        Me.Controls.Add(Me.tbData)
        Me.Name = "uo_Data"
        Me.Size = New System.Drawing.Size(770, 525)
        Me.sptV.Panel1.ResumeLayout(False)
        Me.sptV.Panel2.ResumeLayout(False)
        CType(Me.sptV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sptV.ResumeLayout(False)
        Me.popTree.ResumeLayout(False)
        Me.pnlLv.ResumeLayout(False)
        Me.tbGrd.ResumeLayout(False)
        Me.tbGrd.PerformLayout()
        Me.popGrid.ResumeLayout(False)
        Me.popGridHeader.ResumeLayout(False)
        Me.tbData.ResumeLayout(False)
        Me.tbData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
