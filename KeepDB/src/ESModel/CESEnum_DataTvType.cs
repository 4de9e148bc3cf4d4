/// <summary>
/// The kinds of node in the workbench's data tree (TvNodeKey writes them into node keys as
/// "N" + number, Datakey reads them back). uo_Data reads some by number: the notices are 19 to 26
/// (20, 23, 24 notices, 21, 22, 25, 26 drafts), TmpWord 27; its row state names the notice kinds
/// ProcInstance ... GuaranteeL3 (their rows may be edited, deleted and made to expire) and resaves
/// only below ProcInstance; its recent list (最近使用, RecentUse) shows in place of the grid for HistoryRoot.
/// </summary>
public enum CESEnum_DataTvType
{
    Folder = 0, DataFolder, FilterFolder, TimeFolder,
    TodoRoot, Todo, TodoReadOnly, DoneRoot, Done, HangingRoot, Hanging,
    InBoxRoot = 12, InBox, OutBoxRoot, OutBox,
    NoticeRoot = 19, Notice, Tmp, TmpNotice, ValidNotice, ExpiredNotice, TmpValidNotice, TmpExpiredNotice, TmpWord,
    TmpRO, TmpRW, TmpRWC, TmpWO, RecentUse, Qry, View,
    Navagition = 36, DashBoard, GroupReportRoot, ConnectSearch, PersonalSearch, AuthManage,
    Order = 43, OrderOperate,
    SpeRoomLookStatistics = 48, SpeStgApp,
    ExpressLibManage, ExpressService, ExpressStorageApp, ExpressTranAndUse,
    ProcInstance = NoticeRoot, ListFiller = Notice, State3 = Tmp, Transmit = TmpNotice,
    GuaranteeL1 = ValidNotice, OrigReg = ExpiredNotice, ReplaceR = TmpValidNotice, GuaranteeL3 = TmpExpiredNotice,
    HistoryRoot = RecentUse
}
