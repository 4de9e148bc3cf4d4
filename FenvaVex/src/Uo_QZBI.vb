Imports Microsoft.Win32
Imports System.IO

Namespace FenvaVex
Partial Public Class Uo_QZBI
    Inherits Uo_BaseControl

    Public Sub New()
        '强制使用对应版本的IE内核
        Dim iTemp As Integer = GetBrowserVersion()
        ' The emulation values must be written before InitializeComponent creates biBrowser, so
        ' the control starts in the requested IE mode.
        SetWebBrowserFeatures(iTemp)
        InitializeComponent()
    End Sub

    Private Sub SetWebBrowserFeatures(ByVal ieVersion As Integer)
        ' Registry values are keyed by executable file name only, so a renamed executable gets
        ' separate settings.
        Dim appName As String = IO.Path.GetFileName(System.Diagnostics.Process.GetCurrentProcess().MainModule.FileName)
        Dim featureControlRegKey As String = "HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\Main\" & "FeatureControl\"

        '设置浏览器特性控制 FEATURE_BROWSER_EMULATION
        Registry.SetValue(featureControlRegKey + "FEATURE_BROWSER_EMULATION", appName, GeoEmulationMode(ieVersion), RegistryValueKind.DWord)

        Registry.SetValue(featureControlRegKey + "FEATURE_ENABLE_CLIPCHILDREN_OPTIMIZATION", appName, 1, RegistryValueKind.DWord)
    End Sub
    Private Function GetBrowserVersion() As Integer
        Dim version As Integer = 0
        Using RegKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer",
                RegistryKeyPermissionCheck.ReadSubTree, System.Security.AccessControl.RegistryRights.QueryValues)
            If RegKey Is Nothing Then Throw New System.ApplicationException("Microsoft Internet Explorer is required!")
            Dim Ver As Object = RegKey.GetValue("svcVersion")
            If Ver Is Nothing Then
                Ver = RegKey.GetValue("Version")
                If Ver Is Nothing Then
                    Throw New System.ApplicationException("Microsoft Internet Explorer is required!")
                End If
            End If
            Dim strVersion As String = Ver.ToString()
            ' Only the major part is kept, e.g. "11.0.9600" gives 11; an unparsable value leaves
            ' 0, which the check below rejects.
            Integer.TryParse(strVersion.Split("."c)(0), version)
        End Using
        If version < 7 Then
            Throw New System.ApplicationException("Not Support!")
        End If
        Return version
    End Function
    Private Shared Function GeoEmulationMode(ByVal browserVersion As Integer) As UInt32
        ' Versions above 11 fall back to IE11 mode; e.g. 9 maps to 9000.
        Dim mode As UInt32 = 11000 ' Use IE11 Mode, the default mode

        Select Case browserVersion
            Case 7
                mode = 7000 ' IE7 Mode
                Exit Select
            Case 8
                mode = 8000 ' IE8 Mode
                Exit Select
            Case 9
                mode = 9000 ' IE9 Mode
                Exit Select
            Case 10
                mode = 10000 ' IE10 Mode
                Exit Select
            Case 11
                mode = 11000 ' IE11 Mode
                Exit Select
        End Select

        Return mode
    End Function
    Public Sub RefreshUrl()
        Dim BIurl As String = ModUIPubDef.g_oHome.GetBIUrl(ModUIPubDef.g_newConnState.server)
        ' An empty address leaves the browser's current page unchanged.
        If Not String.IsNullOrEmpty(BIurl) Then
            If Not BIurl.EndsWith("/") Then
                BIurl = BIurl + "/"
            End If
            ' This reads the registry again and throws if IE is missing or older than 7.
            BIurl = BIurl & "Home/Embed?" & "IEVer=" & GetBrowserVersion() & "&QZToken=" & ModUIPubDef.g_newConnState.loginInfo.authToken
            Me.biBrowser.Url = New System.Uri(BIurl)
        End If
    End Sub
    Private Sub Uo_QZBI_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.RefreshUrl()
    End Sub
End Class
End Namespace
