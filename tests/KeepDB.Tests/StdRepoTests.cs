using System.Linq;
using CLDBCommon;
using ESCore;
using Xunit;

[Collection("db")]
public class StdRepoTests
{
    private static T Repo<T>() where T : ESRepoBase, new()
    {
        T r = new T();
        r.Connect(Db.State());
        Db.Exec(Db.Dba(), "delete from ES_Std where StdId>5 and BuiltIn=0");
        Db.Exec(Db.Dba(), "delete from ES_StdClass where ClassId>2");
        return r;
    }

    // The designer's list of standards (frmDgn_SelectStd): each kind as its own class, with
    // its class path; a type filter, excluded or as a list.
    [Fact]
    public void FillStds_GetAll_KindsPathsAndTypeFilters()
    {
        ESFillStdRepo r = Repo<ESFillStdRepo>();
        ESFillStds all = r.GetAll(new CESType_FilterDropdown());
        Assert.True(all != null, r.ErrDescription);
        Assert.Equal(8, all.Count); // with the three system variables
        Assert.Equal("男\n女", Assert.IsType<ESStdDropdown>(all.ItemById(2)).Def);
        ESStdList list = Assert.IsType<ESStdList>(all.ItemById(3));
        Assert.Equal("ES_Dept", list.Ds.DtName);
        Assert.Equal("部门名称", list.ListFld("2").DispName);
        Assert.True(list.ListFld(1).IsReturnText);
        Assert.Equal("HT{yyyy}-####", Assert.IsType<ESStdAutoId>(all.ItemById(1)).Pattern);
        Assert.Equal(".1.", all.ItemById(1).Path);
        Assert.Equal("通用规范", all.ItemById(1).ClassFullName);

        Assert.Equal(7, r.GetAll(new CESType_FilterDropdown { stdType = CESEnum_StdType.BarCode2d, StdTypeIsExcludeFilter = true }).Count);
        Assert.Equal(2, r.GetAll(new CESType_FilterDropdown { StdTypes = "4,5" }).Count);
    }

    // Save-as (frmDgn_SelectStd.btnSaveAs): a taken name is refused with the reason in msg; the
    // copy keeps the definition under the new name; GetOne takes a name or an id.
    [Fact]
    public void Dropdown_CheckUniqueSaveAsDelete()
    {
        ESStdDropdownRepo r = Repo<ESStdDropdownRepo>();
        string msg = "";
        Assert.False(r.CheckUnique(new ESStdDropdown { Name = "性别" }, ref msg));
        Assert.Contains("性别", msg);
        Assert.False(r.CheckUnique(new ESStdDropdown { Name = " " }, ref msg));

        ESStdDropdown d = r.GetOne("性别");
        d.Name = "性别2";
        Assert.True(r.SaveAs(d), r.ErrDescription);
        Assert.NotEqual(2, d.Id);
        CLDBCommon.IESRecordset items = r.Execute(r.GetOne(d.Id));
        Assert.Equal(2, items.rowCount);
        Assert.Equal("男", items.get_fieldsText("Item"));
        Assert.False(r.Add(d));
        Assert.True(r.Delete("性别2"), r.ErrDescription);
        Assert.Null(r.GetOne("性别2"));
    }

    // An auto-id pattern's {yyyy}, {mm} are date parts (as GetMaxNumFromFldValue reads them); only
    // {field} is a form variable that frmDgn_FldStds asks to bind.
    [Fact]
    public void AutoId_DatePartsAreNoFormVariables()
    {
        ESStdAutoIdRepo r = Repo<ESStdAutoIdRepo>();
        ESStdAutoId a = new ESStdAutoId { Name = "T32编号", Pattern = "SN{yyyy}{mm}-{StaffNo}-####" };
        Assert.True(r.Add(a), r.ErrDescription);
        ESRtFieldRepo f = new ESRtFieldRepo();
        f.Connect(Db.State());
        ESRtField fld = new ESRtField();
        Assert.True(f.GetIdPart(fld, a.Id.ToString()), f.ErrDescription);
        Assert.Equal(new[] { 1, 3, 3, 1, 5, 1, 4 }, fld.FldIdBinds.Select(p => p.PartType));
        Assert.True(fld.HasBindFld);
    }

    // An auto-id a template field uses counts as used; the designer's "not referenced" list leaves it out.
    [Fact]
    public void AutoId_UsedByAFieldIsNotUnreferenced()
    {
        ESStdAutoIdRepo r = Repo<ESStdAutoIdRepo>();
        Db.Exec(Db.Dba(), "update ES_Rtf set StdId=1 where RtfId=1");
        try
        {
            Assert.True(r.CheckBeenUsed("1,3"));
            Assert.False(r.CheckBeenUsed("3"));
            ESFillStdRepo f = Repo<ESFillStdRepo>();
            Assert.Equal(0, f.GetNoRefInfo(CESEnum_StdType.AutoId).Count);
            Assert.Equal(7, f.GetNoRefInfo(CESEnum_StdType.Unknown).Count);
        }
        finally
        {
            Db.Exec(Db.Dba(), "update ES_Rtf set StdId=0 where RtfId=1");
        }
    }

    // Initialising an auto-id from a field's values (frmDgn_ShowInitAutoId, frmDgn_FldStds): the
    // highest number per prefix among the values that match the pattern.
    [Fact]
    public void AutoId_MaxNumFromFieldValues()
    {
        ESStdAutoIdRepo r = Repo<ESStdAutoIdRepo>();
        Db.Exec(Db.Dba(), "delete from Staff where RcId>=900");
        Db.Exec(Db.Dba(), "insert into Staff (RcId,StaffNo,StaffName) values (900,'HT2026-0007','a'),(901,'HT2025-0003','b'),(902,'HT2026-0002','c'),(903,'X1','d')");
        try
        {
            ESStdAutoId id = r.GetOne(1);
            Assert.True(r.GetMaxNumFromFldValue(id, "1", "1"), r.ErrDescription);
            Assert.Equal(new[] { "HT2025-0003>0004", "HT2026-0007>0008" }, id.IdRecs.ConvertAll(x => x.Prefix + x.MaxNumTxt + ">" + x.NextNumTxt).OrderBy(x => x).ToArray());
            Assert.True(r.InitMax(id), r.ErrDescription);
        }
        finally
        {
            Db.Exec(Db.Dba(), "delete from Staff where RcId>=900");
        }
    }

    // A new record takes the next number of its auto-id's prefix; one not kept gives it back (taken
    // again first), one kept keeps it.
    [Fact]
    public void AutoId_OrderedNumberIsGivenBackUnlessKept()
    {
        ESStdAutoIdRepo r = Repo<ESStdAutoIdRepo>();
        ESStdAutoId a = new ESStdAutoId { Name = "T43号", Pattern = "T{yy}{Dept}-##" };
        Assert.True(r.Add(a), r.ErrDescription);
        System.Collections.Generic.Dictionary<string, string> v = new System.Collections.Generic.Dictionary<string, string> { { "Dept", "HR" } };
        string p = "T" + System.DateTime.Now.ToString("yy") + "HR-";
        try
        {
            Assert.Equal(p + "01", r.Order(a.Id, "94301", "S1", v));
            Assert.Equal(p + "02", r.Order(a.Id, "94302", "S1", v));
            Db.Exec(Db.Dba(), "insert into ES_RepCase (RcId,RtId) values ('94302','1')");
            Assert.True(r.FreeOrdered("94301", "", "S1", null), r.ErrDescription);
            Assert.True(r.FreeOrdered("94302", "", "S1", null), r.ErrDescription);
            Assert.Equal(p + "01", r.Order(a.Id, "94303", "S1", v));
            Assert.Equal(p + "03", r.Order(a.Id, "94304", "S1", v));
        }
        finally
        {
            Db.Exec(Db.Dba(), "delete from ES_RepCase where RcId='94302'");
            Db.Exec(Db.Dba(), "delete from ES_StdAutoIdOrder where StdId=" + a.Id);
            Db.Exec(Db.Dba(), "delete from ES_StdAutoIdMax where StdId=" + a.Id);
            r.Delete(a.Id);
        }
    }

    // The class order dialog (frmDgn_StdClassOrder) numbers the sub-classes; a class that holds
    // standards can't be deleted.
    [Fact]
    public void StdClass_UpdateSubOrderAndDeleteItem()
    {
        ESStdClassRepo r = Repo<ESStdClassRepo>();
        Db.Exec(Db.Dba(), "insert into ES_StdClass (ClassId,Name,SuperId,StdType,SubOrder) values (3,'A',1,3,1),(4,'B',1,3,2)");
        Assert.True(r.UpdateSubOrder(1, "4,3", CESEnum_StdType.Dropdown), r.ErrDescription);
        ESStdClass cs = r.GetAll(CESEnum_StdType.Dropdown);
        Assert.Equal(new[] { "通用规范", "通用规范,B", "通用规范,A" }, new[] { cs[0].FullName, cs[1].FullName, cs[2].FullName });
        Assert.Equal(".1.4.", cs[1].Path);
        Assert.False(r.DeleteItem(1));
        Assert.True(r.DeleteItem(3), r.ErrDescription);
    }

    // Verify (frmDgn_EditExpText): the position of an unclosed bracket or an unknown function.
    [Fact]
    public void Expression_Verify()
    {
        cExpressionWrapper e = new cExpressionWrapper();
        string res = "";
        int pos = 0;
        Assert.True(e.Verify(0, " Left(<登录名>,2) <> 'a(' ", ref res, false, ref pos), e.ErrDescription);
        Assert.Equal("Left(<登录名>,2) <> 'a('", res);
        Assert.False(e.Verify(0, "Len((x)", ref res, false, ref pos));
        Assert.Equal(4, pos);
        Assert.False(e.Verify(0, "a + Foo(1)", ref res, false, ref pos));
        Assert.Equal(5, pos);
    }

    // Registering a folder (frmAdm_NFSRegFolder): a name taken on the server and a path nested in
    // another folder's are refused.
    [Fact]
    public void NFSFolder_SaveCheckUniqueAndPathCross()
    {
        NFSFolderRepo r = Repo<NFSFolderRepo>();
        Db.Exec(Db.Dba(), "delete from ES_NFSFolder where FolderName='Docs'");
        cNFSFolder f = new cNFSFolder { FolderName = "Docs", Path = @"D:\nfs\docs", ServerID = 1, IP = "nfs-host", DftAttSpace = true };
        Assert.True(r.Save(f), r.ErrDescription);
        Assert.False(r.CheckUnique("Docs", 1, true));
        Assert.True(r.CheckUnique("Docs", 2, true), r.ErrDescription);
        Assert.False(r.CheckNFSFolderPathCross("nfs-host", @"D:\nfs\docs\2026", 0));
        Assert.True(r.CheckNFSFolderPathCross("nfs-host", @"D:\nfs\docs2", 0), r.ErrDescription);
        Assert.False(r.CanDelete(f.FolderId));
        Assert.Equal("Docs", r.GetOne(f.FolderId).FolderName);
    }
}
