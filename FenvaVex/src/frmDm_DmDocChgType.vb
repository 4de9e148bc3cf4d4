' Lets the user change the CAD document type of one stored document and hands the chosen type back
' to the caller. ShowAndReturn must run first, because it loads the document into m_oDoc and the
' repository into m_oESDmDocRepo, and both the Load handler and the OK button use them. The combo
' lists the non-CAD type plus each supported CAD type, with the document's current type
' preselected. OK writes a different choice through the repository before closing.
Namespace FenvaVex
Public Class frmDm_DmDocChgType
    Private m_oESDmDocRepo As ESDmDocRepo
    Private m_oDoc As ESDmDoc

    ''' <summary>
    ''' Returns Nothing, which is DialogResult.None, when the document cannot be loaded; ret also
    ''' stays None if an exception occurs before the dialog shows. caxDocType is written only on OK.
    ''' </summary>
    Public Shadows Function ShowAndReturn(docId As Integer, ByRef caxDocType As CESEnum_CaxDocType) As DialogResult
        Dim ret As DialogResult
        Try
            m_oESDmDocRepo = New ESDmDocRepo(g_newConnState)
            m_oDoc = m_oESDmDocRepo.GetOne(docId, False)
            If m_oDoc Is Nothing Then
                EchoError(m_oESDmDocRepo, 0)
                Return Nothing
            End If
            ret = Me.ShowDialog()
            If ret = DialogResult.OK Then
                ' Read from the loaded document object after the dialog closes, so the caller gets
                ' whatever type that object holds at that point.
                caxDocType = m_oDoc.CaxDocType
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try

        Return ret
    End Function

    Private Sub frmDm_DmDocChgType_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list must be filled before selecting by ItemData, since the selection can only match
        ' an entry already added.
        Try
            '-----------------------------------------------------
            '初始化CBO
            Init_CboDocType()
            '填充数据
            Me.cboDocType.ItemData = CType(m_oDoc.CaxDocType, CESEnum_CaxDocType)
            '-----------------------------------------------------
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub Init_CboDocType()
        cboDocType.Clear()
        '非CAD文档
        cboDocType.AddItem(CESEnum_CaxDocType.kCaxTypeUnknown,
                    ResourceControl.LoadResString(CstResourceFile.dm, DMConst.cstCaxDocType(CESEnum_CaxDocType.kCaxTypeUnknown)), True)

        ' Each CAD type is offered only when SupportedCADs includes it. The non-CAD entry above is
        ' always added, so the list is never empty.
        If CMControlPubFunc.SupportedCADs().Contains(CESEnum_CADType.Autocad) Then
            'Acad文档
            cboDocType.AddItem(CESEnum_CaxDocType.kCaxTypeAcad,
                       ResourceControl.LoadResString(CstResourceFile.dm, DMConst.cstCaxDocType(CESEnum_CaxDocType.kCaxTypeAcad)), True)
        End If

        If CMControlPubFunc.SupportedCADs().Contains(CESEnum_CADType.Proe) Then
            'Proe文档
            cboDocType.AddItem(CESEnum_CaxDocType.kCaxTypeProe,
                       ResourceControl.LoadResString(CstResourceFile.dm, DMConst.cstCaxDocType(CESEnum_CaxDocType.kCaxTypeProe)), True)
        End If

        If CMControlPubFunc.SupportedCADs().Contains(CESEnum_CADType.SolidWorks) Then
            'Sldworks文档
            cboDocType.AddItem(CESEnum_CaxDocType.kCaxTypeSldWorks,
                       ResourceControl.LoadResString(CstResourceFile.dm, DMConst.cstCaxDocType(CESEnum_CaxDocType.kCaxTypeSldWorks)), True)
        End If

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            ' Keeping the current type, or choosing none (a type not offered leaves the box empty),
            ' closes with OK without touching the repository.
            If cboDocType.SelectedIndex < 0 OrElse cboDocType.ItemData = CType(m_oDoc.CaxDocType, CESEnum_CaxDocType) Then
                '未更改
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If
            ' On failure the error is shown and the form stays open, so the user can pick again or
            ' cancel.
            If Not m_oESDmDocRepo.ChgType(m_oDoc, cboDocType.ItemData) Then
                EchoError(m_oESDmDocRepo, 0)
                Exit Sub
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
