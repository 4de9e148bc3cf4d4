' Runs a modal dialog that collects a login-log filter: start date, end date and optional users.
' ShowAndReturn stores the caller's filter and permission flag, shows the form, and hands the
' filter back only on OK. The OK handler checks the dates and fills the filter, reading the user
' ids that the user button stored.
Imports ESCommonControl
Imports ESBasic
Imports ESApp
Namespace FenvaVex
Public Class frmPub_LoginLogFilter
    Private m_oFilter As New CESType_FilterLoginLog
    Private m_bCanSelUser As Boolean
    Private m_sSelUserIds As String
    ''' <summary>
    ''' Load reads canSelUser to enable the user controls, so it must be set here before the form is
    ''' shown.
    ''' </summary>
    Public Function ShowAndReturn(ByRef filter As CESType_FilterLoginLog, _
                                 ByVal canSelUser As Boolean) As DialogResult
        m_oFilter = filter
        m_bCanSelUser = canSelUser
        Me.ShowDialog()
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            filter = m_oFilter
        End If

        Return Me.DialogResult
    End Function


    Private Sub frmPub_LoginLogFilter_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtEndDate.Text = Today
        txtUserLogins.Enabled = m_bCanSelUser
        btnUser.Enabled = m_bCanSelUser
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' The order check runs only when both dates are given. An empty date still reaches
            ' CDate below and throws, so the Catch reports it and the dialog stays open.
            If txtStartDate.Text <> "" AndAlso txtEndDate.Text <> "" Then
                If CDate(txtEndDate.Text) < CDate(txtStartDate.Text) Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R32111", "终止日期不能小于起始日期"))
                    Exit Sub
                End If
            End If

            m_oFilter.startDate = CDate(Trim(txtStartDate.Text))
            m_oFilter.endDate = CDate(Trim(txtEndDate.Text))

            ' The ids come from the last picker selection, so clearing the names box drops them.
            If txtUserLogins.Text <> "" Then
                m_oFilter.userIds = m_sSelUserIds
            Else
                m_oFilter.userIds = ""
            End If


            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnUser_Click(sender As Object, e As EventArgs) Handles btnUser.Click
        Dim strDeptId As String = ""
        ' Department admins who are not administrators pick only from their own department.
        ' Everyone else passes an empty id.
        If goUser.IsDeptAdmin AndAlso Not goUser.IsAdministrator Then
            strDeptId = goUser.DeptId
        End If

        Dim aryUserInfo As UserSimples
        Dim strSelUserIds As String = ""
        aryUserInfo = Nothing
        If PubSelectFunc.SelectUsers(strSelUserIds, aryUserInfo, strDeptId, 0, "", True) Then
            m_sSelUserIds = strSelUserIds
            Me.txtUserLogins.Text = aryUserInfo.UserNames
        End If

    End Sub
End Class
End Namespace
