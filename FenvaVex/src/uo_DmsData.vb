Imports ESDm
Namespace FenvaVex
''' <summary>
''' The documents of one folder in a grid, with the columns, order and sorting of the user's
''' column settings (frmDm_SetCol); column 1 holds the document id, hidden.
''' </summary>
Public Class uo_DmsData
    Inherits UserControl

    Friend WithEvents grd As New Ocx11.MyGrid With {.Dock = DockStyle.Fill, .ChkMultiSelect = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Private m_iFolderId As Integer
    Private m_lCols As New List(Of DmColSetting)

    Public Sub New()
        Controls.Add(grd)
    End Sub

    ''' <summary>The folder shown; setting it lists its documents.</summary>
    Public Property FolderId As Integer
        Get
            Return m_iFolderId
        End Get
        Set(value As Integer)
            m_iFolderId = value
            RefreshData(False)
        End Set
    End Property

    ''' <summary>Lists the folder's documents again; withCols: the column settings are read again first.</summary>
    Public Sub RefreshData(ByVal withCols As Boolean)
        If withCols OrElse m_lCols.Count = 0 Then InitCols()
        Dim sOrder As String = ""
        For Each c As DmColSetting In m_lCols
            If c.Sorting > 0 Then sOrder &= IIf(sOrder = "", "", ",") & c.ColKey & IIf(c.Sorting = 2, " desc", "")
        Next
        Dim oDocs As New DmDocs(g_newConnState, "", False)
        grd.RowCount = 0
        If m_iFolderId = 0 Then Exit Sub
        If Not oDocs.GetDocsOfFolder(m_iFolderId, sOrder) Then
            ErrorControl.EchoError(oDocs)
            Exit Sub
        End If
        For i As Integer = 0 To oDocs.Count - 1
            Dim vals As New List(Of Object) From {False, oDocs(i).docId}
            For Each c As DmColSetting In m_lCols
                vals.Add(ColText(oDocs(i), c.ColKey))
            Next
            grd.SetRow(i, vals.ToArray())
        Next
    End Sub

    Private Sub InitCols()
        Dim oSettings As New DmColSettings(g_newConnState)
        If Not oSettings.GetAll(g_newConnState.loginInfo.userId) Then
            ErrorControl.EchoError(oSettings)
            Exit Sub
        End If
        m_lCols = oSettings.List.FindAll(Function(c) c.ShowCol = 1)
        grd.ClearCols()
        grd.AddCol("docId", 0)
        For Each c As DmColSetting In m_lCols
            grd.AddCol(c.ColName, 120)
        Next
    End Sub

    Private Function ColText(ByVal doc As DmDoc, ByVal colKey As String) As Object
        Select Case colKey
            Case "DocName" : Return doc.docName
            Case "FileNameUser" : Return doc.filenameUser
            Case "Ext" : Return doc.ext
            Case "CaxDocType" : Return If(doc.caxDocType >= 0 AndAlso doc.caxDocType < DMConst.cstCaxDocType.Length, DMConst.cstCaxDocType(doc.caxDocType), "")
            Case "FileSize" : Return doc.fileSize
            Case "UpdTime" : Return doc.updTime
        End Select
        Return ""
    End Function

    ''' <summary>The ids of the checked documents (else the current one), joined by sep.</summary>
    Public Function SelectedDocs(ByVal col As Integer, ByVal sep As String) As String
        Dim s As New List(Of String)
        For i As Integer = 0 To grd.RowCount - 1
            If grd.Checked(i) Then s.Add(grd.Text(i, col))
        Next
        If s.Count = 0 AndAlso grd.CurrentRowIndex >= 0 Then s.Add(grd.Text(grd.CurrentRowIndex, col))
        Return String.Join(sep, s)
    End Function

    ''' <summary>The grid column of a column key (0 when it isn't shown).</summary>
    Public Function ColOf(ByVal colKey As String) As Integer
        Return m_lCols.FindIndex(Function(c) c.ColKey = colKey) + 2
    End Function
End Class
End Namespace
