using System;
using System.Collections.Generic;

/// <summary>
/// A data standard (ES_Std row): its kind (StdType), class and the kind's own settings. Path is the
/// dot-delimited chain of class ids (".1.3."), ClassFullName the chain of class names.
/// </summary>
public class StdBase
{
    public int Id;
    public string Name = "";
    public CESEnum_StdType StdType;
    public int ClassId;
    public string Path = "";
    public string ClassFullName = "";
    public string DtName = "";
    public bool BuiltIn;
    public int BuiltInId;
    public bool OtherCanDesign;
    public int CreUid;
    public string CreUName = "";
    public string UpdUName = "";
    public DateTime UpdTime;
    /// <summary>The kind's definition: drop-down/tree items one a line, a list's fields, a 2-D bar code's content.</summary>
    public string Def = "";
}

/// <summary>A drop-down standard: its items one a line of Def. ErrNumber/ErrDescription: why ESStdDropdownRepo.Execute failed.</summary>
public class ESStdDropdown : StdBase
{
    public int ErrNumber;
    public string ErrDescription = "";
    public ESStdDropdown() { StdType = CESEnum_StdType.Dropdown; }
    /// <summary>The data table the items come from (DtName), when not from Def.</summary>
    public ESStdListDs Ds { get { return new ESStdListDs { DtName = DtName }; } }
}

/// <summary>A list standard: the data table it shows and its fields, one a line of Def: "FldId,DispName,BaseType,IsReturnText".</summary>
public class ESStdList : StdBase
{
    /// <summary>The id of the data table (DtName) the list shows.</summary>
    public int DsId;
    public ESStdList() { StdType = CESEnum_StdType.List; }
    /// <summary>The expression that filters the list's rows and the one that groups them.</summary>
    public string ExpSpec = "", GrpSpec = "";

    /// <summary>The data table the list shows.</summary>
    public ESStdListDs Ds { get { return new ESStdListDs { DtId = DsId, DtName = DtName }; } }

    public int CountListFld { get { return ListFlds().Count; } }

    public CESType_ListFld ListFld(int index) { return ListFlds()[index]; }

    /// <summary>The field with this FldId; Nothing when the list has none.</summary>
    public CESType_ListFld ListFld(string fldId) { return ListFlds().Find(f => f.FldId.ToString() == (fldId ?? "").Trim()); }

    private List<CESType_ListFld> ListFlds()
    {
        List<CESType_ListFld> l = new List<CESType_ListFld>();
        foreach (string line in (Def ?? "").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries))
        {
            string[] p = line.Trim().Split(',');
            if (p.Length < 2) continue;
            l.Add(new CESType_ListFld { FldId = int.Parse(p[0]), DispName = p[1], BaseType = p.Length > 2 ? (CESEnum_BaseType)int.Parse(p[2]) : CESEnum_BaseType.esBaseTypeString, IsReturnText = p.Length > 3 && p[3] == "1" });
        }
        return l;
    }
}

public class ESStdTree : StdBase
{
    public int Style;
    /// <summary>The expression that filters the tree's nodes, the separator of a node's path, and where its nodes come from (DsType 1: a table).</summary>
    public string ExpSpec = "";
    public string SplitChar = "/";
    public ESStdTreeDs Ds = new ESStdTreeDs();
    public ESStdTree() { StdType = CESEnum_StdType.Tree; }
}

public class ESStdAutoId : StdBase
{
    /// <summary>The number's format, e.g. "A{yyyy}-####".</summary>
    public string Pattern = "";
    public int Reuse;
    public ESStdAutoId() { StdType = CESEnum_StdType.AutoId; }

    /// <summary>The highest number used per prefix (ESStdAutoIdRepo.GetMaxNumFromFldValue).</summary>
    public List<CESType_IdRec> IdRecs = new List<CESType_IdRec>();
}

/// <summary>The numbers of an auto-id with one prefix: the highest used and the next, in the pattern's width.</summary>
public class CESType_IdRec
{
    public string Prefix = "";
    public string Postfix = "";
    public int MaxNum;
    public int NumLen;
    public string MaxNumTxt { get { return MaxNum.ToString().PadLeft(NumLen, '0'); } }
    public string NextNumTxt { get { return (MaxNum + 1).ToString().PadLeft(NumLen, '0'); } }
}

public class ESStd2dBarCode : StdBase
{
    public ESStd2dBarCode() { StdType = CESEnum_StdType.BarCode2d; }
    /// <summary>The code's kind, 1-based (1 QR Code ... 7 Ean 13), kept in Style; 0 the default QR Code.</summary>
    public int CodeType { get { return Math.Max(1, Style); } }
    /// <summary>Its parts are the lines of Def, joined in the code by the characters of Pattern.</summary>
    public int PartNum { get { return Parts().Length; } }
    public string PartsDesc { get { return string.Join("; ", Parts()); } }
    public string MakeSplitCharsDesc { get { return Pattern; } }
    public int Style;
    public string Pattern = "";
    private string[] Parts() { return (Def ?? "").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries); }
}

public class ESStdTreeDs
{
    public int DsType;
}

public class ESStdListDs
{
    public int DtId;
    public string DtName = "";
}

/// <summary>A list of standards, read by index (default Item) or by id.</summary>
public class ESStdCollection<T> : IEnumerable<T> where T : StdBase
{
    private readonly List<T> m_oItems = new List<T>();
    public int Count { get { return m_oItems.Count; } }
    public T this[int index] { get { return m_oItems[index]; } }
    public void Add(T std) { m_oItems.Add(std); }
    /// <summary>The standard with this id; Nothing when the list holds none.</summary>
    public T ItemById(int id) { return m_oItems.Find(s => s.Id == id); }
    public IEnumerator<T> GetEnumerator() { return m_oItems.GetEnumerator(); }
    System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
}

public class ESFillStds : ESStdCollection<StdBase> { }
public class ESStdDropdowns : ESStdCollection<ESStdDropdown> { }
public class ESStdLists : ESStdCollection<ESStdList> { }
public class ESStdTrees : ESStdCollection<ESStdTree> { }
public class ESStdAutoIds : ESStdCollection<ESStdAutoId> { }
public class ESStd2dBarCodes : ESStdCollection<ESStd2dBarCode> { }
