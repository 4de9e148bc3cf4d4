using System.Collections.Generic;
using KeepDB;

/// <summary>A formula that writes a record's values into a CAD document of the kind DocType (ES_Rule, eRuleCaxWriter).</summary>
public class cRuleCadWriter : cRuleBase
{
    public int DocType;
    public cRuleCadWriter() { RuleType = (int)Enum_RuleType.eRuleCaxWriter; }
}

public class cRuleCadWriters : List<cRuleCadWriter> { }

/// <summary>The CAD-writer formulas (ES_Rule, eRuleCaxWriter).</summary>
public class cRuleCadWriterRepo : cRuleRepo<cRuleCadWriter, cRuleCadWriters>
{
    /// <summary>The CAD-writer formulas for documents of docType.</summary>
    public cRuleCadWriters GetAll(CESEnum_CaxDocType docType)
    {
        cRuleCadWriters l = GetAll(new CESType_FilterRule());
        if (l != null) l.RemoveAll(r => r.DocType != (int)docType);
        return l;
    }
}
