using System;
using System.Collections.Generic;
using CLDBCommon;
using KeepDB;

/// <summary>When a fetch formula runs (cRuleBase.Op; the numbers are the designer's check boxes _chkop_0.._chkop_9).</summary>
public enum CESEnum_RuleQryOp
{
    esRuleOp_Live_ManualApply = 0, esRuleOp_Live_FiltChanged = 1, esRuleOp_Dead_FirstOpenNew = 2, esRuleOp_Dead_FirstOpenUpd = 3,
    esRuleOp_Dead_FirstOpenView = 4, esRuleOp_Dead_SaveForFirst = 5, esRuleOp_Dead_AfterTempSave = 6, esRuleOp_Dead_SaveForUpd = 7,
    esRuleOp_Live_SchdExec = 8, esRuleOp_Disabled = 9
}

/// <summary>What an expression is edited for (frmDgn_Exp's fifth argument): a stored-procedure formula's condition.</summary>
public enum EXP_RULETYPE { csExp_RulePFml = 4 }

/// <summary>A stored procedure or function of the database: its name, kind and the columns of the rows it returns.</summary>
public class cSqlObjectInfo
{
    public string Name = "";
    /// <summary>PROCEDURE or FUNCTION.</summary>
    public string Type = "";
    /// <summary>The returned columns, comma-joined ("" when it returns no rows).</summary>
    public string RecordsetCols = "";
}

/// <summary>A parameter of a stored-procedure formula: the expression giving its value, or (an output one) the field it fills.</summary>
public class ESRuleProcedure_Param
{
    public string Name = "";
    public string DataType = "";
    public int D;
    /// <summary>Its length; -1 for the largest.</summary>
    public int L;
    public bool IsOutput;
    public string InputExpr = "";
    public ESRuleQry_FillItem FillItem = new ESRuleQry_FillItem();
}

public class ESRuleProcedure_ParamSet : List<ESRuleProcedure_Param>
{
    /// <summary>The parameters as the formula's list shows them: name=expression, output ones name->field.</summary>
    public string Desc = "";
    public void MakeDesc()
    {
        List<string> l = new List<string>();
        foreach (ESRuleProcedure_Param p in this)
            l.Add(p.IsOutput ? p.Name + "->" + p.FillItem.FldName : p.Name + "=" + p.InputExpr);
        Desc = string.Join(", ", l);
    }
}

/// <summary>
/// Stored-procedure formula (etQuery: its rows or output parameters fill the form's table RttIdDest;
/// eRuleProcedureExec: it is only run): the procedure SqlObjectInfo called with ParamSet over the tables Dts.
/// </summary>
public class cRuleProcedure : cRuleBase
{
    public cSqlObjectInfo SqlObjectInfo = new cSqlObjectInfo();
    public ESRuleProcedure_ParamSet ParamSet = new ESRuleProcedure_ParamSet();
    public ESRuleQry_FillSet FillManner = new ESRuleQry_FillSet();
    public DBMSTypes DbType = DBMSTypes.esDbUnknown;
    public int RttIdDest;
    public string DtNameDest = "";
    public int DestTabStyle;
    public string Dts = "";
    public string JoinCond = "";
    public string ExecCond = "";
    public string RuleRemark = "";
    public bool DistinctFromSelf;
    public int HInterval;
    public int IntervalUnit;
    public string StartCondText = "";
    public string StopCondText = "";
    public int StopCondJudgeAt;
    public cRuleProcedure() { RuleType = (int)Enum_RuleType.etQuery; }
    protected override string Detail() { ParamSet.MakeDesc(); FillManner.MakeDesc(); return " " + SqlObjectInfo.Name + "(" + ParamSet.Desc + ")" + (FillManner.Count > 0 ? " 填充: " + FillManner.Desc : ""); }
}

public class cRuleProcedures : List<cRuleProcedure> { }

public class cRuleProceduresRepo : cRuleRepo<cRuleProcedure, cRuleProcedures>
{
    /// <summary>
    /// Reads procedure or function name of the database into rule.SqlObjectInfo and its parameters
    /// into rule.ParamSet (keeping the expressions and fills of those already set); a function's
    /// value is its one returned column. False and the error when there is no such routine.
    /// </summary>
    public bool GetSqlObjectInfo(string name, cRuleProcedure rule)
    {
        try
        {
            cESParams ps = ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name);
            object type = _Scalar("select ROUTINE_TYPE from information_schema.ROUTINES where ROUTINE_SCHEMA=database() and ROUTINE_NAME=?", ps);
            if (type == null) { SetErr("存储过程/函数不存在: " + name, -1, CESEnum_ErrType.Customed); return false; }
            Dictionary<string, ESRuleProcedure_Param> old = new Dictionary<string, ESRuleProcedure_Param>();
            foreach (ESRuleProcedure_Param p in rule.ParamSet) old[p.Name] = p;
            rule.ParamSet.Clear();
            using (IESRecordset rs = m_oDba.ExecQuery("select PARAMETER_NAME,DATA_TYPE,coalesce(NUMERIC_SCALE,0),coalesce(CHARACTER_MAXIMUM_LENGTH,0),PARAMETER_MODE from information_schema.PARAMETERS where SPECIFIC_SCHEMA=database() and SPECIFIC_NAME=? and ORDINAL_POSITION>0 order by ORDINAL_POSITION", ps))
                for (; !rs.eof; rs.MoveNext())
                {
                    string n = rs.get_fieldsText(0);
                    ESRuleProcedure_Param p = old.ContainsKey(n) ? old[n] : new ESRuleProcedure_Param { Name = n };
                    p.DataType = rs.get_fieldsText(1);
                    p.D = Convert.ToInt32(rs.get_fields(2));
                    long l = Convert.ToInt64(rs.get_fields(3));
                    p.L = l > int.MaxValue ? -1 : (int)l;
                    p.IsOutput = rs.get_fieldsText(4) != "IN";
                    rule.ParamSet.Add(p);
                }
            rule.SqlObjectInfo.Name = name;
            rule.SqlObjectInfo.Type = Convert.ToString(type);
            rule.SqlObjectInfo.RecordsetCols = rule.SqlObjectInfo.Type == "FUNCTION" ? name : "";
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }
}
