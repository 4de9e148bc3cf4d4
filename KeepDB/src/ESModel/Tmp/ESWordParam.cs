using System;
using System.Collections.Generic;
using System.Text;
using System.Xml;

/// <summary>The kind of a Word template's parameter (its input: [S], [N], [D]).</summary>
public enum ESEnum_WordParamType
{
    Str = 1,
    Number = 2,
    datetime = 3
}

/// <summary>A parameter a Word template asks for when a document is made (ES_TmpWordParam).</summary>
public class ESWordParam
{
    public int ParamId;
    public int ParamNo;
    public string ParamName = "";
    public int ParamType = (int)ESEnum_WordParamType.Str;
    public string ParamDesc = "";
    public int StdId;
    public string StdName = "";
    public int StdType;
    public bool MultiLine;
}

public class ESWordParams : List<ESWordParam>
{
    /// <summary>&lt;Params&gt; with a &lt;Param .../&gt; a parameter, its fields as attributes.</summary>
    public string ToXml()
    {
        XmlDocument d = new XmlDocument();
        XmlElement root = (XmlElement)d.AppendChild(d.CreateElement("Params"));
        foreach (ESWordParam p in this)
        {
            XmlElement e = (XmlElement)root.AppendChild(d.CreateElement("Param"));
            foreach (System.Reflection.FieldInfo f in typeof(ESWordParam).GetFields()) e.SetAttribute(f.Name, Convert.ToString(f.GetValue(p)));
        }
        return root.OuterXml;
    }
}

public partial class ESTmpWord
{
    public ESWordParams Params = new ESWordParams();
    public int ParamNum { get { return Params.Count; } }
    public ESWordParam Param(int i) { return Params[i]; }
    public void ClearParam() { Params.Clear(); }
    public void AddParam(ESWordParam p) { Params.Add(p); }
}
