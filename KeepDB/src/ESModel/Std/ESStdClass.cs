using System.Collections.Generic;

/// <summary>A class of standards (ES_StdClass row); FullName: the names from the root, comma-joined.</summary>
public class ESStdClassItem
{
    public int Id;
    public string Name = "";
    public int SuperId;
    public CESEnum_StdType StdType;
    public int SubOrder;
    public string FullName = "";
    /// <summary>The ids from the root, dot-delimited: ".1.3.".</summary>
    public string Path = "";
}

/// <summary>The classes of standards, parents before their children, each level in SubOrder.</summary>
public class ESStdClass : IEnumerable<ESStdClassItem>
{
    private readonly List<ESStdClassItem> m_oItems = new List<ESStdClassItem>();
    public int Count { get { return m_oItems.Count; } }
    public ESStdClassItem this[int index] { get { return m_oItems[index]; } }
    public void Add(ESStdClassItem item) { m_oItems.Add(item); }
    public ESStdClassItem ItemById(int id) { return m_oItems.Find(c => c.Id == id); }
    public IEnumerator<ESStdClassItem> GetEnumerator() { return m_oItems.GetEnumerator(); }
    System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
}
