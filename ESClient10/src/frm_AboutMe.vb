''' <summary>
''' Shows a modal about box whose labels are filled from resource strings and from a version value
''' read from the registry. Callers pass the display values to ShowAndReturn, which stores them in
''' the four fields before calling ShowDialog, so the Load handler can read them. Load builds the
''' title, the version line and the two link labels, and hides the link labels when _hcw is set.
''' Timer1_Tick, once the user is logged in, passes the current connection state and the handles of
''' two picture boxes to a wrapper object, and reports a false result as an error.
''' </summary>
Public Class frm_AboutMe
    Inherits BaseDialogForm
    ''' <summary>
    ''' Empty by default, so Load takes the _rd branch unless a name was supplied.
    ''' </summary>
    Private _licUserName As String = ""
    ''' <summary>
    ''' Load reads this as a count: zero skips the count line, and a negative value shows a fixed
    ''' resource text instead of a number.
    ''' </summary>
    Private _un As Int32 = 0
    Private _hcw As Boolean = False
    ''' <summary>
    ''' Shown only when nonzero and no name is set, wrapped in square brackets, so 12 becomes "[12]"
    ''' in place of "@".
    ''' </summary>
    Private _rd As Int32 = 0
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' licUserName:额外显示的名字，
    ''' un:用户数 
    ''' rd:割接号
    ''' </summary>
    Public Overloads Sub ShowAndReturn(licUserName As String, un As Int32, hcw As Boolean, rd As Int32)
        ' These must be stored before ShowDialog, because Load runs inside ShowDialog and reads
        ' these fields.
        _licUserName = licUserName
        _un = un
        _hcw = hcw
        _rd = rd
        Me.ShowDialog()
    End Sub
    ''' <param name="ver">2013, 2016</param>
    Private Function GetVersionFullName(ver As String) As String
        Dim retStr As String = ""
        ' The result comes from this fixed resource key whatever the argument is, and then one
        ' substring of it is rewritten.
        retStr = "R3121"
        retStr = ResourceExternal.LoadResString(retStr)
        retStr = retStr.Replace("2016", "2024")
        GetVersionFullName = retStr
    End Function
    Private Sub frm_AboutMe_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The Tag properties of the form and the label hold resource keys, which are converted
        ' with CStr before the lookup.
        Me.Text = ResourceExternal.LoadResString(CStr(Me.Tag))
        lblDisclaimer.Text = ResourceExternal.LoadResString(CStr(lblDisclaimer.Tag))

        Dim vesion As String = ""

        Try
            ' Registry.GetValue returns Nothing when the key is missing, so ToString throws, and
            ' the empty catch leaves the version empty.
            vesion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Cynoren\ES2016", "version", "").ToString
        Catch

        End Try

        If String.IsNullOrEmpty(vesion) Then
            Try
                ' This fallback reads the same path with its last segment swapped, and is tried
                ' only when the first read gave nothing.
                vesion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & Replace("SOFTWARE\Cynoren\ES2016", "ES2016", "ES2012"), "version", "").ToString
            Catch

            End Try
        End If

        lblTitle.Text = GetVersionFullName(vesion)
        lblVersion.Text = ResourceExternal.LoadResString("R3103") & vesion

        Dim infoText As String = ""
        ' A supplied name takes precedence, and the bracketed number is used only when there is
        ' none.
        If _licUserName.Length > 0 Then
            infoText = infoText & ResourceExternal.LoadResString("R3115") & _licUserName
        Else
            If _rd <> 0 Then
                infoText = infoText & Replace(ResourceExternal.LoadResString("R3120"), "@", "[" + CStr(_rd) + "]")
            End If
        End If
        ' The line break is added even when both parts above are empty.
        infoText = infoText & vbCrLf
        ' An integer used as a condition is true for any nonzero value, so -1 appends the R3111
        ' text and 25 appends "25".
        If _un Then
            infoText = infoText & ResourceExternal.LoadResString("R3110")
            If _un < 0 Then
                infoText = infoText & ResourceExternal.LoadResString("R3111")
            Else
                infoText = infoText & CStr(_un)
            End If
            infoText = infoText & vbCrLf
        End If
        If _hcw Then
        Else
            infoText = infoText & ResourceExternal.LoadResString("R3104")
            infoText = infoText & vbCrLf & ResourceExternal.LoadResString("R3105")
            infoText = infoText & vbCrLf & ResourceExternal.LoadResString("R3106")
        End If
        ' When the flag is set, both link labels are hidden instead of filled.
        If _hcw Then
            lblUrl.Visible = False
            Label2.Visible = False
        Else
            lblUrl.Text = ResourceExternal.LoadResString("R3107")
            Label2.Text = ResourceExternal.LoadResString("R3100")
        End If
    End Sub

    Private Sub lblUrl_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUrl.LinkClicked
        ' This starts whatever the label text names through the shell, so the label must hold
        ' something the shell can open.
        System.Diagnostics.Process.Start(lblUrl.Text)
    End Sub

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub btnSysInfo_Click(sender As System.Object, e As System.EventArgs) Handles btnSysInfo.Click
        BaseForm.ShowHelp()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Any exception in this handler is swallowed by the empty catch.
        Try
            ' The timer is disabled first, so the handler runs once per enable, even when it exits
            ' early or throws.
            Timer1.Enabled = False
            If Not g_newConnState.loginInfo.loginOk Then
                Exit Sub
            End If
            Dim xReg As New CoESDBWrapperLib.cESDBWrapperReg
            If Not xReg.D7BD26C4C(g_newConnState.server, g_newConnState.port, g_newConnState.getProxyInfo, g_newConnState.db, g_newConnState.token, g_newConnState.dbmsType, g_newConnState.isLocal, 0,
                                  System.Globalization.CultureInfo.CurrentCulture.ToString,
                                  g_newConnState.loginInfo.sesId, g_newConnState.clientInfo.version, picLogo.Handle.ToInt32, picDesc.Handle.ToInt32) Then
                ' The error number and description are read from the wrapper object after it
                ' returns false.
                ErrorControl.EchoError(xReg.errNumber, xReg.errDescription, "", True, 0)
            End If
        Catch

        End Try
    End Sub
End Class
