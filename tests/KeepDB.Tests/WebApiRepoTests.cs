using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using CLDBCommon;
using Xunit;

// The WebApi definitions (ESWebApi, ESWebApiRepo over 65a-builtin-tables-webapis.sql/67a-query-links-webapi-types.sql): a JSON example read into tables, written again, saved.
[Collection("db")]
public class WebApiRepoTests
{
    [Fact]
    public void JsonExampleBecomesTablesAndIsSavedByName()
    {
        ESWebApi a = new ESWebApi { Name = "t_部门", ClassId = 1, ApiUrl = "http://127.0.0.1:8091/dept", Method = "POST" };
        Assert.False(a.JsonValueTraverse("{bad", true));
        Assert.True(a.JsonValueTraverse("{\"code\":0,\"data\":{\"dept\":\"IT\",\"staff\":[{\"no\":\"S1\",\"age\":30}]}}", false));
        Assert.Equal(new[] { "code", "data.dept" }, a.ResponseTabs.GetTabByPath(ESWebApiTab.RootPath).Flds.ConvertAll(f => f.FldPath).ToArray());
        ESWebApiTab staff = a.ResponseTabs.GetTabByFldPath("data.staff.age");
        Assert.Equal("data.staff", staff.TabPath);
        Assert.Equal(CESEnum_BaseType.esBaseTypeNum, staff.Flds.GetFldByPath("data.staff.age").BaseType);

        // a field added by hand goes to the table it lies under; one left out is dropped; the example is written again
        Assert.True(a.RefreshJson(new List<string> { "code", "data.dept", "data.staff.no", "data.staff.name" }, false));
        Assert.Same(staff, a.ResponseTabs.GetTabByFldPath("data.staff.name"));
        Assert.Null(a.ResponseTabs.GetTabByFldPath("data.staff.age"));
        Assert.Contains("\"staff\": [", a.ResponseData);
        a.ResponseTabs[0].Flds[0].DataType = "整数";

        ESWebApiRepo r = new ESWebApiRepo();
        r.Connect(Db.State());
        IDBAccessor dba = Db.Dba();
        const string api = "(select ApiId from ES_WebApi where Name='t_部门')";
        System.Action del = () =>
        {
            Db.Exec(dba, "delete from ES_WebApiFld where ApiTId in (select ApiTId from ES_WebApiTab where ApiId in " + api + ")");
            Db.Exec(dba, "delete from ES_WebApiTab where ApiId in " + api);
            Db.Exec(dba, "delete from ES_WebApi where Name='t_部门'");
        };
        del();
        string msg = "";
        Assert.True(r.Add(a, false), r.ErrInfo);
        Assert.False(r.CheckUnique(new ESWebApi { Name = "t_部门" }, ref msg));
        ESWebApi back = r.GetOne("t_部门");
        Assert.Equal("整数", back.ResponseTabs.GetTabByPath(ESWebApiTab.RootPath).Flds.GetFldByPath("code").DataType);
        Assert.Equal(new[] { "data.staff.no", "data.staff.name" }, back.ResponseTabs.GetTabByPath("data.staff").Flds.ConvertAll(f => f.FldPath).ToArray());

        // changed and saved again: a field kept (renamed) keeps its id, those dropped are gone, a new one is added
        ESWebApiFld code = back.ResponseTabs.GetTabByPath(ESWebApiTab.RootPath).Flds.GetFldByPath("code");
        code.FldName = "状态";
        Assert.True(back.RefreshJson(new List<string> { "code", "data.dept", "msg" }, false));
        Assert.True(r.Update(back), r.ErrInfo);
        ESWebApi again = r.GetOne("t_部门");
        cESParams ps = new cESParams();
        ps.SetValue(-1, "ApiId", back.Id, ESDataTypes.ESDtInt4);
        int left = System.Convert.ToInt32(dba.ExecQuery("select count(*) from ES_WebApiFld where ApiTId in (select ApiTId from ES_WebApiTab where ApiId=?)", ps).get_fields(0));
        del();
        Assert.Equal(code.ApiFId + ":状态", again.ResponseTabs[0].Flds.GetFldByPath("code").ApiFId + ":" + again.ResponseTabs[0].Flds.GetFldByPath("code").FldName);
        Assert.Equal(new[] { "code", "data.dept", "msg" }, again.ResponseTabs.SelectMany(t => t.Flds).Select(f => f.FldPath).ToArray());
        Assert.Equal(3, left);
    }

    // A WebApi's request headers are sent, those the request sets by its properties (Accept, User-Agent) too.
    [Fact]
    public void CallSendsTheRequestHeaders()
    {
        TcpListener l = new TcpListener(IPAddress.Loopback, 0);
        l.Start();
        string url = "http://127.0.0.1:" + ((IPEndPoint)l.LocalEndpoint).Port + "/";
        l.Stop();
        HttpListener http = new HttpListener();
        http.Prefixes.Add(url);
        http.Start();
        string seen = null;
        new Thread(() =>
        {
            HttpListenerContext c = http.GetContext();
            seen = c.Request.Headers["Accept"] + "|" + c.Request.UserAgent + "|" + c.Request.Headers["X-Token"];
            byte[] b = Encoding.UTF8.GetBytes("{\"code\":0}");
            c.Response.OutputStream.Write(b, 0, b.Length);
            c.Response.Close();
        }) { IsBackground = true }.Start();
        ESWebApi a = new ESWebApi { Name = "t_头", ApiUrl = url + "h", RequestHeaders = new ESWebApiTab("headers", CESEnum_WebApiTabType.Request) };
        foreach (string h in new[] { "Accept", "User-Agent", "X-Token" }) a.RequestHeaders.Flds.Add(new ESWebApiFld(h) { DefaultVal = "v-" + h });
        try { Assert.True(a.Call(null) != null, a.ErrInfo); }
        finally { http.Close(); }
        Assert.Equal("v-Accept|v-User-Agent|v-X-Token", seen);
    }
}
