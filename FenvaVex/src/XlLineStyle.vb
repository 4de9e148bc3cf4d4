' Line-style numbers that CESLineStyle copies one for one; none (0) has no counterpart there.
Option Strict Off

Namespace FenvaVex
Public Enum XlLineStyle
    xlContinuous = 1
    xlDash = -4115
    xlDashDot = 4
    xlDashDotDot = 5
    xlDot = -4118
    xlDouble = -4119
    xlLineStyleNone = -4142
    xlSlantDashDot = 13
    none = &H0
End Enum
End Namespace
