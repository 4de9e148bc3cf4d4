' Defines an Exception subclass whose three constructors pass nothing, a message, or a message and
' inner exception to the matching base Exception constructors.
Imports System


Namespace FenvaVex.vbAccelerator.Components.Win32

#Region "Exceptions"

    Public Class IconExException
        Inherits Exception
        Public Sub New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

#End Region 'Exceptions


End Namespace
