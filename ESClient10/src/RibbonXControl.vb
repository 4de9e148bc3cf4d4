Imports Microsoft.Office.Core

''' <summary>
''' Holds the ribbon the host handed to onLoad, to have its callbacks asked again.
''' </summary>
Public Class RibbonXControl
    Private Shared m_oRibbon As IRibbonUI

    Public Shared Sub setRibbonX(ByVal ribbon As IRibbonUI)
        m_oRibbon = ribbon
    End Sub

    ''' <summary>An empty id invalidates the whole ribbon. Before onLoad there is nothing to do.</summary>
    Public Shared Sub InvalidateControl(ByVal id As String)
        If m_oRibbon Is Nothing Then Return
        If String.IsNullOrEmpty(id) Then
            m_oRibbon.Invalidate()
        Else
            m_oRibbon.InvalidateControl(id)
        End If
    End Sub
End Class
