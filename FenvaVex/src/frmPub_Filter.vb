' Collects one filter condition for a list page and hands it back as a serialized cond XML
' element. ShowAndReturn stores the caller's earlier XML before ShowDialog, so Load can fill the
' operator combo and then restore the saved operator and value. OK rebuilds the element from the
' controls, and only an OK result overwrites the caller's string.
Namespace FenvaVex
Public Class frmPub_Filter
  '****************************************************************************
  '功能        : 列表页面用的过滤条件录入窗体
  '****************************************************************************

  Private m_sFilterXml As String

  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
    Try
      Dim xmlFilter As New xml.XmlDocument
      Dim xmlCond As xml.XmlElement = xmlFilter.CreateElement("cond")

      Dim sOp1 As String = ""
      Dim iOp As Integer = CInt(cboOp.ItemData)
      ' Codes at or below comp_GtEq use the combo's displayed text as op1, the two null tests get
      ' fixed text, and any other code leaves op1 empty.
      If iOp <= CESEnum_CompOp.comp_GtEq Then
        sOp1 = cboOp.Text
      ElseIf iOp = CESEnum_CompOp.comp_IsNotNull Then
        sOp1 = "is not null"
      ElseIf iOp = CESEnum_CompOp.comp_IsNull Then
        sOp1 = "is null"
      End If

      '条件
      xmlCond.SetAttribute("op", CStr(iOp))
      xmlCond.SetAttribute("op1", sOp1)
      xmlCond.SetAttribute("v", PubFunc.ClearSpecChar(txtFilter.Text)) '过滤特殊字符

      ' Only the element's markup is kept, shaped like <cond op="…" op1="is null" v="" />.
      m_sFilterXml = xmlCond.OuterXml

      DialogResult = Windows.Forms.DialogResult.OK
      Close()
    Catch ex As Exception
      ' On an exception the error is reported and the form stays open.
      ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
    End Try
  End Sub

  Public Shadows Function ShowAndReturn(ByVal title As String, ByRef filter As String) As DialogResult
    Text = title
    m_sFilterXml = filter
    ShowDialog()
    ShowAndReturn = DialogResult
    ' Because filter is ByRef, a Cancel result leaves the caller's value untouched.
    If ShowAndReturn = DialogResult.OK Then
      filter = m_sFilterXml
    End If
  End Function

  Private Sub frmPub_Filter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' InitCbo must run first so the combo holds items before InitCond selects the saved operator.
    Call InitCbo()
    Call InitCond()
  End Sub

  Private Sub InitCbo()
    With cboOp
      Dim iCMO As Integer
      ' Walks the operator codes as integers, skipping both one-sided match codes.
      For iCMO = CESEnum_CompOp.comp_Eq To CESEnum_CompOp.comp_IsNull
        '过滤掉：匹配左、匹配右，这样方便过滤
        If iCMO <> CESEnum_CompOp.comp_Like_Left AndAlso iCMO <> CESEnum_CompOp.comp_Like_Right Then
            .AddItem(iCMO, DataFilterFunc.GetOpName(CType(iCMO, CESEnum_CompOp)), True)
        End If
       Next

      .ItemData = CESEnum_CompOp.comp_Eq
    End With
  End Sub

  Private Sub InitCond()
    Dim xmlCond As xml.XmlElement '条件节点
    ' A null or empty filter keeps the default operator comp_Eq and an empty value.
    If String.IsNullOrEmpty(m_sFilterXml) = True Then Exit Sub

    Dim xmlFilter As New xml.XmlDocument
    xmlFilter.LoadXml(m_sFilterXml)
    xmlCond = xmlFilter.DocumentElement

    ' A missing op attribute falls back to comp_Eq, and a missing v falls back to empty text.
    cboOp.ItemData = PubFunc.getNodeAttr(xmlCond, "op", CStr(CESEnum_CompOp.comp_Eq))
    txtFilter.Text = PubFunc.getNodeAttr(xmlCond, "v", "")

    xmlFilter = Nothing
  End Sub

  Private Sub cboOp_SelectedIndexChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles cboOp.SelectedIndexChanged
    txtFilter.Text = ""
    ' The value box is enabled only for codes at or below comp_GtEq, so the null tests take no
    ' value.
    txtFilter.Enabled = cboOp.ItemData <= CESEnum_CompOp.comp_GtEq
  End Sub
End Class
End Namespace
