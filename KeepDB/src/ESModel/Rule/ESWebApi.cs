using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using CLDBCommon;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

/// <summary>When a WebApi writer formula runs (its Op codes, as frmDgn_RuleWebApiWriter stores them).</summary>
public enum ERuleOp { EROP_CREATE = 0, EROP_SAVE = 1, EROP_DEL = 2, EROP_DEL_UPD = 3, EROP_MANUAL = 4, EROP_EXPORT = 6, EROP_PRINT = 7, EROP_STOP = 9 }

public enum CESEnum_WebApiTabType { Request = 0, Response = 1 }

/// <summary>A field of a WebApi's request or response table (ES_WebApiFld): its name and JSON path.</summary>
public class ESWebApiFld
{
    public int ApiFId;
    public int ApiTId;
    public string FldName = "";
    public string FldPath = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    /// <summary>Its data type's name (ES_DataDomain); "" for the first text type.</summary>
    public string DataType = "";
    public string InnerType = "";
    public int L;
    public string DefaultVal = "";
    public string ExpV = "";
    public bool IgnoreQuotation;
    public bool IsShow = true;
    public string SuccCode = "";
    public ESWebApiFld() { }
    public ESWebApiFld(string fldPath) { FldPath = fldPath; FldName = fldPath; }
}

public class ESWebApiFlds : List<ESWebApiFld>
{
    public ESWebApiFld GetFldByPath(string fldPath) { return Find(f => f.FldPath == fldPath); }
}

/// <summary>A table of a WebApi (ES_WebApiTab): the request's parameters (urlParam, headers, pathParam, body) or a table of its response.</summary>
public class ESWebApiTab
{
    public int ApiTId;
    public string TabName = "";
    public string TabPath = "";
    public CESEnum_WebApiTabType TabType;
    public bool IsRequest;
    public int DtId;
    public ESWebApiFlds Flds = new ESWebApiFlds();
    /// <summary>The TabPath of the table of the document's root values (a path no JSON field has; "" is a table added by hand).</summary>
    public const string RootPath = "$";
    public ESWebApiTab() { }
    public ESWebApiTab(string tabPath, CESEnum_WebApiTabType tabType)
    {
        TabPath = tabPath;
        TabName = tabPath == RootPath ? "root" : tabPath.Substring(tabPath.LastIndexOf('.') + 1);
        TabType = tabType;
        IsRequest = tabType == CESEnum_WebApiTabType.Request;
    }
    public string TabTypeName { get { return TabType == CESEnum_WebApiTabType.Request ? "请求" : "返回"; } }
}

public class ESWebApiTabs : List<ESWebApiTab>
{
    public ESWebApiTab GetTabByPath(string tabPath) { return Find(t => t.TabPath == tabPath); }
    public ESWebApiTab GetTabByFldPath(string fldPath) { return Find(t => t.Flds.GetFldByPath(fldPath) != null); }
    /// <summary>The table a WebApi serves as a data source: its first table of rows (an array), else its first; Nothing when it has none.</summary>
    public ESWebApiTab SimpleTab { get { return Find(t => t.TabPath != ESWebApiTab.RootPath) ?? this.FirstOrDefault(); } }

    /// <summary>The table a field of path fldPath belongs to: the one of the longest TabPath it lies under (made when none).</summary>
    internal ESWebApiTab TabFor(string fldPath, CESEnum_WebApiTabType tabType)
    {
        ESWebApiTab t = this.Where(x => x.TabPath == ESWebApiTab.RootPath || fldPath == x.TabPath || fldPath.StartsWith(x.TabPath + ".")).OrderByDescending(x => x.TabPath.Length).FirstOrDefault();
        if (t == null) Add(t = new ESWebApiTab(ESWebApiTab.RootPath, tabType));
        return t;
    }
}

/// <summary>A WebApi the formulas call (ES_WebApi): its address, method and its request and response tables.</summary>
public class ESWebApi
{
    public int Id;
    public string Name = "";
    public int ClassId;
    public string ApiUrl = "";
    public string Method = "GET";
    public bool IsDataSource;
    public bool OtherCanDesign;
    public string RequestData = "";
    public string ResponseData = "";
    /// <summary>The request's headers, query parameters and path parameters (its tables headers, urlParam, pathParam); Nothing when it has none.</summary>
    [System.Xml.Serialization.XmlIgnore] public ESWebApiTab RequestHeaders, RequestQueryParams, PathParams;
    public ESWebApiTabs RequestTabs = new ESWebApiTabs();
    public ESWebApiTabs ResponseTabs = new ESWebApiTabs();
    public string ErrInfo = "";

    /// <summary>
    /// Reads the request's (isRequest) or the response's JSON example into its tables: the values of an object are fields
    /// of the table of its nearest array (the root's table ""), an array is a table of its own; a field's FldPath is its
    /// path in the document without array indexes ("data.items.name"). False with ErrInfo when it is no JSON.
    /// </summary>
    public bool JsonValueTraverse(string json, bool isRequest)
    {
        JToken root;
        try { root = JToken.Parse(json ?? ""); }
        catch (Exception ex) { ErrInfo = ex.Message; return false; }
        ESWebApiTabs tabs = isRequest ? RequestTabs : ResponseTabs;
        tabs.Clear();
        Walk(root, ESWebApiTab.RootPath, tabs, isRequest ? CESEnum_WebApiTabType.Request : CESEnum_WebApiTabType.Response);
        if (isRequest) RequestData = json; else ResponseData = json;
        return true;
    }

    private static void Walk(JToken t, string tabPath, ESWebApiTabs tabs, CESEnum_WebApiTabType tabType)
    {
        string path = Regex.Replace(t.Path, @"\[\d+\]|\['|'\]", "").TrimStart('.');
        if (t is JArray)
        {
            if (path == "") path = ESWebApiTab.RootPath;
            if (tabs.GetTabByPath(path) == null) tabs.Add(new ESWebApiTab(path, tabType));
            foreach (JToken c in t.Children()) Walk(c, path, tabs, tabType);
        }
        else if (t is JObject)
            foreach (JProperty p in ((JObject)t).Properties()) Walk(p.Value, tabPath, tabs, tabType);
        else
        {
            ESWebApiTab tab = tabs.GetTabByPath(tabPath);
            if (tab == null) tabs.Add(tab = new ESWebApiTab(tabPath, tabType));
            if (tab.Flds.GetFldByPath(path) != null) return;
            JTokenType k = t.Type;
            tab.Flds.Add(new ESWebApiFld(path) { BaseType = k == JTokenType.Integer || k == JTokenType.Float ? CESEnum_BaseType.esBaseTypeNum : k == JTokenType.Date ? CESEnum_BaseType.esBaseTypeDate : CESEnum_BaseType.esBaseTypeString });
        }
    }

    /// <summary>
    /// After fields were added or removed by hand: the request's (isRequest) or response's tables keep the fields of
    /// fldPaths (a new one goes to the table it lies under) and its JSON example is written again from them.
    /// </summary>
    public bool RefreshJson(List<string> fldPaths, bool isRequest)
    {
        ESWebApiTabs tabs = isRequest ? RequestTabs : ResponseTabs;
        CESEnum_WebApiTabType tabType = isRequest ? CESEnum_WebApiTabType.Request : CESEnum_WebApiTabType.Response;
        foreach (ESWebApiTab t in tabs) t.Flds.RemoveAll(f => !fldPaths.Contains(f.FldPath));
        foreach (string p in fldPaths.Where(p => p != "" && tabs.GetTabByFldPath(p) == null)) tabs.TabFor(p, tabType).Flds.Add(new ESWebApiFld(p));
        string json = Json(tabs, f => f.BaseType == CESEnum_BaseType.esBaseTypeNum ? (JToken)0 : "").ToString();
        if (isRequest) RequestData = json; else ResponseData = json;
        return true;
    }

    /// <summary>The JSON document of the fields of tabs, each at its FldPath with its value (a field whose value is null is left out).</summary>
    private static JObject Json(ESWebApiTabs tabs, Func<ESWebApiFld, JToken> value)
    {
        JObject root = new JObject();
        foreach (ESWebApiTab t in tabs)
            foreach (ESWebApiFld f in t.Flds)
            {
                JToken v = value(f);
                if (v == null) continue;
                JObject o = root;
                string rest = f.FldPath;
                if (t.TabPath != "" && rest.StartsWith(t.TabPath + "."))
                {
                    o = Node(root, t.TabPath, true);
                    rest = rest.Substring(t.TabPath.Length + 1);
                }
                int i = rest.LastIndexOf('.');
                if (i > 0) { o = Node(o, rest.Substring(0, i), false); rest = rest.Substring(i + 1); }
                o[rest] = v;
            }
        return root;
    }

    /// <summary>
    /// Sends the request the definition describes and gives back the response's JSON: values (a request field's value by its
    /// ApiFId; a field without one takes its DefaultVal, else is left out) go into the address's {name} path parameters, its
    /// query (urlParam), the headers and, unless the method is GET, the JSON body (the request tables), each at its FldPath
    /// (FldName is the name the dialog shows).
    /// Null with ErrInfo when the WebApi does not answer, answers with an error or its success condition (a response field's SuccCode) is not met.
    /// </summary>
    public JToken Call(IDictionary<int, object> values)
    {
        ErrInfo = "";
        Func<ESWebApiFld, object> val = f => values != null && values.ContainsKey(f.ApiFId) ? values[f.ApiFId] : f.DefaultVal == "" ? null : f.DefaultVal;
        string url = ApiUrl;
        if (PathParams != null)
            foreach (ESWebApiFld f in PathParams.Flds) url = url.Replace(f.FldPath, Uri.EscapeDataString(Text(val(f))));
        string q = RequestQueryParams == null ? "" : string.Join("&", RequestQueryParams.Flds.Where(f => val(f) != null).Select(f => Uri.EscapeDataString(f.FldPath) + "=" + Uri.EscapeDataString(Text(val(f)))));
        try
        {
            Dictionary<string, string> headers = new Dictionary<string, string>();
            if (RequestHeaders != null)
                foreach (ESWebApiFld f in RequestHeaders.Flds.Where(f => val(f) != null)) headers[f.FldPath] = Text(val(f));
            string method = (Method ?? "").ToUpper(), body = null;
            if (method == "") method = "GET";
            if (method != "GET")
            {
                headers["Content-Type"] = "application/json; charset=utf-8";
                body = Json(RequestTabs, f => JsonValue(f, val(f))).ToString(Formatting.None);
            }
            string text = ESHttpHelper.Call(url, q, body, headers, method);
            JToken resp = JToken.Parse(text == "" ? "{}" : text);
            ESWebApiFld succ = ResponseTabs.SelectMany(t => t.Flds).FirstOrDefault(f => !string.IsNullOrEmpty(f.SuccCode));
            if (succ != null && !Meets(FirstValue(resp, succ.FldPath), succ.SuccCode)) { ErrInfo = Name + ": " + text; return null; }
            return resp;
        }
        catch (Exception ex) { ErrInfo = Name + " (" + url + "): " + ex.Message; return null; }
    }

    /// <summary>
    /// Whether response value v meets success condition cond as the condition editor (frmPub_Filter) writes it,
    /// &lt;cond op="CESEnum_CompOp" op1=".." v=".."/&gt;, read as frmAdm_WebApiNew reads it (op, = when left out, and v):
    /// compared as numbers when both are, else as text; a value is null when it is empty; like: v lies in it.
    /// </summary>
    private static bool Meets(object v, string cond)
    {
        CESEnum_CompOp op = (CESEnum_CompOp)Convert.ToInt32(Pubfunc.getNodeAttr(cond, "op", ((int)CESEnum_CompOp.Eq).ToString()));
        string want = Pubfunc.getNodeAttr(cond, "v", ""), have = Text(v);
        double a, b;
        int c = double.TryParse(have, NumberStyles.Float, CultureInfo.InvariantCulture, out a) && double.TryParse(want, NumberStyles.Float, CultureInfo.InvariantCulture, out b) ? a.CompareTo(b) : string.CompareOrdinal(have, want);
        switch (op)
        {
            case CESEnum_CompOp.opEqual: return c == 0;
            case CESEnum_CompOp.opNotEqual: return c != 0;
            case CESEnum_CompOp.opGT: return c > 0;
            case CESEnum_CompOp.opGE: return c >= 0;
            case CESEnum_CompOp.opLT: return c < 0;
            case CESEnum_CompOp.opLE: return c <= 0;
            case CESEnum_CompOp.opLike: return have.Contains(want);
            case CESEnum_CompOp.opNotNull: return have != "";
            case CESEnum_CompOp.opNull: return have == "";
            default: return false;
        }
    }

    /// <summary>Value v of request field f in a JSON body: as it is written when the field's value goes without quotes (IgnoreQuotation), a number for a number field; null for none.</summary>
    private static JToken JsonValue(ESWebApiFld f, object v)
    {
        if (v == null) return null;
        if (f.IgnoreQuotation) return JToken.Parse(Text(v));
        double d;
        return f.BaseType == CESEnum_BaseType.esBaseTypeNum && double.TryParse(Text(v), NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? new JValue(d) : new JValue(Text(v));
    }

    /// <summary>A value as a request sends it: a date as yyyy-MM-dd (with its time when it has one), a number as written in invariant culture.</summary>
    private static string Text(object v)
    {
        if (v is DateTime) return ((DateTime)v).ToString(((DateTime)v).TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss");
        return Convert.ToString(v, CultureInfo.InvariantCulture) ?? "";
    }

    /// <summary>The response field a fill's source names (its name, table.name or path); null when the response has none.</summary>
    public ESWebApiFld ResponseFld(string name)
    {
        return ResponseTabs.SelectMany(t => t.Flds.Where(f => f.FldName == name || t.TabName + "." + f.FldName == name || f.FldPath == name)).FirstOrDefault();
    }

    /// <summary>The value at path fldPath ("data.items.name") of a response: of an array on the way its first item; null when there is none.</summary>
    public static object FirstValue(JToken resp, string fldPath)
    {
        JToken t = resp;
        foreach (string n in fldPath.Split('.'))
        {
            while (t is JArray) t = t.First;
            t = t is JObject ? t[n] : null;
            if (t == null) return null;
        }
        while (t is JArray) t = t.First;
        JValue v = t as JValue;
        if (v == null) return t == null ? null : t.ToString(Formatting.None);
        return v.Type == JTokenType.Integer ? Convert.ToDouble(v.Value) : v.Value;
    }

    /// <summary>The object at the dotted path under o (made when missing); inArray: the one object of the array at that path.</summary>
    private static JObject Node(JObject o, string path, bool inArray)
    {
        string[] names = path.Split('.');
        for (int i = 0; i < names.Length; i++)
        {
            bool arr = inArray && i == names.Length - 1;
            if (o[names[i]] == null) o[names[i]] = arr ? (JToken)new JArray(new JObject()) : new JObject();
            JToken c = o[names[i]];
            o = (JObject)(c is JArray ? ((JArray)c)[0] : c);
        }
        return o;
    }
}

/// <summary>A class of WebApis (ES_WebApiClass) under SuperId (0: the top).</summary>
public class ESWebApiClassItem
{
    public int Id;
    public string Name = "";
    public int SuperId;
    public string FullName = "";
}

public class ESWebApiClass : List<ESWebApiClassItem> { }

public class ESWebApiClassRepo : ESListRepoBase
{
    /// <summary>The classes, each with its full name (the names from the top, joined by \).</summary>
    public ESWebApiClass GetAll()
    {
        ESWebApiClass l = _List<ESWebApiClass, ESWebApiClassItem>("select Id,Name,SuperId from ES_WebApiClass order by SuperId,Id", null);
        if (l == null) return null;
        foreach (ESWebApiClassItem c in l)
            for (ESWebApiClassItem p = c; p != null; p = l.Find(x => x.Id == p.SuperId && p.SuperId != 0))
                c.FullName = p.Name + (c.FullName == "" ? "" : "\\" + c.FullName);
        return l;
    }

    public ESWebApiClassItem GetOne(int id)
    {
        ESWebApiClass l = GetAll();
        return l == null ? null : l.Find(c => c.Id == id);
    }

    /// <summary>The class ids from classId up to the top, as ".id.superId...." (a WebApi's Path).</summary>
    internal static string Path(ESWebApiClass l, int classId)
    {
        string p = "";
        for (ESWebApiClassItem c = l.Find(x => x.Id == classId); c != null; c = l.Find(x => x.Id == c.SuperId && c.SuperId != 0))
            p += (p == "" ? "." : "") + c.Id + ".";
        return p;
    }
}

public class ESWebApiRepo : ESListRepoBase
{
    private const string cstCols = "ApiId as Id,Name,ClassId,ApiUrl,Method,IsDataSource,OtherCanDesign,RequestData,ResponseData";

    public string ErrInfo { get { return ErrDescription; } }

    /// <summary>The WebApis for a pick list: ApiId, Name, Path (its classes, ".id.superId..."), ApiUrl.</summary>
    public IESRecordset GetRs()
    {
        try
        {
            ESWebApiClassRepo cr = new ESWebApiClassRepo();
            cr.Connect(m_oConnState);
            ESWebApiClass cls = cr.GetAll();
            List<ESWebApi> l = _List<List<ESWebApi>, ESWebApi>("select " + cstCols + " from ES_WebApi order by Name", null);
            if (cls == null || l == null) { if (cls == null) SetErr(cr.ErrDescription, -1, CESEnum_ErrType.Customed); return null; }
            IESRecordset rs = new IESRecordset();
            rs.AddField("ApiId", ESDataTypes.ESDtInt4);
            rs.AddField("Name", ESDataTypes.ESDtString);
            rs.AddField("Path", ESDataTypes.ESDtString);
            rs.AddField("ApiUrl", ESDataTypes.ESDtString);
            foreach (ESWebApi a in l) rs.AddRow(new object[] { a.Id, a.Name, ESWebApiClassRepo.Path(cls, a.ClassId), a.ApiUrl });
            return rs;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return null; }
    }

    /// <summary>WebApi id, with its request and response tables and their fields when withTabs; Nothing and the error when there is none.</summary>
    public ESWebApi GetOne(int id, bool withTabs = true)
    {
        ESWebApi a = _One<ESWebApi>("select " + cstCols + " from ES_WebApi where ApiId=?", ESUserRepo.Pars("ApiId", ESDataTypes.ESDtInt4, id), "WebApi不存在: " + id);
        if (a == null || !withTabs) return a;
        List<ESWebApiTab> tabs = _List<List<ESWebApiTab>, ESWebApiTab>("select ApiTId,TabName,TabPath,TabType,IsRequest,DtId from ES_WebApiTab where ApiId=? order by ApiTId", ESUserRepo.Pars("ApiId", ESDataTypes.ESDtInt4, id));
        if (tabs == null) return null;
        foreach (ESWebApiTab t in tabs)
        {
            t.Flds = _List<ESWebApiFlds, ESWebApiFld>("select ApiFId,ApiTId,FldName,FldPath,BaseType,DataType,InnerType,L,DefaultVal,ExpV,IgnoreQuotation,IsShow,SuccCode from ES_WebApiFld where ApiTId=? order by ApiFId", ESUserRepo.Pars("ApiTId", ESDataTypes.ESDtInt4, t.ApiTId));
            if (t.Flds == null) return null;
            if (!t.IsRequest) a.ResponseTabs.Add(t);
            else if (t.TabName == "headers") a.RequestHeaders = t;
            else if (t.TabName == "urlParam") a.RequestQueryParams = t;
            else if (t.TabName == "pathParam") a.PathParams = t;
            else a.RequestTabs.Add(t);
        }
        return a;
    }

    /// <summary>The WebApi of that name, as GetOne(id).</summary>
    public ESWebApi GetOne(string name, bool withTabs = true)
    {
        object id = _Scalar("select ApiId from ES_WebApi where Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name));
        if (id == null) { SetErr("WebApi不存在: " + name, -1, CESEnum_ErrType.Customed); return null; }
        return GetOne(Convert.ToInt32(id), withTabs);
    }

    /// <summary>As CheckUnique(a); msg says why not.</summary>
    public bool CheckUnique(ESWebApi a, ref string msg)
    {
        bool ok = CheckUnique(a);
        if (!ok) msg = "WebApi名称已存在: " + a.Name;
        return ok;
    }

    /// <summary>As Add(a); the definition dialog passes whether it runs in a transaction of its own (it never does).</summary>
    public bool Add(ESWebApi a, bool inTrans) { return Add(a); }

    /// <summary>True when no other WebApi has its name.</summary>
    public bool CheckUnique(ESWebApi a)
    {
        return _Scalar("select ApiId from ES_WebApi where Name=? and ApiId<>?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, a.Name, "ApiId", ESDataTypes.ESDtInt4, a.Id)) == null;
    }

    private cESParams Row(ESWebApi a)
    {
        return ESUserRepo.Pars("Name", ESDataTypes.ESDtString, a.Name, "ClassId", ESDataTypes.ESDtInt4, a.ClassId, "ApiUrl", ESDataTypes.ESDtString, a.ApiUrl, "Method", ESDataTypes.ESDtString, a.Method,
            "IsDataSource", ESDataTypes.ESDtInt4, a.IsDataSource ? 1 : 0, "OtherCanDesign", ESDataTypes.ESDtInt4, a.OtherCanDesign ? 1 : 0,
            "RequestData", ESDataTypes.ESDtString, a.RequestData ?? "", "ResponseData", ESDataTypes.ESDtString, a.ResponseData ?? "",
            "ApiId", ESDataTypes.ESDtInt4, a.Id);
    }

    private const string cstSet = "Name=?,ClassId=?,ApiUrl=?,Method=?,IsDataSource=?,OtherCanDesign=?,RequestData=?,ResponseData=?";

    /// <summary>Adds the WebApi (a new id) with its tables; false when its name is taken.</summary>
    public bool Add(ESWebApi a)
    {
        if (!CheckUnique(a)) { SetErr("WebApi名称已存在: " + a.Name, -1, CESEnum_ErrType.Customed); return false; }
        a.Id = Convert.ToInt32(_Scalar("select coalesce(max(ApiId),0)+1 from ES_WebApi", null));
        return _Exec("insert into ES_WebApi set " + cstSet + ",ApiId=?", Row(a)) && SaveTabs(a);
    }

    public bool Update(ESWebApi a)
    {
        if (!CheckUnique(a)) { SetErr("WebApi名称已存在: " + a.Name, -1, CESEnum_ErrType.Customed); return false; }
        return _Exec("update ES_WebApi set " + cstSet + " where ApiId=?", Row(a)) && SaveTabs(a);
    }

    /// <summary>
    /// Stores the WebApi's tables and fields: those it keeps (read with their ids) keep their ids, as a formula's values name a
    /// request field by its ApiFId; new ones are added, those it no longer has are dropped.
    /// </summary>
    private bool SaveTabs(ESWebApi a)
    {
        cESParams id = ESUserRepo.Pars("ApiId", ESDataTypes.ESDtInt4, a.Id);
        ESWebApiTab[] req = a.RequestTabs.Concat(new[] { a.RequestHeaders, a.RequestQueryParams, a.PathParams }).Where(t => t != null).ToArray();
        ESWebApiTab[] tabs = req.Concat(a.ResponseTabs).ToArray();
        List<ESWebApiTab> oldT = _List<List<ESWebApiTab>, ESWebApiTab>("select ApiTId from ES_WebApiTab where ApiId=?", id);
        ESWebApiFlds oldF = _List<ESWebApiFlds, ESWebApiFld>("select ApiFId from ES_WebApiFld where ApiTId in (select ApiTId from ES_WebApiTab where ApiId=?)", id);
        if (oldT == null || oldF == null) return false;
        foreach (ESWebApiFld f in oldF.Where(o => !tabs.Any(t => t.Flds.Any(x => x.ApiFId == o.ApiFId))))
            if (!_Exec("delete from ES_WebApiFld where ApiFId=?", ESUserRepo.Pars("ApiFId", ESDataTypes.ESDtInt4, f.ApiFId))) return false;
        foreach (ESWebApiTab t in oldT.Where(o => !tabs.Any(x => x.ApiTId == o.ApiTId)))
            if (!_Exec("delete from ES_WebApiTab where ApiTId=?", ESUserRepo.Pars("ApiTId", ESDataTypes.ESDtInt4, t.ApiTId))) return false;
        foreach (ESWebApiTab t in tabs)
        {
            t.IsRequest = req.Contains(t);
            bool kept = oldT.Exists(o => o.ApiTId == t.ApiTId);
            if (!_Exec(kept ? "update ES_WebApiTab set ApiId=?,TabName=?,TabPath=?,TabType=?,IsRequest=?,DtId=? where ApiTId=?" : "insert into ES_WebApiTab (ApiId,TabName,TabPath,TabType,IsRequest,DtId) values (?,?,?,?,?,?)", ESUserRepo.Pars("ApiId", ESDataTypes.ESDtInt4, a.Id,
                "TabName", ESDataTypes.ESDtString, t.TabName, "TabPath", ESDataTypes.ESDtString, t.TabPath, "TabType", ESDataTypes.ESDtInt4, (int)t.TabType,
                "IsRequest", ESDataTypes.ESDtInt4, t.IsRequest ? 1 : 0, "DtId", ESDataTypes.ESDtInt4, t.DtId, "ApiTId", ESDataTypes.ESDtInt4, t.ApiTId))) return false;
            if (!kept) t.ApiTId = Convert.ToInt32(_Scalar("select max(ApiTId) from ES_WebApiTab where ApiId=?", id));
            foreach (ESWebApiFld f in t.Flds)
            {
                f.ApiTId = t.ApiTId;
                if (!_Exec(oldF.Exists(o => o.ApiFId == f.ApiFId) ? "update ES_WebApiFld set ApiTId=?,FldName=?,FldPath=?,BaseType=?,DataType=?,InnerType=?,L=?,DefaultVal=?,ExpV=?,IgnoreQuotation=?,IsShow=?,SuccCode=? where ApiFId=?"
                    : "insert into ES_WebApiFld (ApiTId,FldName,FldPath,BaseType,DataType,InnerType,L,DefaultVal,ExpV,IgnoreQuotation,IsShow,SuccCode) values (?,?,?,?,?,?,?,?,?,?,?,?)",
                    ESUserRepo.Pars("ApiTId", ESDataTypes.ESDtInt4, f.ApiTId, "FldName", ESDataTypes.ESDtString, f.FldName, "FldPath", ESDataTypes.ESDtString, f.FldPath,
                        "BaseType", ESDataTypes.ESDtInt4, (int)f.BaseType, "DataType", ESDataTypes.ESDtString, f.DataType ?? "", "InnerType", ESDataTypes.ESDtString, f.InnerType,
                        "L", ESDataTypes.ESDtInt4, f.L, "DefaultVal", ESDataTypes.ESDtString, f.DefaultVal, "ExpV", ESDataTypes.ESDtString, f.ExpV,
                        "IgnoreQuotation", ESDataTypes.ESDtInt4, f.IgnoreQuotation ? 1 : 0, "IsShow", ESDataTypes.ESDtInt4, f.IsShow ? 1 : 0, "SuccCode", ESDataTypes.ESDtString, f.SuccCode,
                        "ApiFId", ESDataTypes.ESDtInt4, f.ApiFId))) return false;
            }
        }
        return true;
    }
}

/// <summary>A value a WebApi formula sends: the expression Expr into the request field ApiFId (FldName).</summary>
public class ESRuleApi_FillItem
{
    public int ApiFId;
    public string FldName = "";
    public string Expr = "";
    public CESEnum_BaseType BaseType;
}

/// <summary>What a WebApi formula sends: a value for each request field it fills.</summary>
public class ESRuleApi_FillManner : List<ESRuleApi_FillItem>
{
    public string Desc = "";
    public void Add(int apiFId, string fldName, string expr, CESEnum_BaseType baseType)
    {
        Add(new ESRuleApi_FillItem { ApiFId = apiFId, FldName = fldName, Expr = expr, BaseType = baseType });
    }
    public bool ContainsId(int apiFId) { return Exists(i => i.ApiFId == apiFId); }
    public ESRuleApi_FillItem ItemById(int apiFId) { return Find(i => i.ApiFId == apiFId); }
    public void MakeDesc() { Desc = string.Join(", ", ConvertAll(i => i.FldName + "=" + i.Expr)); }
}

/// <summary>
/// WebApi reader formula (eRuleWebApiReader): calls WebApi WebApiIdDest with the values of FillMannerReq
/// and fills the form from the response as FillManner says.
/// </summary>
public class cRuleWebApiReader : cRuleBase
{
    public int WebApiIdDest;
    public string WebApiNameDest = "";
    public ESRuleApi_FillManner FillMannerReq = new ESRuleApi_FillManner();
    public ESRuleQry_FillSet FillManner = new ESRuleQry_FillSet();
    public string Dts = "";
    public string JoinCond = "";
    public string ExecCondition = "";
    public string RuleRemark = "";
    public int TopN;
    public bool IsDistinct, IsDistinctFromSelf, NotAddRcIdRel, IsNullLock, IsUnLock;
    public int HInterval;
    public CESEnum_TimeUnit IntervalUnit;
    public string StartCondText = "";
    public string StopCondText = "";
    public CESEnum_RuleQryStopCondJudgeAt StopCondJudgeAt;
    public cRuleWebApiReader() { RuleType = (int)KeepDB.Enum_RuleType.eRuleWebApiReader; }
    protected override string Detail() { FillMannerReq.MakeDesc(); FillManner.MakeDesc(); return " WebApi: " + WebApiNameDest + " 请求: " + FillMannerReq.Desc + " 填充: " + FillManner.Desc; }
}

/// <summary>WebApi writer formula (eRuleWebApiWriter): sends the form's values (FillManner) to WebApi WebApiIdDest.</summary>
public class cRuleWebApiWriter : cRuleBase
{
    public int WebApiIdDest;
    public string WebApiNameDest = "";
    public ESRuleApi_FillManner FillManner = new ESRuleApi_FillManner();
    public string Dts = "";
    public string JoinCond = "";
    public string ExecCond = "";
    public string RuleRemark = "";
    public bool DistinctFromSelf;
    public cRuleWebApiWriter() { RuleType = (int)KeepDB.Enum_RuleType.eRuleWebApiWriter; }
    protected override string Detail() { FillManner.MakeDesc(); return " WebApi: " + WebApiNameDest + " 请求: " + FillManner.Desc; }
}

public class cRuleWebApiReaders : List<cRuleWebApiReader> { }
public class cRuleWebApiWriters : List<cRuleWebApiWriter> { }
public class cRuleWebApiReaderRepo : cRuleRepo<cRuleWebApiReader, cRuleWebApiReaders> { }
public class cRuleWebApiWriterRepo : cRuleRepo<cRuleWebApiWriter, cRuleWebApiWriters> { }

/// <summary>A key under which outside programs may call this application's own WebApi (ES_WebApiSetting): the templates and queries (AllowObjIds) and APIs (Names) it opens.</summary>
public class ESWebApiSetting
{
    public int Id;
    public string KeyName = "";
    public bool Enable = true;
    public string AppKey = "";
    public string AppSecret = "";
    public string AllowObjIds = "";
    public string Names = "";

    private static string Random(int bytes)
    {
        byte[] b = new byte[bytes];
        using (var r = System.Security.Cryptography.RandomNumberGenerator.Create()) r.GetBytes(b);
        return BitConverter.ToString(b).Replace("-", "").ToLower();
    }
    public string CreateAppKey() { return Random(8); }
    public string CreateAppSecret() { return Random(16); }
}

public class ESWebApiSettingRepo : ESListRepoBase
{
    private const string cstCols = "Id,KeyName,Enable,AppKey,AppSecret,AllowObjIds,Names";

    public ESWebApiSetting GetOne(int id)
    {
        return _One<ESWebApiSetting>("select " + cstCols + " from ES_WebApiSetting where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, id), "WebApi设置不存在: " + id);
    }

    /// <summary>Adds the key (Id 0) or updates it; false when its name or AppKey is taken.</summary>
    public bool Save(ESWebApiSetting s)
    {
        if (_Scalar("select Id from ES_WebApiSetting where (KeyName=? or AppKey=?) and Id<>?", ESUserRepo.Pars("KeyName", ESDataTypes.ESDtString, s.KeyName, "AppKey", ESDataTypes.ESDtString, s.AppKey, "Id", ESDataTypes.ESDtInt4, s.Id)) != null)
        { SetErr("名称或AppKey已存在: " + s.KeyName, -1, CESEnum_ErrType.Customed); return false; }
        cESParams ps = ESUserRepo.Pars("KeyName", ESDataTypes.ESDtString, s.KeyName, "Enable", ESDataTypes.ESDtInt4, s.Enable ? 1 : 0, "AppKey", ESDataTypes.ESDtString, s.AppKey,
            "AppSecret", ESDataTypes.ESDtString, s.AppSecret, "AllowObjIds", ESDataTypes.ESDtString, s.AllowObjIds ?? "", "Names", ESDataTypes.ESDtString, s.Names ?? "", "Id", ESDataTypes.ESDtInt4, s.Id);
        if (s.Id != 0) return _Exec("update ES_WebApiSetting set KeyName=?,Enable=?,AppKey=?,AppSecret=?,AllowObjIds=?,Names=? where Id=?", ps);
        if (!_Exec("insert into ES_WebApiSetting (KeyName,Enable,AppKey,AppSecret,AllowObjIds,Names,Id) values (?,?,?,?,?,?,?)", ps)) return false;
        s.Id = Convert.ToInt32(_Scalar("select Id from ES_WebApiSetting where AppKey=?", ESUserRepo.Pars("AppKey", ESDataTypes.ESDtString, s.AppKey)));
        return true;
    }
}
