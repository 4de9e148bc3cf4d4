''' <summary>
''' A table of a form as it stands on the workbook: its cells now (Rng) and in the template (Rng0),
''' its layout, how many records it shows and its fields, by 1-based index or by key "F" & field id.
''' </summary>
Public Class XlTable
    Implements IEnumerable

    Public TabId As Integer
    ''' <summary>"T" & table id; for a table over several sheets "T" & id & "_" & the sheet's mark.</summary>
    Public LocalName As String = ""
    Public Style As CESEnum_TabStyle
    Public SheetId As Integer
    Public Rng As New XlRng
    Public Rng0 As New XlRng
    Public RecNum As Integer = 1
    ''' <summary>The table grows by rows (down) or by columns (right) as records are added.</summary>
    Public ExtDownward As Boolean
    Public ExtRightward As Boolean
    Public ReadOnly Fields As New XlFields

    Public ReadOnly Property FieldCount As Integer
        Get
            Return Fields.Count
        End Get
    End Property

    ''' <summary>The keys ("F" &amp; field id) of the table's fields.</summary>
    Public ReadOnly Property FldsList As List(Of String)
        Get
            Return (From f As XlField In Fields Select "F" & f.FldId).ToList()
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal indexOrKey As Object) As XlField
        Get
            Return Fields.Item(indexOrKey)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Fields.GetEnumerator()
    End Function
End Class

''' <summary>A keyed list (1-based index or key) of the form's tables or of a table's fields.</summary>
Public Class XlKeyedList(Of T)
    Implements IEnumerable

    Private ReadOnly m_c As New Collection

    Public Sub Add(ByVal item As T, ByVal key As String)
        m_c.Add(item, key)
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_c.Count
        End Get
    End Property

    Public Function Exists(ByVal key As String) As Boolean
        Return m_c.Contains(key)
    End Function

    Default Public ReadOnly Property Item(ByVal indexOrKey As Object) As T
        Get
            Return CType(m_c(indexOrKey), T)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_c.GetEnumerator()
    End Function
End Class

Public Class XlFields
    Inherits XlKeyedList(Of XlField)
End Class

Public Class XlTables
    Inherits XlKeyedList(Of XlTable)

    ''' <summary>The field with the id fldId (a number or its text) in any table; Nothing when none.</summary>
    Public Function GetFld(ByVal fldId As Object) As XlField
        Dim key As String = "F" & CStr(fldId)
        For Each tab As XlTable In Me
            If tab.Fields.Exists(key) Then Return tab(key)
        Next
        Return Nothing
    End Function
End Class
