' Holds one error as a number, description and source behind ICesError. SetError overwrites all
' three together. IsOk and HasError look only at the number, so a description set with number 0
' still reads as no error.
Namespace FenvaVex
''' <summary>
''' An error record that SetError fills; a number of 0 means no error.
''' </summary>
Public Class CesError
    Implements ICesError

    Private m_iNumber As Integer
    Private m_sDesc As String = ""
    Private m_sSource As String = ""

    Public Sub SetError(ByVal errNumber As Integer, ByVal errDesc As String, ByVal errSource As String)
        m_iNumber = errNumber
        m_sDesc = errDesc
        m_sSource = errSource
    End Sub

    Public ReadOnly Property ErrNumber() As Integer Implements ICesError.ErrNumber
        Get
            Return m_iNumber
        End Get
    End Property
    Public ReadOnly Property ErrDescription() As String Implements ICesError.ErrDescription
        Get
            Return m_sDesc
        End Get
    End Property
    Public ReadOnly Property Source() As String Implements ICesError.Source
        Get
            Return m_sSource
        End Get
    End Property
    Public ReadOnly Property ErrType() As Integer Implements ICesError.ErrType
    Public ReadOnly Property ErrLocation() As String Implements ICesError.ErrLocation
    Public ReadOnly Property ErrMethodName() As String Implements ICesError.ErrMethodName

    ''' <summary>
    ''' The text joins the number and description; for example, number 5 with "Bad" gives "5: Bad".
    ''' The source is left out.
    ''' </summary>
    Public Overrides Function ToString() As String Implements ICesError.ToString
        Return m_iNumber & ": " & m_sDesc
    End Function
    ''' <summary>
    ''' A fresh instance has number 0, so it counts as OK until SetError gives it a nonzero number.
    ''' </summary>
    Public Function IsOk() As Boolean Implements ICesError.IsOk
        Return m_iNumber = 0
    End Function
    Public Function HasError() As Boolean Implements ICesError.HasError
        Return m_iNumber <> 0
    End Function
End Class
End Namespace
