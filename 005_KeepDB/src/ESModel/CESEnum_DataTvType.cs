/// <summary>
/// The kinds of node in the workbench's data tree (TvNodeKey writes them into node keys as
/// "N" + number, Datakey reads them back); the numbers live only in the running tree.
/// </summary>
public enum CESEnum_DataTvType
{
    Folder = 0, DataFolder, FilterFolder, TimeFolder,
    TodoRoot, Todo, TodoReadOnly, DoneRoot, Done, HangingRoot, Hanging, HistoryRoot,
    InBoxRoot, InBox, OutBoxRoot, OutBox, Transmit, ProcInstance, State3,
    Tmp, TmpRO, TmpRW, TmpRWC, TmpWO, TmpWord, RecentUse, Qry, View, ListFiller,
    NoticeRoot, Notice, ValidNotice, ExpiredNotice, TmpNotice, TmpValidNotice, TmpExpiredNotice,
    Navagition, DashBoard, GroupReportRoot, ConnectSearch, PersonalSearch, AuthManage, ReplaceR,
    Order, OrderOperate, OrigReg, GuaranteeL1, GuaranteeL3, SpeRoomLookStatistics, SpeStgApp,
    ExpressLibManage, ExpressService, ExpressStorageApp, ExpressTranAndUse
}
