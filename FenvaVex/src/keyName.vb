' Names share numbers: 3 covers esByNo, esbylogin and esByPattern, and 4 covers esByAlias and
' esByRt.
Namespace FenvaVex
Public Enum keyName
    esById = 1
    esbyname
    esByNo
    esbylogin = 3
    esByAlias
    esByRt = 4
    esByPattern = 3
End Enum
End Namespace
