' Declares the controls and state fields of a dialog built from tab pages, a wizard bar, and
' request and response tabs with add and delete row buttons for headers, query values and
' parameters. The constructor builds the controls, and disposal releases the designer container
' before the base form's own cleanup runs.
#Region "Imports"

Imports ESCore
Imports ESDomains
Imports LandingZone
Imports Newtonsoft.Json

#End Region

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAdm_WebApiNew
    Inherits BaseDialogForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents wizardBar As Ocx11.MyWizardBar
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnSelectClass As MetroFramework.Controls.MetroButton
    Friend WithEvents txtStdClass As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tabReq As System.Windows.Forms.TabControl
    Friend WithEvents tpgReqParam As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tabRes As System.Windows.Forms.TabControl
    Friend WithEvents tpgResJson As System.Windows.Forms.TabPage
    Friend WithEvents rtxResponse As System.Windows.Forms.RichTextBox
    Friend WithEvents tpgResParam As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rtxDef As System.Windows.Forms.RichTextBox
    Friend WithEvents tpgReqHeaders As System.Windows.Forms.TabPage
    Friend WithEvents btnAddRowHeaders As System.Windows.Forms.Button
    Friend WithEvents btnDelRowHeaders As System.Windows.Forms.Button
    Friend WithEvents tpgReqQuery As System.Windows.Forms.TabPage
    Friend WithEvents btnAddRowQuery As System.Windows.Forms.Button
    Friend WithEvents btnDelRowQuery As System.Windows.Forms.Button
    Friend WithEvents SearchBoxResp As Ocx11.SearchBoxControl
    Friend WithEvents SearchBoxReq As Ocx11.SearchBoxControl
    Friend WithEvents btnAddPara As MetroFramework.Controls.MetroButton
    Friend WithEvents btnAddRowParam As Button
    Friend WithEvents btnDelRowParam As Button
    Friend WithEvents btnAddRowParamResp As System.Windows.Forms.Button
    Friend WithEvents btnDelRowParamResp As System.Windows.Forms.Button

#Region "Variable Declarations"

    Dim m_sName As String
    ''' <summary>
    ''' These objects, along with the domain collection and type list below, are created with the
    ''' form, so they are not Nothing unless they are reassigned later.
    ''' </summary>
    Dim m_oESWebApi As New ESWebApi
    Dim m_oESWebApiRepo As New ESWebApiRepo
    Dim m_iClassId As Integer
    Dim m_sClassName As String
    Dim m_bAddNew As Boolean = False
    Dim m_bLoading As Boolean
    ''' <summary>
    ''' Both parsed flags default to True, so the data counts as parsed until some code sets them
    ''' otherwise.
    ''' </summary>
    Dim m_bRequestDataParsed As Boolean = True
    Dim m_bResponseDataParsed As Boolean = True
    Dim m_oDDs As New ESDataDomains
    Dim m_arrFldType As New ArrayList
    Dim m_iFirstStringIdx As Integer = 0
    Dim m_iCurrStep As Integer = 0
    ''' <summary>
    ''' These three fields are declared without As, so they are typed Object holding a boxed
    ''' Boolean, unlike the typed flags above, and every use of them is late-bound.
    ''' </summary>
    Dim m_bRespFldChg = False
    Dim m_bReqFldChg = False
    Dim m_bShowData = False

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer path. The
        ' Nothing check covers a form whose designer added no container components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths, so the base form always gets its own cleanup.
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
