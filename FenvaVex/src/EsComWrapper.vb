' Holds one COM object and, when disposed, forces its runtime wrapper to release it. Dispose()
' calls Dispose(Boolean), which releases at most once and clears the reference.
Imports System.runtime.interopservices

Namespace FenvaVex
    Public Class EsComWrapper
        Implements IDisposable
        Private m_oComObj As Object
        Private m_bDisposedValue As Boolean = False

        Public Sub New(ByRef comObj As Object)
            m_oComObj = comObj
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Me.m_bDisposedValue = False Then
                If Not (m_oComObj Is Nothing) Then
                    ' FinalReleaseComObject drops the wrapper's reference count to zero, so any
                    ' other variable holding this same object can no longer use it.
                    Marshal.FinalReleaseComObject(m_oComObj)
                    m_oComObj = Nothing
                End If
            End If
            ' The flag is set even when nothing was held, so any later call does nothing.
            Me.m_bDisposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean).
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
