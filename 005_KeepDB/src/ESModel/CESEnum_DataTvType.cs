/// <summary>
/// The kinds of node in the workbench's data tree (TvNodeKey writes them into node keys as
/// "N" + number, Datakey reads them back). uo_Data reads some by number: the notices are 19 to 26
/// (20, 23, 24 notices, 21, 22, 25, 26 drafts), TmpWord 27.
/// </summary>
public enum CESEnum_DataTvType
{
    Folder = 0, DataFolder, FilterFolder, TimeFolder,
    TodoRoot, Todo, TodoReadOnly, DoneRoot, Done, HangingRoot, Hanging, HistoryRoot,
    InBoxRoot, InBox, OutBoxRoot, OutBox, Transmit, ProcInstance, State3,
    NoticeRoot, Notice, Tmp, TmpNotice, ValidNotice, ExpiredNotice, TmpValidNotice, TmpExpiredNotice, TmpWord,
    TmpRO, TmpRW, TmpRWC, TmpWO, RecentUse, Qry, View, ListFiller,
    Navagition, DashBoard, GroupReportRoot, ConnectSearch, PersonalSearch, AuthManage, ReplaceR,
    Order, OrderOperate, OrigReg, GuaranteeL1, GuaranteeL3, SpeRoomLookStatistics, SpeStgApp,
    ExpressLibManage, ExpressService, ExpressStorageApp, ExpressTranAndUse
}
