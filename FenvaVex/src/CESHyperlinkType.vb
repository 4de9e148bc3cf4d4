' Hyperlink anchor kinds: range 0, shape 1, inline shape 2.
Namespace FenvaVex
Public Enum CESHyperlinkType
    CESHyperlinkRange = 0
    CESHyperlinkShape = 1
    CESHyperlinkInlineShape = 2
End Enum
End Namespace
