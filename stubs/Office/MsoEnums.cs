// Stands in for Microsoft.Office.Core (office.dll): the shared Office enums the add-in names.
namespace Microsoft.Office.Core
{
    public enum MsoTriState { msoTrue = -1, msoFalse = 0, msoCTrue = 1, msoTriStateToggle = -3, msoTriStateMixed = -2 }

    public enum MsoShapeType { msoAutoShape = 1, msoFormControl = 8, msoPicture = 13, msoLinkedPicture = 11, msoOLEControlObject = 12 }
}

namespace Microsoft.Office.Core
{
    public enum MsoHyperlinkType { msoHyperlinkRange = 0, msoHyperlinkShape = 1, msoHyperlinkInlineShape = 2 }
}
