using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

/// <summary>
/// A form-control standard (ES_Std, StdType 11): check boxes or option buttons (ControlType) drawn on
/// the form, their options a fixed list (ValSet, Ds.DsType 0) or the values of field VFldId of a data
/// table (Ds.DsType 1, filtered by Ds.DtFilter, ordered by OrderFldId, OrderType 1 ascending, 2
/// descending), MaxOfRow a row, the checked options joined by SplitChar. Its settings are kept in Def
/// as one &lt;fc&gt; element (Pack, Unpack).
/// </summary>
public class ESStdFormControl : StdBase
{
    public ESStdFormControl() { StdType = CESEnum_StdType.stdFormControl; }
    public ESStdFormControlDs Ds = new ESStdFormControlDs();
    public ESStdValSet ValSet = new ESStdValSet();
    public int VFldId, OrderFldId, OrderType = 1, MaxOfRow = 3;
    public string VFldName = "", OrderFldName = "", SplitChar = "", ExpSpec = "";
    public CESEnum_StdFormControlType ControlType;

    internal void Pack()
    {
        DtName = Ds.DsType == 1 ? Ds.DtName ?? "" : "";
        Def = new XElement("fc", new XAttribute("dsType", Ds.DsType), new XAttribute("dtId", Ds.DtId), new XAttribute("dtName", Ds.DtName ?? ""),
            new XAttribute("dtFilter", Ds.DtFilter ?? ""), new XAttribute("useIsNull", Ds.UseIsNull), new XAttribute("vFldId", VFldId),
            new XAttribute("vFldName", VFldName ?? ""), new XAttribute("orderFldId", OrderFldId), new XAttribute("orderFldName", OrderFldName ?? ""),
            new XAttribute("orderType", OrderType), new XAttribute("controlType", (int)ControlType), new XAttribute("maxOfRow", MaxOfRow),
            new XAttribute("splitChar", SplitChar ?? ""), new XAttribute("expSpec", ExpSpec ?? ""),
            ValSet.Select(v => new XElement("v", v.Val))).ToString(SaveOptions.DisableFormatting);
    }

    internal void Unpack()
    {
        if (string.IsNullOrEmpty(Def) || !Def.StartsWith("<")) return;
        XElement e = XElement.Parse(Def);
        System.Func<string, string> a = n => (string)e.Attribute(n) ?? "";
        System.Func<string, int> i = n => { int r; int.TryParse(a(n), out r); return r; };
        Ds = new ESStdFormControlDs { DsType = i("dsType"), DtId = i("dtId"), DtName = a("dtName"), DtFilter = a("dtFilter"), UseIsNull = a("useIsNull") == "true" };
        VFldId = i("vFldId"); VFldName = a("vFldName"); OrderFldId = i("orderFldId"); OrderFldName = a("orderFldName"); OrderType = i("orderType");
        ControlType = (CESEnum_StdFormControlType)i("controlType"); MaxOfRow = i("maxOfRow"); SplitChar = a("splitChar"); ExpSpec = a("expSpec");
        ValSet.Clear();
        foreach (XElement v in e.Elements("v")) ValSet.Add(v.Value, "", "");
    }
}

/// <summary>Where a form control's options come from: DsType 0 its own list, 1 a data table.</summary>
public class ESStdFormControlDs
{
    public int DsType, DtId;
    public string DtName = "", DtFilter = "";
    /// <summary>Whether an empty value reads as the field's default.</summary>
    public bool UseIsNull;
}

/// <summary>One option of a standard's fixed list: its value.</summary>
public class ESStdVal
{
    public string Val = "";
}

/// <summary>A standard's fixed list of options, read by index (from 0).</summary>
public class ESStdValSet : IEnumerable<ESStdVal>
{
    private readonly List<ESStdVal> m_oItems = new List<ESStdVal>();
    public int Count { get { return m_oItems.Count; } }
    public ESStdVal Item(int index) { return m_oItems[index]; }
    public void Clear() { m_oItems.Clear(); }
    public void Add(string val, string text, string code) { m_oItems.Add(new ESStdVal { Val = val }); }
    public IEnumerator<ESStdVal> GetEnumerator() { return m_oItems.GetEnumerator(); }
    System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
}

public class ESStdFormControls : ESStdCollection<ESStdFormControl> { }

/// <summary>The form-control standards; their settings go to and come from Def.</summary>
public class ESStdFormControlRepo : ESStdRepoBase<ESStdFormControl, ESStdFormControls>
{
    public new ESStdFormControl GetOne(object key)
    {
        ESStdFormControl s = base.GetOne(key);
        if (s != null) s.Unpack();
        return s;
    }

    /// <summary>Adds std, made and last changed by the signed-in user.</summary>
    public new bool Add(ESStdFormControl std)
    {
        std.CreUid = m_oConnState.loginInfo.userId;
        std.CreUName = std.UpdUName = m_oConnState.loginInfo.userName;
        std.Pack();
        return base.Add(std);
    }

    /// <summary>Keeps std's changes, last changed by the signed-in user.</summary>
    public new bool Update(ESStdFormControl std)
    {
        std.UpdUName = m_oConnState.loginInfo.userName;
        std.Pack();
        return base.Update(std);
    }
}
