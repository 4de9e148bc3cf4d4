// Stands in for the MetroFramework WinForms library: the style, theme and size enums the designers set.
namespace MetroFramework
{
    public enum MetroColorStyle
    {
        Blue,
        Green,
        Gray
    }

    public enum MetroThemeStyle
    {
        Light
    }

    public enum MetroLabelSize
    {
        Small,
        Medium
    }

    public enum MetroTextBoxSize
    {
        Small,
        Medium
    }

    public enum MetroComboBoxSize
    {
        Small,
        Medium
    }

    public enum MetroCheckBoxSize
    {
        Small,
        Medium
    }

    public enum MetroLinkWeight
    {
        Regular,
        Bold
    }
}
