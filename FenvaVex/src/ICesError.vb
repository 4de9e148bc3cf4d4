' Read-only view of one error: its number, text, source, type, location and method name, with IsOk
' and HasError checks and a string form.
Option Strict Off
Namespace FenvaVex
Public Interface ICesError
    ReadOnly Property ErrNumber() As Integer
    ReadOnly Property ErrDescription() As String
    ReadOnly Property Source() As String
    ReadOnly Property ErrType() As Integer
    ReadOnly Property ErrLocation() As String
    ReadOnly Property ErrMethodName() As String
    Function [ToString]() As String
    Function IsOk() As Boolean
    Function HasError() As Boolean
End Interface
End Namespace
