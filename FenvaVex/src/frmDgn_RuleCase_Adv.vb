' A modal dialog in which the user picks a filler type and, for type 1, a field from the tables
' found for the given id. ShowAndReturn stores the caller's values in fields. Load sets the option
' buttons and fills the field combo. OK writes the choice back to the fields, which reach the
' caller only on an OK result.
Namespace FenvaVex
Friend Class frmDgn_RuleCase_Adv
    Inherits BaseDialogForm

    Dim m_iFillerType As Integer
    Dim m_iFillerFld As Integer
    Dim m_sRtId As String
    ''' <summary>
    ''' On Cancel the ByRef arguments keep the caller's own values.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef iFillerType As Integer, ByRef iFillerFld As Integer, ByRef sRtId As String) As System.Windows.Forms.DialogResult
        m_iFillerType = iFillerType
        m_iFillerFld = iFillerFld
        m_sRtId = sRtId
        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            iFillerType = m_iFillerType
            iFillerFld = m_iFillerFld
            sRtId = m_sRtId
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        If _OptFiller_0.Checked Then
            m_iFillerType = 0
            m_iFillerFld = 0
        Else
            m_iFillerType = 1
            ' ItemData 0 is the blank first entry, so type 1 needs a real field before the dialog
            ' closes.
            If cboFld.ItemData = 0 Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R24907", "请选择字段")) '请选择字段
                Exit Sub
            End If
            m_iFillerFld = cboFld.ItemData
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_RuleCase_Adv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any nonzero type selects the second option.
        If m_iFillerType = 0 Then
            _OptFiller_0.Checked = True
        Else
            _OptFiller_1.Checked = True
        End If
        InitCboFld()

    End Sub

    Private Sub OptFiller_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _OptFiller_0.CheckedChanged, _OptFiller_1.CheckedChanged
        If _OptFiller_1.Checked Then
            cboFld.Enabled = True
        Else
            cboFld.Enabled = False
        End If
    End Sub
    Private Sub InitCboFld()
        Dim i As Integer
        Dim j As Integer
        Dim iCnt As Integer
        Dim iFldCnt As Integer
        Dim oRts As New ESRtTables
        Dim oRt As New ESRtTable
        Dim oRtRepo As New ESRtTableRepo
        On Error GoTo errH
        ' A blank entry with data 0 keeps "no field" selectable and matches the check in the OK
        ' handler.
        cboFld.AddItem(0, " ", True)
        oRtRepo.Connect(g_newConnState, "", "")
        oRts = oRtRepo.GetAll(m_sRtId, True, False, False)
        If oRts Is Nothing Then
            ' Sends a failed lookup to errH, which reports it and leaves the combo with only the
            ' blank entry.
            Err.Raise(oRtRepo.ErrNumber, , oRtRepo.ErrDescription)
        End If
        iCnt = oRts.Count
        If iCnt = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R24908", "本模板上未定义数据表，不能设置填报人字段。")) '本模板上未定义数据表，不能设置填报人字段。
            GoTo Finished
        End If
        Dim sRt As String
        For i = 0 To iCnt - 1
            oRt = oRts(i)
            sRt = oRt.Name
            iFldCnt = oRt.Fields.Count
            For j = 0 To iFldCnt - 1
                Dim oFld As ESRtField = oRt.Fields(j)
                ' Each entry shows "table.field", for example "T1.Name", with the field id as its
                ' data.
                cboFld.AddItem(oFld.Id, sRt & "." & oFld.Name, True)
                oFld = Nothing
            Next
        Next
        ' Reached only when tables exist; it reselects the caller's field.
        cboFld.ItemData = m_iFillerFld
Finished:
        oRts = Nothing
        oRt = Nothing
        Exit Sub
errH:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume Finished
    End Sub
End Class
End Namespace
