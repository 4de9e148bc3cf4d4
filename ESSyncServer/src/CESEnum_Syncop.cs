/// <summary>
/// The operations a sub server asks the sync server for (SyncMsg.Op, carried as its number).
/// </summary>
public enum CESEnum_Syncop
{
    esopRegist = 1,
    esopChangeServerName = 2
}
