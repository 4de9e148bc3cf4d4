/// <summary>
/// The kinds of node in the system-management tree (TvNodeKey.NodeKey: "N" and the number). The IM
/// search nodes run from SearchImSendWait to ImSearchResult, in one block. The four names of the
/// designer's tree (Uo_Design.Tree.vb) take its numbers: the lists of design objects (a class's, all
/// modules', the recently opened) and the views' node.
/// </summary>
public enum NodeType
{
    Org = 1, Dept, User, RoleClass, RoleGrps, NFSRoot, NFSFolder,
    TmpSubDir = 2, QrySubDir = 1, GrpSubDir = 0, ViewDirectory = 17,
    SearchLog = 20, LogToday, LogWeek, LogMonth, SearchLogResult, LogResult,
    SearchMailToday = 30, SearchMailWeek, SearchMailMonth, MailSearchResult, MailDefaultSearchResult,
    SearchIm = 40,
    SearchImSendWait = 41, SearchImSendWaitFromClient, SearchImSendWaitFromSvr,
    SearchImSendFailed, SearchImSendFailedToday, SearchImSendFailedWeek, SearchImSendFailedMonth, SearchImSendCliFailed,
    SearchImSendSvrFailed, SearchImSendSvrFailedToday, SearchImSendSvrFailedWeek, SearchImSendSvrFailedMonth,
    SearchImRecFailed, SearchImRecCliFailed, SearchImRecSvrFailed,
    ImSearchResult
}
