using System;
using CLDBCommon;
using Xunit;

// The formulas of 60-ru.sql through cRuleBaseRepo and the repositories of each kind.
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
}
