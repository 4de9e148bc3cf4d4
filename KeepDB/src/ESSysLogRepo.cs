/*
 * Stores and reads a system operation log through the BOSet base, whose main table is ES_SysLog
 * and whose one-to-many ES_TaskSche sub table holds task run history. Writers follow one pattern:
 * clear values and filters, open a transaction, fill row 0 through _SetBO, save, then commit, with
 * EndTrans run in finally. ClearSysLog can call SaveSysLog first, which writes the log to a
 * tab-separated file and records its own entry. Readers set filters on a table and return a
 * recordset, or null after SetErr.
 */
using System;
using CLDBCommon;
using System.IO;

public class ESSysLogRepo : CLDBCommon.BOSet
{
    public ESSysLogRepo()
    {
        Init_();
    }

    public void Connect(CESTypeConnState st, string otherDB = "", string localDbKey = "")
    {
        base.Connect(st, "ESSystem", "");
    }

    protected override void Init_()
    {
        // Declares the main table and its four fields; the field names used here are the ones
        // every SetFldValue, SetFilter and column list below must match.
        SetMainTable("ES_SysLog", "", "", "", "", "ESSystem");

        AddFldInMain("LogId", ESDataTypes.esString, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "", 20, true);
        AddFldInMain("OpTime", ESDataTypes.esDateTime, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "");
        AddFldInMain("FuncName", ESDataTypes.esString, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "", 50);
        AddFldInMain("OpDesc", ESDataTypes.esString, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "", 500);

        // The sub table is only read in this class, through GetTaskHis; it is declared with
        // Enum_SaveAction.none.
        AddSubTable("ES_TaskSche", "ES_v_TaskSche", "", "", false, BOSet.Enum_SaveAction.none, BOSet.Enum_RelaType.One2Many, "ESSystem", "");
        AddFldInSub("ES_TaskSche", "SchNo", ESDataTypes.esInt, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "", 0, true);
        AddFldInSub("ES_TaskSche", "TaskId", ESDataTypes.esInt, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "");
        AddFldInSub("ES_TaskSche", "PTime", ESDataTypes.esDateTime, GetDisplayName(Enum_DispName.ES_v_TaskSche_pTime), "");
        AddFldInSub("ES_TaskSche", "ETime", ESDataTypes.esDateTime, GetDisplayName(Enum_DispName.ES_v_TaskSche_eTime), "");
        AddFldInSub("ES_TaskSche", "State", ESDataTypes.esInt, GetDisplayName(Enum_DispName.ES_HomeInfo_Id), "");
        AddFldInSub("ES_TaskSche", "Msg", ESDataTypes.esString, GetDisplayName(Enum_DispName.ES_v_TaskSche_msg), "", 1000);        
        AddFldInSub("ES_TaskSche", "Db", ESDataTypes.esString, "", "", 256);
    }

    protected override void GetBO_()
    {
    }

    protected override void SetBO_()
    {
    }

    //设置BO的值 - private unit function        
    private void _SetBO(ESLogItem log, int index = 0)
    {
        // Each write fills the row at the given index, 0 by default. OpTime is always stamped with
        // the current time, so no time value from the log item is used.
        MainTable.SetFldValue("LogId", log.LogId, log.LogId, index, null);
        MainTable.SetFldValueCurrentTime("OpTime", index);
        MainTable.SetFldValue("FuncName", log.FuncName, index);
        MainTable.SetFldValue("OpDesc", log.OpDesc, index);
    }

    //添加系统日志
    public bool Add(ESLogItem log)
    {
        // The trans flag is passed by ref to BeginTrans and CommitTrans, and the same flag goes to
        // EndTrans in finally on every exit path, including a failed save.
        bool trans = false;
        try
        {
            ClearValuesAndFilter();
            BeginTrans(ref trans);

            // One new id comes from the system id generator and is written back into the caller's
            // log item, so after the call the item carries the stored LogId.
            string id = DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdLogId, 1);
            log.LogId = id;
            _SetBO(log);

            bool b = MainTable.Add2DB();
            // ThrowError turns a failed save into the catch path, so the method reports failure as
            // false with the message kept by SetErr.
            if (!b) ThrowError(MainTable.ErrInfo);

            return CommitTrans(ref trans);
        }
        catch (Exception ex)
        {
            SetErr("Error in ESSysLogRepo.Add :" + ex.Message, CESEnum_ErrType.Customed);
            return false;
        }
        finally
        {
            EndTrans(trans);
        }
    }

    //获取全部日志
    public IESRecordset GetAll(CESType_FilterSysLog filter, ref int rowCount, int pageSize = 0, int pageNo = 0, string orderBy = "OpTime desc")
    {
        try
        {
            ClearValuesAndFilter();

            //日期
            if (filter.StartDate > filter.EndDate) filter.EndDate = DateTime.MinValue;

            if (filter.StartDate != DateTime.MinValue && filter.EndDate != DateTime.MinValue)
            {
                if (filter.StartDate <= filter.EndDate)
                    MainTable.SetFilter("OpTime", filter.StartDate.Date, "between", filter.EndDate.Date.AddDays(1).AddSeconds(-1));
            }
            else if (filter.StartDate != DateTime.MinValue)
                MainTable.SetFilter("OpTime", filter.StartDate, ">=");
            else if (filter.EndDate != DateTime.MinValue)
                MainTable.SetFilter("OpTime", filter.EndDate.AddDays(1), "<");

            //条件Desc
            if (!string.IsNullOrEmpty(filter.Desc)) MainTable.SetFilter("OpDesc", filter.Desc, "like");

            int pageCount = 0;
            // rowCount reaches the caller through ref. The adjusted pageNo and the pageCount stay
            // local.
            IESRecordset rs = MainTable.GetRsOnePage(pageSize, ref pageNo, ref pageCount, ref rowCount, "OpTime,FuncName,OpDesc", orderBy);
            if (rs == null) ThrowError(MainTable.ErrInfo);
            return rs;
        }
        catch (Exception ex)
        {
            SetErr("Error in ESSysLogRepo.GetAll:" + ex.Message, CESEnum_ErrType.Customed);
            return null;
        }
    }

    //清空操作记录
    /// <summary>
    /// 清空Log
    /// </summary>
    public bool ClearSysLog(bool saveBackUp = false, string bkFilePath = "")
    {
        bool trans = false;
        try
        {
            ClearValuesAndFilter();
            BeginTrans(ref trans);

            // When a backup is asked for, a failed save stops the clear before any row is deleted.
            if (saveBackUp && !SaveSysLog(bkFilePath)) return false;

            bool b = MainTable.Delete();
            if (!b) ThrowError(MainTable.ErrInfo);

            //记录日志
            ESLogItem log = new ESLogItem(ResourceExternal.Name(26703), ResourceExternal.Name(26703), CESEnum_AppNo.ExcelClient, CESEnum_LogType.UserOperation, "");
            log.LogId = DBHelper.GetSysId_s(st, CESEnum_SysId.SysIdLogId, 1);
            _SetBO(log);
            b = MainTable.Add2DB();
            if (!b) ThrowError(MainTable.ErrInfo);

            return CommitTrans(ref trans);
        }
        catch (Exception ex)
        {
            SetErr("Error In ESSysLogRepo.ClearSysLog:" + ex.Message, CESEnum_ErrType.Customed);
            return false;
        }
        finally
        {
            EndTrans(trans);
        }
    }

    public bool SaveSysLog(string bkFilePath)
    {
        FileStream fs = null;
        StreamWriter sw = null;
        bool trans = false;
        try
        {
            ClearValuesAndFilter();
            BeginTrans(ref trans);

            bool b = MainTable.GetList(false, "OpTime,FuncName,OpDesc");
            if (!b) ThrowError(MainTable.ErrInfo);

            // FileMode.Create overwrites an existing file, and FileShare.None locks it against
            // other opens while writing.
            fs = File.Open(bkFilePath, FileMode.Create, FileAccess.Write, FileShare.None);
            sw = new StreamWriter(fs);

            for (int i = 0; i < MainTable.RecordNum; i++)
            {
                // One line per row: OpTime, FuncName and OpDesc separated by tabs.
                sw.WriteLine(MainTable.GetFldValue<DateTime>("OpTime", i) + "\t" + MainTable.GetFldValue<string>("FuncName", i) + "\t" + MainTable.GetFldValue<string>("OpDesc", i));
            }
            // The file is closed before the database entry is added, so the backup file is
            // complete even if that entry fails.
            sw.Close();
            fs.Close();

            //记录日志
            ClearValuesAndFilter();
            ESLogItem log = new ESLogItem(ResourceExternal.Name(26701), ResourceExternal.Name(26701), CESEnum_AppNo.ExcelClient, CESEnum_LogType.UserOperation, "");
            log.LogId = DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdLogId, 1);
            _SetBO(log);
            b = MainTable.Add2DB();
            if (!b) ThrowError(MainTable.ErrInfo);

            return CommitTrans(ref trans);
        }
        catch (Exception ex)
        {
            // On failure the writer and stream are closed here, since finally only ends the
            // transaction.
            if (sw != null) sw.Close();
            if (fs != null) fs.Close();

            SetErr("Error in ESSysLogRepo.SaveSysLog:" + ex.Message, CESEnum_ErrType.Customed);
            return false;
        }
        finally
        {
            EndTrans(trans);
        }
    }

    //获取任务执行情况
    public IESRecordset GetTaskHis(int taskId)
    {
        try
        {
            ClearValuesAndFilter();
            BOTable tableTaskHis = SubTable("ES_TaskSche");
            // Rows match on both the task id and the Db column equal to the connection's current
            // database, newest PTime first.
            tableTaskHis.SetFilter("TaskId", taskId);
            tableTaskHis.SetFilter("Db", st.db);
            IESRecordset rs = tableTaskHis.GetRs(false, "PTime,ETime,State,Msg", " PTime desc ");
            if (rs == null) ThrowError(tableTaskHis.ErrInfo);
            return rs;
        }
        catch (Exception ex)
        {
            SetErr("Error in ESSysLogRepo.GetTaskHis:" + ex.Message, CESEnum_ErrType.Customed);
            return null;
        }
    }
}
