' Backs a dialog for creating or editing a web API definition. ShowAndReturn stores the requested
' name and class id, looks up the class's full name for the class text box, and then shows the
' form modally. On load the form sets up its tabs and grids. If m_oDDs is empty or Nothing, it
' stops there with OK disabled. Otherwise it connects the repository and, when a name was given,
' fills the controls and grids from the stored record.
Namespace FenvaVex
Partial Public Class frmAdm_WebApiNew
    Inherits BaseDialogForm

    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtApiUrl As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboMethod As Ocx11.MyNoEditCbo
    Private WithEvents MetroLabel5 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel6 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdRequest As Ocx11.MyGrid
    Private WithEvents MetroLabel10 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnParseResponse As MetroFramework.Controls.MetroButton
    Private WithEvents MetroLabel11 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdResponse As Ocx11.MyGrid
    Private WithEvents MetroLabel12 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkDataSource As MetroFramework.Controls.MetroCheckBox
    Private WithEvents MetroLabel14 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkOtherCanUpd As MetroFramework.Controls.MetroCheckBox
    Private WithEvents grdRequestHeaders As Ocx11.MyGrid
    Private WithEvents MetroLabel13 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdRequestQuery As Ocx11.MyGrid
    Private WithEvents MetroLabel7 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnParseRequest As MetroFramework.Controls.MetroButton
    Private WithEvents cboRespTabName As Ocx11.MyNoEditCbo

#Region "Properties"
    ''' <summary>
    ''' The caller's name is overwritten only when the dialog closes with OK. addNew is copied from
    ''' m_bAddNew after every close, whatever the result.
    ''' </summary>
    Public Function ShowAndReturn(ByRef name As String, ByVal classId As Integer, Optional ByRef addNew As Boolean = False) As DialogResult
        m_sName = name
        m_iClassId = classId
        ' A classId of 0 means no class, so the class text box is set empty and the class
        ' repository is never queried.
        If m_iClassId <> 0 Then
            Dim oMthSetRepo = New ESWebApiClassRepo
            Dim mthSetItem As New ESWebApiClassItem
            oMthSetRepo.Connect(g_newConnState, "", "")
            mthSetItem = oMthSetRepo.GetOne(m_iClassId)
            m_sClassName = mthSetItem.FullName
        Else
            m_sClassName = ""
        End If
        Me.txtStdClass.Text = m_sClassName
        Me.ShowDialog()
        ShowAndReturn = Me.DialogResult
        If ShowAndReturn = DialogResult.OK Then
            name = m_sName
        End If
        addNew = m_bAddNew
    End Function
#End Region

#Region "Load"
    Private Sub frmAdm_WebApiNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before InitForm so it covers every control assignment below. The Finally block
        ' clears it even after an early Return or an exception.
        m_bLoading = True
        Try
            InitForm()
            ' With no m_oDDs entries the form cannot be saved, so OK is disabled and no repository
            ' connection is made.
            If m_oDDs Is Nothing OrElse m_oDDs.Count = 0 Then
                wizardBar.OkEnable(False)
                Return
            End If
            m_oESWebApiRepo.Connect(g_newConnState, "", "")
            If m_sName <> "" Then
                Me.txtName.Text = m_sName
                ' The lookup uses the trimmed name, while the text box shows the name exactly as
                ' passed in.
                m_oESWebApi = m_oESWebApiRepo.GetOne(Trim(m_sName))
                If m_oESWebApi Is Nothing Then
                    EchoError(m_oESWebApiRepo, 0)
                    wizardBar.OkEnable(False)
                    Return
                End If
                With m_oESWebApi
                    txtApiUrl.Text = .ApiUrl
                    rtxResponse.Text = .ResponseData
                    cboMethod.SelectedItem = .Method
                    chkOtherCanUpd.Checked = .OtherCanDesign
                    chkDataSource.Checked = .IsDataSource
                    ' The data-source box can only be changed when the record has at least one
                    ' response table.
                    chkDataSource.Enabled = .ResponseTabs.Count > 0
                End With

                ' The grids are filled only for an existing name. A new entry leaves them as
                ' InitGrid configured them.
                ShowRequestGrid()
                ShowRequestHeadersGrid()
                ShowRequestQueryGrid()
                ShowResponseGrid()
            End If
        Catch ex As Exception
            ' Any failure is reported and the dialog stays open with whatever was filled before
            ' the error.
            EchoError(ex, -1, "", 0)
        Finally
            m_bLoading = False
        End Try
    End Sub
#End Region

#Region "Methods"
    Private Sub InitForm()
        ' The tab control is handed to wizardBar and then hidden.
        Me.wizardBar.SetTab(tab)
        tab.Visible = False
        InitGrid()

        ' Bound after InitGrid so each search box attaches to an already configured grid.
        SearchBoxReq.Grid = grdRequest
        SearchBoxResp.Grid = grdResponse
    End Sub
#End Region
End Class
End Namespace
