/// <summary>A class (folder) of the views; FullName is the path of class names from the top.</summary>
public class ESViewClassItem
{
    public int Id;
    public string Name = "";
    public int SuperId;
    public string FullName = "";
}

/// <summary>The view classes, by index or by name.</summary>
public class ESViewClass : ESKeyedList<ESViewClassItem>
{
    protected override string KeyOf(ESViewClassItem c) { return c.Name; }
    protected override int IdOf(ESViewClassItem c) { return c.Id; }
}
