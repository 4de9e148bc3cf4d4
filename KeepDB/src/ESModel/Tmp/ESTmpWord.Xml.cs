using System;
using System.Xml;

/// <summary>A Word template written out as XML and made anew from it (its save-as, frmDgn_TmpWordSaveAs).</summary>
public partial class ESTmpWord
{
    /// <summary>Its properties as &lt;TmpProp .../&gt; (its file goes apart: ESTmpWordRepo.GetTmpFile).</summary>
    public string ToXml(string folder)
    {
        XmlElement e = new XmlDocument().CreateElement("TmpProp");
        e.SetAttribute("rtName", RtName);
        e.SetAttribute("rtNo", WordNo);
        e.SetAttribute("classId", ClassId.ToString());
        e.SetAttribute("ClassFullName", ClassFullName);
        e.SetAttribute("MainRtId", MainRtId);
        e.SetAttribute("Ext", Ext);
        e.SetAttribute("ExportFileType", ExportFileType.ToString());
        return e.OuterXml;
    }
}

public partial class ESTmpWordRepo
{
    /// <summary>Adds tmp as a new Word template from msg's &lt;TmpProp&gt; (as ESTmpWord.ToXml writes it), its designer the user.</summary>
    public bool FromXml(XmlElement msg, ESTmpWord tmp, string other)
    {
        XmlElement e = (XmlElement)msg.SelectSingleNode("TmpProp");
        tmp.RtName = e.GetAttribute("rtName");
        tmp.WordNo = e.GetAttribute("rtNo");
        tmp.ClassId = Convert.ToInt32(e.GetAttribute("classId"));
        tmp.ClassFullName = e.GetAttribute("ClassFullName");
        tmp.MainRtId = e.GetAttribute("MainRtId");
        tmp.Ext = e.GetAttribute("Ext");
        tmp.ExportFileType = Convert.ToInt32(e.GetAttribute("ExportFileType"));
        tmp.ObjId = 0;
        tmp.RtId = "";
        tmp.DesignAcl.Add(new cBODesignAci { DesignerId = m_oConnState.loginInfo.userId, DesignerName = m_oConnState.loginInfo.userName });
        return Save(tmp);
    }

    /// <summary>Gives tmp (added by FromXml) the parameters of msg's &lt;Params&gt; (as ESWordParams.ToXml writes them).</summary>
    public bool FromXml_ParamStd(XmlElement msg, ESTmpWord tmp)
    {
        tmp.Params.Clear();
        foreach (XmlElement e in msg.SelectNodes("Params/Param"))
        {
            ESWordParam p = new ESWordParam();
            foreach (System.Reflection.FieldInfo f in typeof(ESWordParam).GetFields())
                if (e.HasAttribute(f.Name)) f.SetValue(p, Convert.ChangeType(e.GetAttribute(f.Name), f.FieldType));
            tmp.Params.Add(p);
        }
        return Save(tmp);
    }

    /// <summary>A Word template keeps no naming rule: nothing to write.</summary>
    public bool FromXml_NamingRule(XmlElement msg, ESTmpWord tmp) { return true; }
}
