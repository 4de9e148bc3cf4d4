Namespace FenvaVex
''' <summary>
''' The built-in tabs of the main window, by the BuiltInId of their banner (CESEnum_BannerBuiltInId).
''' </summary>
Public Enum CaxMainTabPageName
    NavigationTabPage = 1
    SystemTabPage = 2
    DesignTabPage = 3
    BreifLogTabPage = 4
    NFSTabPage = 5
    DMSTabPage = 6
    BITabPage = 7
End Enum
End Namespace
