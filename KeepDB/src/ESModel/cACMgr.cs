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

    /// <summary>Whether user userId may make a Word report of Word template key (fill rights on its main template); rtId gets the Word template.</summary>
    public bool UserCanNewWord(object keyName, string key, int userId, ref string rtId)
    {
        string main;
        using (IESRecordset rs = m_oDba.ExecQuery("select MainRtId from ES_TmpWord where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, key)))
        {
            if (rs.eof) { SetErr("Word模板不存在: " + key); return false; }
            main = rs.get_fieldsText("MainRtId");
        }
        rtId = key;
        cUserTmpAcl acl = null;
        return UserCanNewCase(keyName, main, userId, ref main, ref acl);
    }
}
