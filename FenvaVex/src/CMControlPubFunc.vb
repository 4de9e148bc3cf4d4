' Returns the client's available-CAD string from the connection state, working it out on the first
' call only and caching it in static locals.
Namespace FenvaVex
Module CMControlPubFunc
    Function SupportedCADs() As String
        Static m_Support As Boolean = False
        Static m_sCadValue As String = ""

        If m_Support = True Then
            Return m_sCadValue
        End If

        ' When feature is zero or below, the empty string is what gets cached and returned on
        ' every later call.
        If g_newConnState.loginInfo.feature > 0 Then
            m_sCadValue = g_newConnState.clientInfo.caxAvailable
        End If
        m_Support = True
        Return m_sCadValue
    End Function
End Module
End Namespace
