using System;
using CLDBCommon;

/// <summary>What a user may do with a template's forms: fill new ones; unlock a locked one (its designers).</summary>
public class cUserTmpAcl
{
    public bool canFill;
    public bool canUnLock;
}

/// <summary>The access checks of forms.</summary>
public class cACMgr : ESRepoBase
{
    public void Connect(CESTypeConnState st, string otherDB, string localDbKey, string other) { Connect(st, otherDB, localDbKey); }

    /// <summary>
    /// Whether user userId may fill a new form of the template key names (its RtId); rtId gets the
    /// template, acl the user's rights; false, with the error, when the user may not.
    /// </summary>
    public bool UserCanNewCase(object keyName, string key, int userId, ref string rtId, ref cUserTmpAcl acl)
    {
        rtId = key;
        cTmpRepo repo = new cTmpRepo();
        repo.Connect(m_oConnState);
        string state = "";
        acl = new cUserTmpAcl();
        if (!repo.GetUserAuthData_(key, userId, 0, ref state, acl)) { SetErr(repo.ErrDescription); return false; }
        if (!acl.canFill) SetErr("没有填报模板的权限: " + key);
        return acl.canFill;
    }
}
