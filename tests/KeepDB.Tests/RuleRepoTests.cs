using System;
using System.Linq;
using CLDBCommon;
using Xunit;

// The formulas of 60-formulas.sql through cRuleBaseRepo and the repositories of each kind.
[Collection("db")]
public class RuleRepoTests
{
    private static T Repo<T>() where T : ESRepoBase, new()
    {
        T r = new T();
        r.Connect(Db.State());
        return r;
    }

    [Fact]
    public void QryRule_SavedReadBackOrderedAndDeleted()
    {
        cRuleQryRepo r = Repo<cRuleQryRepo>();
        cRuleQry q = new cRuleQry { RtId = "2", RuleName = "t_取员工号", Op = "0,1", RuleSpec = "<q t=\"Staff\" f=\"StaffNo\" s=\"\"/>", DestTabLocalName = "Staff" };
        q.FillManner.RttIdDest = 1;
        q.FillManner.Add(new ESRuleQry_FillItem { FldName = "StaffNo", RtfIdDest = 1 });
        r.Delete(r.GetAll(new CESType_FilterRule { rtIds = "2", Names = q.RuleName })?.Find(x => true)?.RuleId ?? "");
        Assert.True(r.Add(q), r.ErrDescription);
        Assert.False(r.Add(new cRuleQry { RtId = "2", RuleName = q.RuleName }));  // the name is taken on its template

        cRuleQry back = r.GetOne(q.RuleId);
        Assert.Equal("StaffNo", back.FillManner[0].FldName);
        Assert.Equal(1, back.FillManner.RttIdDest);
        Assert.Equal(q.RuleSpec, back.RuleSpec);
        Assert.Equal(3, back.AppOrder);

        cRuleBaseRepo b = Repo<cRuleBaseRepo>();
        Assert.True(b.SetRuleOrder(q.RuleId + ",R009,R008"));
        cRules all = b.GetAll(new CESType_FilterRule { rtIds = "2" });
        Assert.Equal(new[] { q.RuleId, "R009", "R008" }, all.ConvertAll(x => x.RuleId).ToArray());
        Assert.True(b.Delete(back));
        Assert.Null(r.GetOne(q.RuleId));
        Assert.True(b.SetRuleOrder("R008,R009"));
    }

    [Fact]
    public void RulesOfAKind_ByIdsOrTemplate()
    {
        Assert.Equal("Staff", Repo<cRuleUpdRepo>().GetList("R002")[0].DestTab);
        Assert.Equal("2", Repo<cRuleNewCaseRepo>().GetAll(new CESType_FilterRule { rtIds = "1" })[0].DestRtId);
        Assert.Empty(Repo<cRuleDelCaseRepo>().GetAll(new CESType_FilterRule { rtIds = "2" }));
    }

    [Fact]
    public void FetchRule_RunsOnTheFormsValuesAndInputs()
    {
        cESM m = new cESM();
        m.Connect(Db.State());
        Assert.True(m.RefreshTmp("1"), m.ErrDescription);
        IDBAccessor dba = Db.Dba();
        string sql = "delete from T1 where kk='t_kk'";
        dba.ExecSql(ref sql);
        sql = "insert into T1 (kk,F1) values ('t_kk','S002')";
        dba.ExecSql(ref sql);
        ESRtTableRepo tr = Repo<ESRtTableRepo>();
        cRuleAgent a = new cRuleAgent();
        a.Connect(Db.State());
        a.InitForApp("1", 1, "", "t_kk", "", tr.GetRtTablesOnRt("1", true), null);
        string spec = "<q t=\"Staff\" f=\"StaffName\" s=\"StaffNo\" c=\"StaffNo &gt;= 本报表.Staff.StaffNo and StaffNo &lt;= 'S003' and Salary &lt; {?max:1}\"/>";
        Assert.Equal("<vars><t name=\"Staff\"><f id=\"1\" name=\"StaffNo\" /></t></vars>", a.getRepVar(spec));
        Assert.Equal("max:1", a.getInputVar(spec));
        a.InputVar = "max:9000";
        IESRecordset rs = a.ApplySimple(spec, CESRunRuleType.Execute, 1, "", "", "1", "t_kk", null);
        Assert.True(rs != null, a.ErrDescription);
        Assert.Equal("王五", rs.get_fieldsText(0));   // S002 earns more than 9000, S001 comes before it
        Assert.Equal(1, rs.rowCount);
        Assert.True(a.AnswerIsTrue("本报表.Staff.StaffNo = 'S002'", "1", "", "t_kk", ""));
        Assert.False(a.AnswerIsTrue("本报表.Staff.Nope = 1", "1", "", "t_kk", ""));
        Assert.NotEqual(0, a.ErrNumber);   // an unknown field is an error, not a false condition
        sql = "delete from T1 where kk='t_kk'";
        dba.ExecSql(ref sql);
    }

    [Fact]
    public void WriteRules_AddUpdateAndDeleteRowsAndRecordsByTheForm()
    {
        cESM m = new cESM();
        m.Connect(Db.State());
        Assert.True(m.RefreshTmp("1"), m.ErrDescription);
        IDBAccessor dba = Db.Dba();
        string sql = "delete from T1 where kk='u_kk'; delete from Staff where RcId=990007; insert into T1 (kk,F1) values ('u_kk','U7'); insert into Staff (RcId,StaffNo,StaffName,Salary) values (990007,'U7','u',10)";
        dba.ExecSql(ref sql);
        cRuleAgent a = new cRuleAgent();
        a.Connect(Db.State());
        a.InitForApp("1", 1, "", "u_kk", "", Repo<ESRtTableRepo>().GetRtTablesOnRt("1", true), null);
        const string mine = "StaffNo = 本报表.Staff.StaffNo";
        cRuleUpd r = new cRuleUpd { DestTab = "Staff", UpdSpec = "<fs><f n=\"Salary\" v=\"Salary+1\"/></fs>", FilterCond = mine };
        Assert.True(a.ApplyUpd(r, "u_kk"), a.ErrDescription);
        using (IESRecordset rs = dba.ExecQuery("select Salary from Staff where StaffNo='U7'", null))
            Assert.Equal(11.0, Convert.ToDouble(rs.get_fields(0)));
        r.FilterCond = "StaffNo = 本报表.Staff.Nope";
        Assert.False(a.ApplyUpd(r, "u_kk"));   // an unknown field of the form is an error
        // 删除明细 deletes the rows of the records whose one-row table its condition (as the 表达式 editor writes it) matches
        DropTemplates("t69d出库单", "t69d出库明细");
        Template("t69d出库", "t69d出库单", "t69d出库明细");
        Db.Exec(dba, "insert into t69d出库单 (RcId,单号) values (991,'U7'),(992,'P2'); insert into t69d出库明细 (RcId,品名,ExcelServerRn) values (991,'甲',1),(991,'乙',2),(992,'丙',1)");
        Assert.True(a.ApplyDelDetail(new cRuleDelDetail { DestTab = "t69d出库明细", FilterCond = "t69d出库单.单号 = Staff.StaffNo" }, "u_kk"), a.ErrDescription);
        Assert.Equal(new[] { "丙" }, Rows("select 品名 from t69d出库明细"));
        DropTemplates("t69d出库单", "t69d出库明细");
        // a record of template 1 made from the form's number, then deleted by it
        const string made = "StaffNo = concat(本报表.Staff.StaffNo,'-n')";
        Assert.True(a.ApplyNewCase(new cRuleNewCase { DestRtId = "1", FldSpec = "<fs><f n=\"Staff.StaffNo\" v=\"concat(本报表.Staff.StaffNo,'-n')\"/><f n=\"Staff.StaffName\" v=\"'n'\"/></fs>" }, "u_kk"), a.ErrDescription);
        Func<string> count = () => { using (IESRecordset rs = dba.ExecQuery("select count(*) from Staff s join ES_RepCase c on c.RcId=s.RcId and c.RtId='1' and c.CreUid=1 where StaffNo='U7-n'", null)) return Convert.ToString(rs.get_fields(0)); };
        Assert.Equal("1", count());
        Assert.True(a.ApplyDelCase(new cRuleDelCase { DestRtId = "1", FilterCond = made }, "u_kk"), a.ErrDescription);
        Assert.Equal("0", count());
        Assert.False(a.ApplyNewCase(new cRuleNewCase { DestRtId = "2" }, "u_kk"));   // template 2 has no tables
        sql = "delete from T1 where kk='u_kk'; delete from Staff where RcId=990007";
        dba.ExecSql(ref sql);
    }

    /// <summary>
    /// A template name with the one-row table head (单号 in B1) and the table by row lines (品名, 数量 in A5:B6, 可向下扩展), made by
    /// 创建 as the designer makes them (saveRegFldsTable, PlaceFields, ES_Rtt's style, ESRtTableRepo.Create), a table made already
    /// placed as it is (选择区域 on a table of its 数据表 list); its id.
    /// </summary>
    private static string Template(string name, string head, string lines)
    {
        cTmpRepo tr = Repo<cTmpRepo>();
        cESM m = new cESM();
        m.Connect(Db.State());
        ESRtTableRepo r = Repo<ESRtTableRepo>();
        string rtId = "";
        Assert.True(tr.Create(name, 1, ref rtId), tr.ErrDescription);
        foreach (object[][] t in new[] { new[] { new object[] { head }, new object[] { "单号", 1, 2, 1, 2, "B1" } },
            new[] { new object[] { lines }, new object[] { "品名", 5, 1, 6, 1, "A5:A6" }, new object[] { "数量", 5, 2, 6, 2, "B5:B6" } } })
        {
            ESDBTable had = Repo<ESDBTableRepo>().GetOne((string)t[0][0], true), dt = had ?? new ESDBTable { Name = (string)t[0][0], RealName = (string)t[0][0], CanMap = true };
            if (had == null) foreach (object[] f in t.Skip(1)) dt.Fields.Add(new ESDBField { Name = (string)f[0], RealName = (string)f[0], InnerType = "nvarchar(50)", L = 50 });
            Assert.True(had != null || m.saveRegFldsTable(dt, dt.Name), m.ErrDescription);
            int rttId = r.PlaceFields(rtId, dt.Id, 1, "Sheet1", t.Skip(1).Select(f => new[] { (object)dt.Fields[(string)f[0]].Id }.Concat(f.Skip(1)).ToArray()).ToList());
            if (t.Length > 2) Db.Exec(Db.Dba(), "update ES_Rtt set Style=2,ExtDownward=1 where RttId=" + rttId);
            Assert.True(had != null || r.Create(new ESRtTable { DtId = dt.Id, Name = dt.Name }), r.ErrDescription);
        }
        return rtId;
    }

    /// <summary>The first column of the rows of sql.</summary>
    private static string[] Rows(string sql)
    {
        System.Collections.Generic.List<string> l = new System.Collections.Generic.List<string>();
        using (IESRecordset rs = Db.Dba().ExecQuery(sql))
            for (; !rs.eof; rs.MoveNext()) l.Add(rs.get_fieldsText(0));
        return l.ToArray();
    }

    /// <summary>The templates Template made go, with their tables.</summary>
    private static void DropTemplates(params string[] tables)
    {
        foreach (string t in tables)
        {
            Db.Exec(Db.Dba(), "drop table if exists [" + t + "]");
            Db.Exec(Db.Dba(), "delete from ES_DtFld where DtId in (select DtId from ES_Dt where DtName='" + t + "')");
            Db.Exec(Db.Dba(), "delete from ES_Dt where DtName='" + t + "'");
        }
        foreach (string rtId in Rows("select RtId from ES_Obj where Name like 't69d%'")) Repo<cTmpRepo>().Delete(rtId);
    }

    // 插入明细 from the form's table by row (its two rows in the local table, as the add-in puts them there) writes a row each
    // of them into 出库明细, under the record of 出库 whose 出库单 its condition (frmDgn_Rule_TableOnTmp's 匹配条件) matches, numbered
    // after the record's row; the other record gets none. 76: 出库明细 is on 调拨 too, and the rule, picked with 出库, writes under
    // 出库's records alone (before, under 调拨's record of that 单号 as well).
    [Fact]
    public void InsertDetail_WritesARowEachOfTheFormsRowsUnderTheRecordItsConditionMatches()
    {
        DropTemplates("t69d领料单", "t69d领料明细", "t69d出库单", "t69d出库明细", "t69d调拨单");
        try
        {
            string from = Template("t69d领料", "t69d领料单", "t69d领料明细");
            string to = Template("t69d出库", "t69d出库单", "t69d出库明细");
            Template("t69d调拨", "t69d调拨单", "t69d出库明细");
            IDBAccessor dba = Db.Dba();
            Db.Exec(dba, "insert into t69d调拨单 (RcId,单号) values (993,'P2'); insert into t69d出库单 (RcId,单号) values (991,'P1'),(992,'P2'); insert into t69d出库明细 (RcId,品名,数量,ExcelServerRn) values (992,'旧','1',1)");
            cESM m = new cESM();
            m.Connect(Db.State());
            Assert.True(m.RefreshTmp(from), m.ErrDescription);
            ESRtTables tabs = Repo<ESRtTableRepo>().GetRtTablesOnRt(from, true);
            ESRtTable head = tabs["t69d领料单"], lines = tabs["t69d领料明细"];
            Db.Exec(dba, "insert into T" + head.Id + " (kk,ExcelServerRn,F" + head.Fields[0].Id + ") values ('i_kk',1,'P2'); insert into T" + lines.Id + " (kk,ExcelServerRn,F"
                + lines.Fields["品名"].Id + ",F" + lines.Fields["数量"].Id + ") values ('i_kk',1,'螺丝','3'),('i_kk',2,'螺母','2')");
            cRuleAgent a = new cRuleAgent();
            a.Connect(Db.State());
            a.InitForApp(from, 1, "", "i_kk", "", tabs, null);
            Assert.True(a.ApplyInsDetail(new cRuleInsDetail { DestTab = "t69d出库明细", DestRtId = to, FilterCond = "单号 = t69d领料单.单号",
                FldSpec = "<fs><f n=\"品名\" v=\"t69d领料明细.品名\"/><f n=\"数量\" v=\"t69d领料明细.数量\"/></fs>" }, "i_kk"), a.ErrDescription);
            Assert.Equal(new[] { "992|1|旧|1", "992|2|螺丝|3", "992|3|螺母|2" },
                Rows("select concat(RcId,'|',ExcelServerRn,'|',品名,'|',数量) from t69d出库明细 order by RcId,ExcelServerRn"));
        }
        finally { DropTemplates("t69d领料单", "t69d领料明细", "t69d出库单", "t69d出库明细", "t69d调拨单"); }
    }

    // The codes of when a rule runs agree across the dialogs' enums: a fetch rule's are the check boxes'
    // indices (CESEnum_RuleQryOp), a write-back rule's those its dialogs write (ERuleOp); a quick button's rule is one
    // run by hand.
    [Fact]
    public void RuleOpCodes_AreTheDialogsCodes()
    {
        Assert.Equal(new[] { 0, 1, 2, 3, 4, 5, 6, 7, 8, 9 }, new[] { enumRuleOP.enumRule_Change_manualApply, enumRuleOP.enumRule_Change_tjOK,
            enumRuleOP.enumRule_Change_openNew, enumRuleOP.enumRule_Change_openEdit, enumRuleOP.enumRule_Change_openReadOnly,
            enumRuleOP.enumRule_Change_beforeSaveFirst, enumRuleOP.enumRule_Change_openReadOnlyAfterSave, enumRuleOP.enumRule_Change_beforeSaveEdit,
            enumRuleOP.enumRule_Change_beTimeJudgeStart, enumRuleOP.enumRule_Change_TurnOFF }.Select(o => (int)o));
        Assert.Equal(new[] { ERuleOp.EROP_CREATE, ERuleOp.EROP_SAVE, ERuleOp.EROP_DEL, ERuleOp.EROP_MANUAL }.Select(o => (int)o),
            new[] { Enum_RuleOp.RuleOpNew, Enum_RuleOp.RuleOpEdit, Enum_RuleOp.RuleOpDel, Enum_RuleOp.RuleOpApp }.Select(o => (int)o));
        Assert.Equal(((int)enumRuleOP.enumRule_Change_manualApply).ToString(), CesRuleOp.ChgValue);
        Assert.Equal(((int)Enum_RuleOp.RuleOpApp).ToString(), CesRuleOp.ChgDtRow);
    }

    // A rule runs at a time its Op holds in its kind's codes, never when 停用; on a template with a workflow only at
    // the tasks it names (none named: never).
    [Fact]
    public void Rule_RunsAtItsTimesAndTasks()
    {
        cRuleQry q = new cRuleQry { Op = "0,2", WftIds = "2" };
        Assert.True(q.IsFetch() && q.RunsAt((int)enumRuleOP.enumRule_Change_openNew, 2, true));
        Assert.False(q.RunsAt((int)enumRuleOP.enumRule_Change_openNew, 1, true));
        Assert.True(q.RunsAt((int)enumRuleOP.enumRule_Change_openNew, 0, false));
        Assert.False(new cRuleQry { Op = "2" }.RunsAt((int)enumRuleOP.enumRule_Change_openNew, 1, true));
        Assert.False(new cRuleUpd { Op = "7,9" }.RunsAt((int)ERuleOp.EROP_PRINT, 0, false));
        Assert.False(new cRuleUpd().IsFetch());
        Assert.True(new cRuleProcedure { RuleType = (int)KeepDB.Enum_RuleType.esDBProxy }.IsFetch());   // frmDgn_RuleProcedure's fetch page
    }

    // The seed's formulas hold the codes of their times as their dialogs write them: 取员工 at 修改（或办理）打开时,
    // 删除供应商 at 删除时, 取供应商员工 at 新建打开时, the others by hand; on 员工登记 at its tasks 填写 and 审批. 取员工's
    // condition (the dialog's 条件) is the one its query holds.
    [Fact]
    public void SeedRules_RunAtTheirTimesAtTheTemplatesTasks()
    {
        cRules all = Repo<cRuleBaseRepo>().GetAll(new CESType_FilterRule { Ids = "R001,R002,R003,R004,R005,R006,R007,R008,R009" });
        Func<string, int, bool> at = (id, op) => all.Find(r => r.RuleId == id).RunsAt(op, 2, id != "R008" && id != "R009");
        Assert.True(at("R001", (int)enumRuleOP.enumRule_Change_openEdit) && at("R006", (int)ERuleOp.EROP_DEL) && at("R008", (int)enumRuleOP.enumRule_Change_openNew));
        Assert.Equal(new[] { "R002", "R003", "R004", "R005", "R007", "R009" }, all.Where(r => at(r.RuleId, (int)Enum_RuleOp.RuleOpApp)).Select(r => r.RuleId).OrderBy(id => id));
        Assert.Contains("c=\"" + all.Find(r => r.RuleId == "R001").FilterCond + "\"", Repo<cRuleQryRepo>().GetOne("R001").RuleSpec);
    }

    // The seed changes no formula already there: 取供应商员工 saved at 手动应用 (0), as its dialog saves it, stays so when
    // start-db.sh loads the scripts again (60-formulas.sql loaded it again at each start).
    [Fact]
    public void SeedRules_KeepTheDesignersTimeAtTheNextStart()
    {
        cRuleQryRepo q = Repo<cRuleQryRepo>();
        cRuleQry r = q.GetOne("R008");
        r.Op = "0";
        Assert.True(q.Update(r), q.ErrDescription);
        try
        {
            StartDb();
            Assert.Equal("0", q.GetOne("R008").Op);
        }
        finally
        {
            r.Op = "2";
            Assert.True(q.Update(r), q.ErrDescription);
        }
    }

    // The seed changes no row already there: 员工登记's 审批 saved with 可退给 and 允许批量办理 off (ReturnType and CanReturn 0,
    // as the workflow designer's 保存 writes them) stays so when start-db.sh loads the scripts again (57-workbench/61-workflow-designer/66b-import-wizard set them
    // at each start), and so does StaffNo no longer a key (66b-import-wizard).
    [Fact]
    public void SeedTask_KeepsSendBackTurnedOffAtTheNextStart()
    {
        cWorkflowRepo r = Repo<cWorkflowRepo>();
        cWorkflow wf = r.GetFull("1");
        wf.Tasks.ItemById(2).ReturnType = CESEnum_wfTaskReturnType.wfReturnNone;
        wf.Tasks.ItemById(2).CanBatchDealWi = false;
        Assert.True(r.Save(wf), r.ErrDescription);
        Db.Exec(Db.Dba(), "update ES_DtFld set IsPk=0 where FldId=1");
        try
        {
            StartDb();
            Assert.Equal("0:0:0", Db.Dba().ExecQuery("select concat(CanReturn,':',ReturnType,':',CanBatchDealWi) from ES_wfTask where TId=2").get_fieldsText(0));
            Assert.Equal("0", Db.Dba().ExecQuery("select IsPk from ES_DtFld where FldId=1").get_fieldsText(0));
        }
        finally
        {
            wf.Tasks.ItemById(2).ReturnType = CESEnum_wfTaskReturnType.wfReturnToSender;
            wf.Tasks.ItemById(2).CanBatchDealWi = true;
            Assert.True(r.Save(wf), r.ErrDescription);
            Db.Exec(Db.Dba(), "update ES_DtFld set IsPk=1 where FldId=1");
        }
    }

    // 供应商登记 given to a role alone (属性 → 权限) is not given back to everyone when start-db.sh loads the scripts
    // again (52-templates-workflows-queries.sql wrote its ES_TmpAcl row for everyone at each start); nor once given to nobody.
    [Fact]
    public void SeedTemplate_KeepsItsRightsAtTheNextStart()
    {
        cTmpRepo t = Repo<cTmpRepo>();
        cTmp tmp = new cTmp();
        Assert.True(t.GetAcl(tmp, "供应商登记"), t.ErrDescription);
        cBOAcl acl = tmp.Acl;
        tmp.Acl = new cBOAcl { new cBOAci { RoleId = 9064, C = true, R = true } };
        Assert.True(t.SaveAcl(tmp, 1), t.ErrDescription);
        try
        {
            StartDb();
            Assert.Equal("0", Db.Dba().ExecQuery("select count(*) from ES_TmpAcl where RtId='2' and RoleId=0").get_fieldsText(0));
            // Its rights all taken away stay so (the seed gave them back where it found none)
            tmp.Acl = new cBOAcl();
            Assert.True(t.SaveAcl(tmp, 1), t.ErrDescription);
            StartDb();
            Assert.DoesNotContain(Repo<cMenuRepo>().GetAll(1, 0), m => m.Name == "供应商登记");
        }
        finally
        {
            tmp.Acl = acl;
            Assert.True(t.SaveAcl(tmp, 1), t.ErrDescription);
        }
    }

    private static void StartDb()
    {
        using (System.Diagnostics.Process p = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("bash",
            System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../KeepDB/db/start-db.sh")) { UseShellExecute = false }))
        {
            p.WaitForExit();
            Assert.Equal(0, p.ExitCode);
        }
    }
}

// A stored-procedure formula takes its parameters from the database and is saved and read back with them.
[Collection("db")]
public class RuleProcedureTests
{
    [Fact]
    public void ProcedureRule_ParamsReadSavedAndReadBack()
    {
        cRuleProceduresRepo r = new cRuleProceduresRepo();
        r.Connect(Db.State());
        cRuleProcedure p = new cRuleProcedure { RtId = "1", RuleName = "t_人数", Op = "0" };
        Assert.False(r.GetSqlObjectInfo("p_nope", p));
        Assert.True(r.GetSqlObjectInfo("p_StaffCount", p), r.ErrDescription);
        Assert.Equal("minSalary,cnt", string.Join(",", p.ParamSet.ConvertAll(x => x.Name)));
        Assert.True(p.ParamSet[1].IsOutput);
        Assert.Equal("", p.SqlObjectInfo.RecordsetCols);   // a procedure: its output parameters fill the form
        p.ParamSet[0].InputExpr = "8000";
        p.ParamSet[1].FillItem.RtfIdDest = 4;
        foreach (cRuleProcedure o in r.GetAll(new CESType_FilterRule { rtIds = "1", Names = p.RuleName })) r.Delete(o.RuleId);
        Assert.True(r.Add(p), r.ErrDescription);
        cRuleProcedure back = r.GetOne(p.RuleId);
        Assert.Equal("p_StaffCount", back.SqlObjectInfo.Name);
        Assert.Equal("8000", back.ParamSet[0].InputExpr);
        Assert.Equal(4, back.ParamSet[1].FillItem.RtfIdDest);
        Assert.True(r.Delete(p.RuleId));
    }

    /// <summary>A procedure called as the macros and procedure formulas call it gives its output parameter's value back (p_StaffCount: staff earning 9000 or more, 李四).</summary>
    [Fact]
    public void ProcedureCall_GivesItsOutputParameterBack()
    {
        cESM m = new cESM();
        m.Connect(Db.State());
        object[] args = { 9000.0, 0 };
        IESRecordset rs = null;
        Assert.True(m.ExecProcedure("p_StaffCount", 2, ref rs, args), m.ErrDescription);
        Assert.Equal(1, Convert.ToInt32(args[1]));
    }
}

// A WebApi reader formula over the seeded WebApi 员工信息 keeps what it sends and how it fills the form.
[Collection("db")]
public class RuleWebApiTests
{
    [Fact]
    public void WebApiReaderRule_SavedAndReadBack()
    {
        ESWebApiRepo w = new ESWebApiRepo();
        w.Connect(Db.State());
        ESWebApi api = w.GetOne(1, true);
        Assert.Equal("staffNo", api.RequestQueryParams.Flds[0].FldName);   // the urlParam table is the query's parameters
        Assert.Equal("data", api.ResponseTabs[0].TabName);
        Assert.Null(w.GetOne(99, true));
        cRuleWebApiReaderRepo r = new cRuleWebApiReaderRepo();
        r.Connect(Db.State());
        cRuleWebApiReader q = new cRuleWebApiReader { RtId = "1", RuleName = "t_取员工信息", Op = "7", WebApiIdDest = 1, WebApiNameDest = api.Name };
        q.FillMannerReq.Add(1, "staffNo", "本报表.Staff.StaffNo", CESEnum_BaseType.esBaseTypeString);
        q.FillManner.Add(new ESRuleQry_FillItem { FldName = "StaffName", RtfIdDest = 2, Expr = "data.name" });
        foreach (cRuleWebApiReader o in r.GetAll(new CESType_FilterRule { rtIds = "1", Names = q.RuleName })) r.Delete(o.RuleId);
        Assert.True(r.Add(q), r.ErrDescription);
        cRuleWebApiReader back = r.GetOne(q.RuleId);
        Assert.Equal("本报表.Staff.StaffNo", back.FillMannerReq.ItemById(1).Expr);
        Assert.Equal("data.name", back.FillManner[0].Expr);
        Assert.Equal((int)KeepDB.Enum_RuleType.eRuleWebApiReader, back.RuleType);
        Assert.True(r.Delete(q.RuleId));
    }
}
