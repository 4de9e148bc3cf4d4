/// <summary>
/// The kinds of node in the system-management tree (TvNodeKey.NodeKey: "N" and the number). The IM
/// search nodes run from SearchImSendWait to ImSearchResult, in one block.
/// </summary>
public enum NodeType
{
    Org = 1, Dept, User, RoleClass, RoleGrps, NFSRoot, NFSFolder, ViewDirectory, TmpSubDir, QrySubDir, GrpSubDir,
    SearchLog = 20, LogToday, LogWeek, LogMonth, SearchLogResult, LogResult,
    SearchMailToday = 30, SearchMailWeek, SearchMailMonth, MailSearchResult, MailDefaultSearchResult,
    SearchIm = 40,
    SearchImSendWait = 41, SearchImSendWaitFromClient, SearchImSendWaitFromSvr,
    SearchImSendFailed, SearchImSendFailedToday, SearchImSendFailedWeek, SearchImSendFailedMonth, SearchImSendCliFailed,
    SearchImSendSvrFailed, SearchImSendSvrFailedToday, SearchImSendSvrFailedWeek, SearchImSendSvrFailedMonth,
    SearchImRecFailed, SearchImRecCliFailed, SearchImRecSvrFailed,
    ImSearchResult
}
