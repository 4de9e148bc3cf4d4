/*
 * Stores and reads log entries in the ES_Log table through the BOSet base class, and exports them
 * to tab-separated text files. Init_ registers the table, its ES_v_Log view and the columns. Add
 * fills one row from the connection's login and client data plus the item's own fields, assigns a
 * generated LogId and inserts the row inside a transaction. GetAll turns a CESType_FilterLog into
 * filters, a sort order and a paged query, and SaveSearchLogResult writes that result to a file.
 * SaveLog, SaveAllLog and ClearLog read the table with no filter: the first two write the rows
 * out, and ClearLog deletes them after an optional backup.
 */
using System;
using System.Text;

using CLDBCommon;

public class CESType_FilterLog
{
    public int LogType;
    /// <summary>
    /// GetAll treats a date as set only when it is later than 1900-01-01, so these defaults mean no
    /// date limit.
    /// </summary>
    public System.DateTime startDate = new System.DateTime(1900, 1, 1);
    public System.DateTime endDate = new System.DateTime(1900, 1,1);
    /// <summary>
    /// For each string filter below, an empty string means the filter is not applied.
    /// </summary>
    public string userIds = "";
    public string userNames = "";
    public string rtIds = "";
    public string rtNames = "";
    public string Desc = "";
    public string computer = "";
    public string rcIds = "";
    /// <summary>
    /// Applies only when rcIds is empty, and then limits results to rows whose RcId is null or
    /// empty.
    /// </summary>
    public bool emptyRcId;
}

public class ESLogRepo : BOSet
{
    /// <summary>
    /// Row data that SetBO_ writes when the base class calls it; its empty OpDesc keeps the Length
    /// check in _SetBO from failing.
    /// </summary>
    private ESLogItem m_oPureObj = new ESLogItem("", "", CESEnum_AppNo.ExcelClient, CESEnum_LogType.UserOperation, "");

    public ESLogRepo()
        : base()
    {
        Init_();
    }

    override protected void Init_()
    {
        // The table name is used for writes and the view name for reads; RtName, AppName and
        // LoginTypeDesc appear in GetAll's column list, and those columns are not set by _SetBO.
        SetMainTable("ES_Log", "ES_v_Log", GetDisplayName(Enum_DispName.ES_HomeInfo_Id));

        // LogId is tied to the SysIdLogId sequence, which Add uses to fetch a fresh id for each
        // new row.
        AddFldInMain("LogId", ESDataTypes.ADString, "", "", 0, true, CESEnum_SysId.SysIdLogId);
        AddFldInMain("LogType", ESDataTypes.ADInt);
        AddFldInMain("OpTime", ESDataTypes.ADDate, GetDisplayName(Enum_DispName.ES_Log_OpTime));
        AddFldInMain("SesId", ESDataTypes.ADString);
        AddFldInMain("UserId", ESDataTypes.ADInt);
        AddFldInMain("UserLogin", ESDataTypes.ADString, "", "", 50);
        AddFldInMain("UserName", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_UserName), "", 300);
        AddFldInMain("Computer", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_Computer), "", 50);
        AddFldInMain("AppName", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_AppName), "", 0, false, CESEnum_SysId.none, true);
        AddFldInMain("Ip", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_Ip), "", 100);
        AddFldInMain("FuncName", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_FuncName), "", 50);
        AddFldInMain("OpDesc", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_OpDesc), "", 500);
        AddFldInMain("RtId", ESDataTypes.ADString);
        AddFldInMain("RtName", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_RtName), "", 0, false, CESEnum_SysId.none, true);
        AddFldInMain("RcId", ESDataTypes.ADString);
        AddFldInMain("WiId", ESDataTypes.ADString);
        AddFldInMain("AppNo", ESDataTypes.ADInt);
        AddFldInMain("LoginType", ESDataTypes.ADInt);
        AddFldInMain("LoginTypeDesc", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_LoginTypeDesc), "", 0, false, CESEnum_SysId.none, true);
        AddFldInMain("AgentId", ESDataTypes.ADInt);
        AddFldInMain("AgentLogin", ESDataTypes.ADString, "", "", 50);
        AddFldInMain("AgentName", ESDataTypes.ADString, GetDisplayName(Enum_DispName.ES_Log_AgentName), "", 300);
        AddFldInMain("SqlStmt", ESDataTypes.ADMemo);
        // true | true evaluates to true, so Yy, Mm and Dd are registered with the same trailing
        // flag as AppName, RtName and LoginTypeDesc.
        AddFldInMain("Yy", ESDataTypes.ADInt, "", "", 0, false, CESEnum_SysId.none, true|true);        
        AddFldInMain("Mm", ESDataTypes.ADInt, "", "", 0, false, CESEnum_SysId.none, true | true);
        AddFldInMain("Dd", ESDataTypes.ADInt, "", "", 0, false, CESEnum_SysId.none, true | true);
    }

    override protected void GetBO_()
    {
    }

    override protected void SetBO_()
    {
        // Uses the empty item, so the row still gets the connection's user and client fields and
        // the current time.
        _SetBO(m_oPureObj, 0);
    }

    /// <summary>
    /// Builds the row at the given index in two parts: identity fields from m_oConnState, then the
    /// operation fields from x.
    /// </summary>
    private void _SetBO(ESLogItem x, int index = 0)
    {
        // Clears earlier values first so that no field from a previous call carries over into this
        // row.
        ClearValues();
        MainTable.SetFldValue("SesId", m_oConnState.loginInfo.sesId, index);
        MainTable.SetFldValue("UserId", m_oConnState.loginInfo.userId, index);
        MainTable.SetFldValue("UserLogin", m_oConnState.loginInfo.userLogin, index);
        MainTable.SetFldValue("UserName", m_oConnState.loginInfo.userName, index);
        MainTable.SetFldValue("Computer", m_oConnState.clientInfo.computerName, index);
        MainTable.SetFldValue("Ip", m_oConnState.clientInfo.ip, index);
        MainTable.SetFldValue("AgentId", m_oConnState.loginInfo.agentId, index);
        MainTable.SetFldValue("AgentLogin", m_oConnState.loginInfo.agentLogin, index);
        MainTable.SetFldValue("AgentName", m_oConnState.loginInfo.agentName, index);
        MainTable.SetFldValue("AppNo", m_oConnState.loginInfo.appNo, index);
        MainTable.SetFldValue("LoginType", m_oConnState.loginInfo.loginType, index);
        // The time comes from the table helper, not from x.OpTime, so any OpTime set on the item
        // is ignored.
        MainTable.SetFldValueCurrentTime("OpTime", index); 
        // x fields
        MainTable.SetFldValue("LogType", x.LogType, index);
        MainTable.SetFldValue("FuncName", x.FuncName, index);
        // Mutates the caller's item: a 2500-character description is cut to its first 2000
        // characters both here and in x.OpDesc.
        if (x.OpDesc.Length > 2000)
            x.OpDesc = x.OpDesc.Substring(0, 2000);
        MainTable.SetFldValue("OpDesc", x.OpDesc, index);
        MainTable.SetFldValue("RtId", x.RtId, index);
        MainTable.SetFldValue("RcId", x.RcId, index);
        MainTable.SetFldValue("WiId", x.WiId, index);
        // An empty or null SQL text is written with the isNull state, so the column holds null
        // rather than an empty string.
        if (string.IsNullOrEmpty(x.SqlStmt))
            MainTable.SetFldValue("SqlStmt", "", index, false, null, Enum_FldValueState.isNull);
        else
            MainTable.SetFldValue("SqlStmt", x.SqlStmt, index);
    }

    /// <summary>
    /// Returns true only when the insert and the commit both succeed; errors are recorded with
    /// SetErr rather than thrown.
    /// </summary>
    public bool Add(ESLogItem x, IDBAccessor dba = null)
    {
        bool isRtAndCmtTransOK = false;
        try
        {
            // The row is built before the transaction starts, so the connection state is read even
            // if starting the transaction fails.
            _SetBO(x);

            // Joining the caller's accessor lets the insert share the caller's transaction instead
            // of running on its own.
            if (dba != null)            
                JoinTrans(dba);

            BeginTrans(ref isRtAndCmtTransOK);

            // The id is fetched through m_oDba after BeginTrans, so it is taken inside the same
            // transaction as the insert; 1 asks for a single id.
            string id = DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdLogId, 1);
            MainTable.SetFldValue("LogId", id);            

            bool rlt = Add();
            // Returning here skips CommitTrans; the finally block still calls EndTrans with the
            // flag as it stands.
            if (!rlt)
                return false;

            rlt = CommitTrans(ref isRtAndCmtTransOK);

            return rlt;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
        finally
        {
            // Runs on every exit: success, early false return or exception. It passes the flag
            // that BeginTrans and CommitTrans updated by reference.
            EndTrans(isRtAndCmtTransOK);
        }
    }
    
    /// <summary>
    /// Returns one page of the filtered log; rowCount and pageNo are passed by reference to
    /// GetRsOnePage, which can update them.
    /// </summary>
    public IESRecordset GetAll(CESType_FilterLog filter, ref int rowCount, int pageSize=0, int pageNo=0,
        string sortName="", CESEnum_OrdType sortType= CESEnum_OrdType.eOrderByNone,
        bool useDisp=true)
    {
        IESRecordset rs= new IESRecordset();

        string flds = "OpTime,UserName,AppName,FuncName,OpDesc,RtName,AgentName,LoginTypeDesc,Computer,Ip";
        // Expands the fixed column list into the select list, using display names when useDisp is
        // true.
        flds = MainTable.FldNames(default(EnumFldPrefix), true, false, false, false, flds, useDisp);

        System.DateTime dt = new System.DateTime(1900, 1, 1);
        // Removes filters left by earlier queries so that only this filter object shapes the
        // result.
        MainTable.ClearValuesAndFilter();
        if (filter.startDate> dt)
        {
            // An end date on or after the start extends to the last millisecond of the end day, so
            // a start and end on the same day cover that whole day. An end date before the start
            // is ignored and only the start bound applies.
            if (filter.endDate>= filter.startDate)
                MainTable.SetFilter("OpTime", filter.startDate, "between", filter.endDate.AddDays(1).AddMilliseconds(-1));
            else
                MainTable.SetFilter("OpTime", filter.startDate, ">=");
        }
        else if (filter.endDate>dt)
            MainTable.SetFilter("OpTime", filter.endDate.AddDays(1), "<");
        
        // The id and name lists are passed whole to SetFilterIn.
        if (!string.IsNullOrEmpty(filter.userIds))
            MainTable.SetFilterIn("UserId", filter.userIds);
        if (!string.IsNullOrEmpty(filter.userNames))
            MainTable.SetFilterIn("UserName", filter.userNames);
        if (!string.IsNullOrEmpty(filter.rtIds))
            MainTable.SetFilterIn("RtId", filter.rtIds);
        if (!string.IsNullOrEmpty(filter.rtNames))
            MainTable.SetFilterIn("RtName", filter.rtNames);

        // The computer and description filters use a like match instead of exact equality.
        if (filter.computer!="")
            MainTable.SetFilter("Computer", filter.computer,"like");
        if (filter.Desc != "")
            MainTable.SetFilter("OpDesc", filter.Desc, "like");

        // A non-empty rcIds list takes precedence, and emptyRcId is then not applied.
        if (filter.rcIds != "")
            MainTable.SetFilterIn("RcId", filter.rcIds);
        if (filter.emptyRcId && string.IsNullOrEmpty(filter.rcIds))
            MainTable.SetFilterNullOrEmpty("RcId");

        // order by
        string sql = SqlHelper.AddSquareBrackets(MainTable.Flds["OpTime".ToLower()].FldNameDisp) + " desc";
        if (!useDisp)
            sql = SqlHelper.AddSquareBrackets(MainTable.Flds["OpTime".ToLower()].FldAlias) + " desc";
        // Field keys are lower-case, so sortName matches regardless of case. An unknown name keeps
        // the default order, and a known one sorts ascending unless eOrderByDesc is given.
        if (!string.IsNullOrEmpty(sortName) && MainTable.Flds.ContainsKey(sortName.ToLower()))
        {
            sql = SqlHelper.AddSquareBrackets(MainTable.Flds[sortName.ToLower()].FldNameDisp);
            if (!useDisp)
                sql = SqlHelper.AddSquareBrackets(MainTable.Flds[sortName.ToLower()].FldAlias);
            if (sortType == CESEnum_OrdType.eOrderByDesc)
                sql += " desc";
        }

        int noPagePos = 0;
        rs = MainTable.GetRsOnePage(pageSize, ref pageNo, ref noPagePos, ref rowCount, flds, sql, false);

        // On failure the table's error is copied onto this object and null is returned, so callers
        // must check for null.
        if (rs == null)
            SetErr(MainTable.ErrInfo);
        return rs;
    }

    /// <summary>
    /// Writes every log row, with no filter, to vBakFile as UTF-8 tab-separated text, replacing any
    /// existing file.
    /// </summary>
    public bool SaveLog(string vBakFile)
    {
        ClearValuesAndFilter();

        IESRecordset rs = null;
        System.IO.StreamWriter sw = null;
        try
        {
            rs = MainTable.GetRs(false, "");
            // ThrowError leads into the catch below, so a failed read is reported as error 53702.
            if (rs == null)
                ThrowError(MainTable.ErrInfo);

            // An empty table returns success without creating or touching the backup file.
            if (rs.eof)
                return true;

            // Closed on the success path and disposed in the finally block on every path.
            sw = new System.IO.StreamWriter(vBakFile, false, Encoding.UTF8);

            // The header uses the same display names and column order as the data rows written
            // below.
            StringBuilder sb = new StringBuilder();
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_OpTime) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_UserName) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_Computer) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_AppName) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_FuncName) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_OpDesc) + "\t");            
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_RtName) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_AgentName) + "\t");
            sb.Append(GetDisplayName(Enum_DispName.ES_Log_Ip) + "\t");
            sw.WriteLine(sb.ToString());

            string s = "";
            while (!rs.eof)
            {                
                // A null OpTime becomes an empty cell; the remaining columns use their text form.
                s = rs.get_fields("OpTime")==null?"":rs.get_fields("OpTime").ToString();
                s = s + "\t";
                s = s + rs.get_fieldsText("UserName");
                s = s + "\t";
                s = s + rs.get_fieldsText("Computer");
                s = s + "\t";
                s = s + rs.get_fieldsText("AppName");
                s = s + "\t";
                s = s + rs.get_fieldsText("FuncName");
                s = s + "\t";
                s = s + rs.get_fieldsText("OpDesc");
                s = s + "\t";
                s = s + rs.get_fieldsText("RtName");
                s = s + "\t";
                s = s + rs.get_fieldsText("AgentName");
                s = s + "\t";
                s = s + rs.get_fieldsText("Ip");
                sw.WriteLine(s);
                rs.MoveNext();
            }

            sw.Close();

            return true;
        }
        catch (Exception ex)
        {
            // Any failure, including a file that cannot be created, is reported as error 53702
            // with the exception message.
            SetErr(53702, new string[] { ex.Message });
            return false;
        }
        finally
        {
            if (sw != null) sw.Dispose();
            if (rs != null) rs.Dispose();
        }
    }

    /// <summary>
    /// A failed backup stops the delete.
    /// </summary>
    public bool ClearLog(bool vSaveBackup = false, string vBakFile = "")
    {
        // Backup runs only when requested and given a path; a request with an empty path skips the
        // backup and still deletes.
        if (vSaveBackup && !string.IsNullOrEmpty(vBakFile) && !SaveLog(vBakFile))
            return false;

        // Resets the filter left by SaveLog before the delete filter is set.
        ClearValuesAndFilter();
        // Selects rows whose LogId is not empty, which here means all generated log rows.
        MainTable.SetFilter("LogId", "", "<>");
        
        return Delete();
    }

    /// <summary>
    /// Writes the rows matching the filter to fileName, replacing any existing file and holding it
    /// with FileShare.None while writing.
    /// </summary>
    public bool SaveSearchLogResult(CESType_FilterLog filter, string fileName)
    {
        // The file is opened before the try block, so a failure to open it reaches the caller as
        // an exception instead of an error result.
        System.IO.FileStream fs = System.IO.File.Open(fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None);        
        System.IO.StreamWriter sw = new System.IO.StreamWriter(fs);
        IESRecordset rs = null;
        try
        {
            int rowCount = 0;
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // Uses GetAll with its default page size, page number, sort and useDisp values.
            rs = GetAll(filter, ref rowCount);

            int i = 0;
            int j = 0;

            for(i=0;i<rs.fieldCount;i++)
            {   
                // The header lists the recordset's own field names, which can differ from the
                // display names that SaveLog uses.
                sb.Append(rs.get_fieldName(i) + "\t");
            }
            sw.WriteLine(sb.ToString());

            // Loops rowCount times, the count that GetAll reported, rather than testing eof.
            for (i = 0; i < rowCount; i++)
            {
                sb.Length = 0;
                for (j = 0; j < rs.fieldCount; j++)
                {
                    // Only string and date columns are written; a column of any other type is left
                    // out of the row but still appears in the header.
                    if (rs.get_fieldType(j) == ESDataTypes.ADString)
                    {
                        sb.Append(rs.get_fieldsText(j) + "\t");
                    }
                    else if (rs.get_fieldType(j) == ESDataTypes.ADDate)
                    {
                        sb.Append(rs.get_fields(j).ToString() + "\t");
                    }
                }
                sw.WriteLine(sb.ToString());
                rs.MoveNext();
            }
            sw.Flush();

            return true;
        }
        catch(Exception ex)
        {
            // Errors are stored as a custom message instead of an error number.
            SetErr(ex.Message, CESEnum_ErrType.Customed);
            return false;
        }
        finally
        {
            // Closes the writer and then the stream on every path; rs is disposed only if GetAll
            // returned one.
            sw.Close();
            fs.Close();
            sw.Dispose();
            fs.Dispose();
            if (rs != null) rs.Dispose();
        }
    }

    /// <summary>
    /// Appends every log row to vBakFile, creating the file if needed, with appDb as the first
    /// column and no header line, so several databases can share one file.
    /// </summary>
    public bool SaveAllLog(string vBakFile, string appDb)
    {
        ClearValuesAndFilter();

        IESRecordset rs = null;
        System.IO.StreamWriter sw = null;
        try
        {
            rs = MainTable.GetRs(false, "");
            if (rs == null)
                ThrowError(MainTable.ErrInfo);

            // As in SaveLog, an empty table returns success without opening the file.
            if (rs.eof)
                return true;

            System.IO.FileInfo fi = new System.IO.FileInfo(vBakFile);
            // AppendText writes UTF-8 and keeps existing content, unlike SaveLog, which
            // overwrites.
            sw = fi.AppendText();

            string s = "";
            while (!rs.eof)
            {
                // The column set differs from SaveLog: it adds UserLogin and the numeric LogType
                // and leaves out AppName, RtName and AgentName.
                s = appDb;
                s = s + "\t";
                s = s + (rs.get_fields("OpTime") == null ? "" : rs.get_fields("OpTime").ToString());
                s = s + "\t";
                s = s + rs.get_fieldsText("UserName");
                s = s + "\t";
                s = s + rs.get_fieldsText("UserLogin");
                s = s + "\t";
                s = s + (rs.get_fields("LogType") == null ? "" : rs.get_fields("LogType").ToString());
                s = s + "\t";
                s = s + rs.get_fieldsText("Computer");
                s = s + "\t";
                s = s + rs.get_fieldsText("FuncName");
                s = s + "\t";
                s = s + rs.get_fieldsText("OpDesc");
                s = s + "\t";
                s = s + rs.get_fieldsText("Ip");
                sw.WriteLine(s);
                rs.MoveNext();
            }

            sw.Close();

            return true;
        }
        catch (Exception ex)
        {
            // Failures are reported with the same 53702 error that SaveLog uses.
            SetErr(53702, new string[] { ex.Message });
            return false;
        }
        finally
        {
            if (sw != null) sw.Dispose();
            if (rs != null) rs.Dispose();
        }
    }
}
