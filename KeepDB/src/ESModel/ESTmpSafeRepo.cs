using System;
using CLDBCommon;

/// <summary>How templates' workbooks are protected (ES_TmpSafe, one row): whether designers may unprotect a form.</summary>
public class ESTmpSafe
{
    public bool AllowUnprotect;
}

/// <summary>The protection of templates' workbooks: the password the forms' sheets are protected with.</summary>
public class ESTmpSafeRepo : ESListRepoBase
{
    public ESTmpSafe GetOne()
    {
        return _One<ESTmpSafe>("select AllowUnprotect from ES_TmpSafe where Id=1", null, "没有模板保护设置");
    }

    /// <summary>Sets the sheets' password; forAll: the templates already made take it too.</summary>
    public bool Save(string pwd, bool forAll)
    {
        return _Exec("update ES_TmpSafe set Pwd=?,PwdAll=? where Id=1", ESUserRepo.Pars("Pwd", ESDataTypes.ESDtString, pwd, "PwdAll", ESDataTypes.ESDtInt4, forAll ? 1 : 0));
    }

    /// <summary>The sheets' password for session sesId (a session signed in); false and the error otherwise.</summary>
    public bool GetPwd(string sesId, ref string pwd)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select Pwd from ES_TmpSafe where Id=1 and exists (select 1 from ES_Session where SesId=? and EndTime is null)",
                ESUserRepo.Pars("SesId", ESDataTypes.ESDtString, sesId ?? "")))
            {
                if (rs.eof) { SetErr("会话无效: " + sesId); return false; }
                pwd = rs.get_fieldsText("Pwd");
                return true;
            }
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
