''' <summary>
''' A workbook the add-in opened: a template being designed (XlTmpBook) or a form being filled
''' (XlCaseBook), with its template's tables, the tables as they stand on the sheets and the actions
''' bound to its shapes and fields.
''' </summary>
Public Class XlBook
    Public BookType As CESEnum_BookType = CESEnum_BookType.BkGeneral
    ''' <summary>The workbook's path: its key in XlBooks.</summary>
    Public FullName As String = ""
    Public RtId As String = ""
    Public RtName As String = ""
    Public IsNew As Boolean
    Public IsNewFile As Boolean
    Public FileFormat As CESEnum_fileFormat
    Public NeedRestoreWorkBench As Boolean
    ''' <summary>The local database the book reads its template from (cESM.localConn).</summary>
    Public Conn As String = ""
    ''' <summary>The Excel operator working on the book.</summary>
    Public ESClient10Operator As Object
    ''' <summary>The template's tables with their fields (ES_Rtt, ES_Rtf).</summary>
    Public Tables As New ESRtTables
    Public ReadOnly XlTables As New XlTables
    ''' <summary>The template's actions by shape or by field id.</summary>
    Public TmpActions As New Dictionary(Of Object, TmpAction)
    Public ErrNumber As Integer
    Public ErrDescription As String = ""

    ''' <summary>The workbook's file name, as Excel names the workbook.</summary>
    Public ReadOnly Property FileName As String
        Get
            Return IO.Path.GetFileName(FullName)
        End Get
    End Property

    ''' <summary>Takes the local database and the operator and reads the template's tables.</summary>
    Public Overridable Sub Init(ByVal localConn As String, ByVal oOperator As Object)
        Conn = localConn
        ESClient10Operator = oOperator
        If RtId = "" Then Exit Sub
        Dim oRepo As New ESRtTableRepo
        oRepo.Connect(g_newConnState)
        Tables = oRepo.GetAll(RtId, True)
        If Tables Is Nothing Then
            ErrNumber = If(oRepo.ErrNumber <> 0, oRepo.ErrNumber, -1) : ErrDescription = oRepo.ErrDescription
            Tables = New ESRtTables
        End If
    End Sub

    Public Sub Disconnect()
        ESClient10Operator = Nothing
    End Sub
End Class

''' <summary>The open books by full name (case-insensitive) or 1-based index.</summary>
Public Class XlBooks
    Implements IEnumerable

    Private m_c As New Collection

    Public Sub Add(ByVal book As XlBook)
        m_c.Add(book, book.FullName)
    End Sub

    Public Function Count() As Integer
        Return m_c.Count
    End Function

    Public Function Exists(ByVal fullName As String) As Boolean
        Return m_c.Contains(fullName)
    End Function

    Public Function Item(ByVal indexOrName As Object) As XlBook
        Return CType(m_c(indexOrName), XlBook)
    End Function

    Public Sub Remove(ByVal indexOrName As Object)
        m_c.Remove(indexOrName)
    End Sub

    ''' <summary>Keys the book under its new name after a save-as (none, as after a save to the database: it keeps its key).</summary>
    Public Sub ChgKey(ByVal oldName As String, ByVal newName As String)
        If newName = "" OrElse Not m_c.Contains(oldName) Then Exit Sub
        Dim bk As XlBook = Item(oldName)
        m_c.Remove(oldName)
        bk.FullName = newName
        m_c.Add(bk, newName)
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_c.GetEnumerator()
    End Function
End Class
