/// <summary>
/// One property of a template's sheet (print header, footer ...): kept in the template's print
/// settings as &lt;RT RtId&gt;&lt;Sheet sh&gt;&lt;Prop PropType PropName PropValue1 PropValue2 DisplayValue/&gt;.
/// </summary>
public class ESSheetProp
{
    public string RtId = "";
    public int Sh;
    public int PropType;
    public string PropName = "";
    public string PropValue1 = "";
    public string PropValue2 = "";
    public string DisplayValue = "";
}
