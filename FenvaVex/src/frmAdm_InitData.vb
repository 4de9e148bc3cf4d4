' Declares the controls and private state of a MetroFramework dialog form derived from
' BaseDialogForm, with radio buttons, labels, buttons, a combo box, a picture box and panels. The
' constructor builds the controls through InitializeComponent, and the Dispose override releases
' the component container before the base form's own cleanup.
Imports System.Xml
Imports CLDBCommon
Imports ESCore
Imports ESMbCore
Imports Ocx11
Imports MetroFramework


Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAdm_InitData
    Inherits BaseDialogForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events through Handles
    ''' clauses; each field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents lbl_DataSource As MetroFramework.Controls.MetroLabel
    Friend WithEvents Rb_FromDataTable As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents lbl_SelectMainTable As MetroFramework.Controls.MetroLabel
    Friend WithEvents cbo_MainTable As Ocx11.MyNoEditCbo
    Friend WithEvents lbl_ImportFile As MetroFramework.Controls.MetroLabel
    Friend WithEvents cmd_SelMainFile As MetroFramework.Controls.MetroButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_DataFlowMode As MetroFramework.Controls.MetroLabel
    Friend WithEvents Rb_TemporarilySave As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents Rb_NotConnectWorkflow As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents lbl_Attention As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_SelectImport As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_SelOtherImprotFile As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_SelTable As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_References As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_SelImportedFile As MetroFramework.Controls.MetroLabel
    Friend WithEvents cmdSelDetail As MetroFramework.Controls.MetroButton
    Friend WithEvents lbl_Title As MetroFramework.Controls.MetroLabel
    Friend WithEvents lbl_Desc As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label12 As MetroFramework.Controls.MetroLabel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents MetroPanel1 As MetroFramework.Controls.MetroPanel

    ''' <summary>
    ''' Per-instance state: the repository, XmlDocument and both dictionaries are created with each
    ''' form, the two flags given initializers start False, and the remaining fields start as
    ''' Nothing, False or 0.
    ''' </summary>
    Private m_sRtId As String
    Private m_oTmp As cTmpRepo
    Private m_oTabs As ESRtTables
    Private m_oMainTable As ESRtTable
    Private m_oRttRepo As New ESRtTableRepo
    Private m_bHasWf As Boolean
    Private m_oPara As XmlElement
    Private m_sConn As String
    Private m_oDba As IDBAccessor
    Private m_bWfLoaded As Boolean
    Private m_iTId As Integer
    Private m_bCanNext As Boolean = False
    Private m_oXml As New XmlDocument
    Private m_bLoadData As Boolean = False
    Private m_oTableColInfoDic As New Dictionary(Of String, ColInfo())
    Private m_oTableRefNameDic As New Dictionary(Of String, String)

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, where disposing is True, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
