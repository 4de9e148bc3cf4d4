/// <summary>
/// The work states the workbench asks for: ToDo/Done the tree's roots, Both the two at once; a
/// task's list asks for its items At the user (Working) or Done by them; Hanging the items taken.
/// </summary>
public enum CESEnum_wiState
{
    ToDo = 0,
    Working = 1,
    At = Working,
    Done = 2,
    Completed = 3,
    Hanging = 4,
    Both = 6
}

/// <summary>A work item's own state (ES_WorkItem.State1): 0 waiting, 1 taken, 2 done.</summary>
public enum CESEnum_wiState1
{
    Waiting = 0,
    Taken = 1,
    Finished = 2
}

/// <summary>
/// What the workbench knows of its selected tree node and grid row: the node (NodType, RealType,
/// RtId, NodKey, ItemKey, Filter, DataFilter) and the row's record, work item and locks.
/// </summary>
public class dataStateSet
{
    public CESEnum_DataTvType NodType;
    public CESEnum_DataTvType RealType;
    public string RtId = "";
    public string NodKey = "";
    public string ItemKey = "";
    public string Filter = "";
    public string DataFilter = "";
    public string HCols = "";
    public string RcId = "";
    public string WiId = "";
    public int TId;
    public int LstFiller;
    public int LockState = -1;
    public int LockDeleteState = -1;
    public int NoticeState = -1;
    public int State1;
    public bool IsFirst;
    public bool SaveRetData;
    public bool CanWatchWfProc;
    public bool CanLock;
    public bool CanUnlock;
    public bool CanReturn;
    public bool BEmpty = true;
    public bool BChange;
    public bool BDel;
    public bool BExp;
    public bool BExpired;
    public bool BPrt;
    public bool BRefresh;
    public bool BUpd;

    /// <summary>Back to no node and no row.</summary>
    public void Init()
    {
        dataStateSet n = new dataStateSet();
        foreach (System.Reflection.FieldInfo f in typeof(dataStateSet).GetFields()) f.SetValue(this, f.GetValue(n));
    }
}
