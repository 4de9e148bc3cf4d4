' A dialog for creating or editing one attached computed field on an ESRtTable, either as a
' standalone named field or bound to one of the table's virtual fields. ShowAndReturn stores the
' table and optional field, then opens the form modally. Load fills the bound-field list and
' preloads the edited field. The two radio buttons keep each other opposite and swap which name
' control is shown. OK validates the input, builds or updates the ESAttchField, rejects duplicate
' names and saves it through ESAttchFieldRepo.
Imports CLDBCommon
Imports ESCaxController
Imports ESDm
Namespace FenvaVex
Public Class frmDgn_AttchFldCompute
    Private m_oTab As ESRtTable
    ''' <summary>
    ''' Nothing means a new field is being created. cmdOk_Click creates it and assigns it here.
    ''' </summary>
    Private m_oFld As ESAttchField

    ''' <summary>
    ''' Both fields must be set before ShowDialog, because Load reads them while the dialog opens.
    ''' </summary>
    Public Function ShowAndReturn(ByVal rtTable As ESRtTable, Optional rtFld As ESAttchField = Nothing) As System.Windows.Forms.DialogResult
        m_oTab = rtTable
        m_oFld = rtFld
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
        End If
    End Function

    Private Sub btnExpr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpr.Click
        Try
            Dim sExpr As String
            sExpr = txtExpr.Text
            Dim bMinimize As Boolean = False
            Dim eType As Enum_ExpDataType = Enum_ExpDataType.edtUnknow
            Dim eOption As Enum_esExpUseFor = Enum_esExpUseFor.ssefAttchCalc
            Dim eObjType As Enum_ExpDataType = Enum_ExpDataType.edtL

            ' The expression box is updated only when InputExp returns True. On False the typed
            ' text stays as it was.
            If Not CMControl.InputExp(sExpr, bMinimize, eType, eOption, eObjType, m_oTab.Name, "", "", False, 0, "", "", "", False) Then
                Exit Sub
            Else
                txtExpr.Text = sExpr
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub frmDgn_AttchFldCompute_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The bound-field label and combo are placed exactly over the name label and text box,
            ' so BindChg can swap them just by changing visibility.
            Me.lblFldName.Location = Me.lblName.Location
            Me.cboFlds.Location = Me.txtName.Location

            Me.rboAttch.Checked = True
            Me.cboFlds.Items.Clear()

            ' For a new field this stays 0.
            Dim rtfId As Integer = 0
            If Not m_oFld Is Nothing Then rtfId = m_oFld.BindRtfId

            For Each oFld As ESRtField In m_oTab.Fields
                If oFld.IsVirtual Then
                    ' A virtual field already bound by another attached field is left out. The
                    ' field bound by the one being edited stays listed so it can still be
                    ' selected.
                    If rtfId <> oFld.Id AndAlso m_oTab.AttchFields.Exists(Function(it) it.BindRtfId = oFld.Id) Then Continue For
                    Me.cboFlds.AddItem(oFld.Id, oFld.Name, True)
                End If
            Next
            If Not m_oFld Is Nothing Then
                Me.txtName.Text = m_oFld.Name
                Me.txtExpr.Text = m_oFld.AttchExpr
                ' A nonzero BindRtfId marks bind mode. It switches the radios and preselects that
                ' field in the combo.
                If m_oFld.BindRtfId <> 0 Then
                    Me.rboAttchBind.Checked = True
                    Me.cboFlds.ItemData = m_oFld.BindRtfId
                End If
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Only the inputs for the active mode are checked. The expression is required in both modes.
    ''' </summary>
    Private Function Valid()
        Dim bRet = True
        If Me.rboAttch.Checked Then
            bRet = Not String.IsNullOrWhiteSpace(txtName.Text)
            If Not bRet Then
                EchoMsg(ResourceControl.LoadResString("R87204", "请输入字段名"))
                txtName.Focus()
                Return False
            End If
            ' The cleaned name is written back to the box so that cmdOk_Click saves what was
            ' validated.
            Dim sName As String = PureString(txtName.Text, "")
            Me.txtName.Text = sName
            Dim sError As String = ""
            If Not Valid_ObjName(sName, sError) Then
                EchoMsg(sError)
                txtName.Focus()
                Return False
            End If
        Else
            ' An ItemData of 0 means no field is selected in the combo.
            Dim rtfId As Integer = CInt(Me.cboFlds.ItemData)
            If rtfId = 0 Then
                EchoMsg(ResourceControl.LoadResString("R87219", "请选择绑定字段"))
                Me.cboFlds.Focus()
                Return False
            End If
        End If

        bRet = Not String.IsNullOrWhiteSpace(txtExpr.Text)
        If Not bRet Then
            EchoMsg(ResourceControl.LoadResString("R87205", "请输入计算公式"))
            txtExpr.Focus()
            Return False
        End If
        Return True
    End Function
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If Not Valid() Then Exit Sub
            ' The new field is added to the table's AttchFields here, before the duplicate-name
            ' check and the save below.
            If m_oFld Is Nothing Then
                m_oFld = New ESAttchField
                m_oFld.RtId = m_oTab.RtId
                m_oFld.RttId = m_oTab.Id
                m_oFld.AttchType = CESEnum_AttchFldType.CESEnum_RtTableAttchFld

                ' The position follows all existing fields. For example, 5 fields and 2 attached
                ' fields give No 8.
                m_oFld.No = Me.m_oTab.Fields.Count + m_oTab.AttchFields.Count + 1
                m_oTab.AttchFields.Add(m_oFld)
            End If
            If Me.rboAttch.Checked Then
                m_oFld.Name = txtName.Text.Trim
                ' Each mode clears the other mode's value, so a field is either named or bound,
                ' never both.
                m_oFld.BindRtfId = 0
            Else
                m_oFld.Name = ""
                m_oFld.BindRtfId = CInt(Me.cboFlds.ItemData)
            End If
            m_oFld.AttchExpr = txtExpr.Text.Trim
            ' Only named fields are checked. The name must not match any table field name or
            ' alias, or any attached field with a different Id, which skips the field's own entry.
            If Me.rboAttch.Checked AndAlso (Not m_oTab.Fields.FindByNameOrAlias(m_oFld.Name) Is Nothing OrElse _
               m_oTab.AttchFields.Exists(Function(it) it.Name = m_oFld.Name AndAlso it.Id <> m_oFld.Id)) Then

                EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R25673", "字段名 @ 在数据表 @ 上已定义成其他字段或者别名，请重新输入名称。"), m_oFld.Name, m_oTab.Name))
                Exit Sub
            End If
            Dim oRepo As New ESAttchFieldRepo
            oRepo.Connect(g_newConnState, "", "")

            ' The dialog closes with OK only after a successful save. On failure it stays open and
            ' reports the repository's error.
            If Not oRepo.Save(m_oFld) Then
                EchoError(oRepo, 0)
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' True shows the bound-field combo, and False shows the name text box.
    ''' </summary>
    Private Sub BindChg(bind As Boolean)
        Me.lblName.Visible = Not bind
        Me.lblFldName.Visible = bind
        Me.txtName.Visible = Not bind
        Me.cboFlds.Visible = bind
    End Sub

    Private Sub rboAttchBind_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rboAttchBind.CheckedChanged
        Try
            ' Setting the other radio to the opposite state only raises its handler when its value
            ' actually changes, so the two handlers do not loop.
            Me.rboAttch.Checked = Not Me.rboAttchBind.Checked
            BindChg(Me.rboAttchBind.Checked)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub rboAttch_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rboAttch.CheckedChanged
        Try
            Me.rboAttchBind.Checked = Not Me.rboAttch.Checked
            BindChg(Me.rboAttchBind.Checked)
        Catch ex As Exception
            EchoError(ex, -1, "", 0)
        End Try
    End Sub
End Class
End Namespace
