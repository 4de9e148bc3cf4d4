' Declares the controls and private state of a dialog form derived from BaseDialogForm: a toolbar
' of buttons and separators, a tree, grids with search boxes on a tab control, ordering and
' grouping combo boxes, and fields for table, repository and data-domain objects. The constructor
' calls InitializeComponent, which has to run before any control is touched, because each control
' field is only declared here and starts as Nothing. Dispose frees the components container first
' and then lets the base form finish its own cleanup.
Imports Ocx11
Imports CLDBCommon
Imports ESCore3
Imports ESDm
Imports ESMbCore12

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDgn_TablesWord
    Inherits BaseDialogForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so that methods of this class can bind to its events
    ''' with Handles clauses; assigning a new object to one of these fields unhooks those handlers
    ''' from the old object and attaches them to the new one.
    ''' </summary>
    Private WithEvents _tb_Button3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents flds As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents prop As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button7 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents up As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents down As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button13 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents delete As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button19 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents save As System.Windows.Forms.ToolStripButton
    Private WithEvents txtTableName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents _fraTab_0 As System.Windows.Forms.Panel
    Private WithEvents _tabs_TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents grdFld As Ocx11.MyGrid
    Private WithEvents _tabs_TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents grdTable As Ocx11.MyGrid
    Private WithEvents Label21 As MetroFramework.Controls.MetroLabel
    Private WithEvents _tabs_TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents Line2 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Image1_1 As System.Windows.Forms.PictureBox
    Private WithEvents _Label8_1 As MetroFramework.Controls.MetroLabel
    Private WithEvents _fraTab_3 As System.Windows.Forms.Panel
    Private WithEvents _tabs_TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents tv As Ocx11.MyTree
    Private WithEvents imlTreeIcons As System.Windows.Forms.ImageList
    Private WithEvents Image1 As System.Windows.Forms.PictureBox
    Private WithEvents cboGrpNo As Ocx11.MyNoEditCbo
    Private WithEvents cboGrpOrdType As Ocx11.MyNoEditCbo
    Private WithEvents cboOrdNo As Ocx11.MyNoEditCbo
    Private WithEvents cboOrdType As Ocx11.MyNoEditCbo
    Private WithEvents fraTab As System.Windows.Forms.Panel
    Private WithEvents mnuTreePop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents grdGrp As Ocx11.MyGrid
    Private WithEvents SearchBoxFlds As Ocx11.SearchBoxControl
    Private WithEvents SearchBoxTables As Ocx11.SearchBoxControl
    Private WithEvents lblTabName As MetroFramework.Controls.MetroLabel
    Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Private WithEvents imgTv As System.Windows.Forms.ImageList
    Private WithEvents tb As Ocx11.MyToolStrip
    Private WithEvents unCreate As System.Windows.Forms.ToolStripButton
    Private WithEvents create As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents chkCreated As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _tabs_TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents _fraTab_4 As System.Windows.Forms.Panel
    Private WithEvents _cboOrdNo_1 As Ocx11.MyNoEditCbo
    Private WithEvents _cboOrdType_1 As Ocx11.MyNoEditCbo
    Private WithEvents _cboOrdNo_2 As Ocx11.MyNoEditCbo
    Private WithEvents _cboOrdType_2 As Ocx11.MyNoEditCbo
    Private WithEvents _cboOrdNo_3 As Ocx11.MyNoEditCbo
    Private WithEvents _cboOrdType_3 As Ocx11.MyNoEditCbo
    Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Label7_0 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Label7_1 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Label7_2 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Image1_0 As System.Windows.Forms.PictureBox
    Private WithEvents _Label8_0 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame2 As System.Windows.Forms.GroupBox
    Private WithEvents optHidden As MetroFramework.Controls.MetroRadioButton
    Private WithEvents optVisible As MetroFramework.Controls.MetroRadioButton
    Private WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Private WithEvents btnDown As MetroFramework.Controls.MetroButton
    Private WithEvents btnUp As MetroFramework.Controls.MetroButton
    Private WithEvents btnRemove As MetroFramework.Controls.MetroButton

#Region " State "

    '------------------------------------------------------------------------------------------
    '   Member variables
    '------------------------------------------------------------------------------------------

    '   Form state
    Private m_sRtId As String
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds six strings at indices 0 through 5.
    ''' </summary>
    Private m_arrToolbar(5) As String
    ''' <summary>
    ''' No instance is created here, so this field stays Nothing until it is assigned.
    ''' </summary>
    Private m_oState As StateSet
    '   DataDomains
    Private m_oDDs As New ESDataDomains
    '   Database Variables
    Private m_oTabs As ESDBTablesWord
    ''' <summary>
    ''' The table objects are Nothing after construction, unlike m_oDDs and m_arrFldType, which are
    ''' created with New by their field initializers before the constructor body runs; reading a
    ''' member of either table object before assignment throws a NullReferenceException.
    ''' </summary>
    Private m_oTab As ESDBTableWord
    '   Misc. flags
    Private m_bChangedOnTab As Boolean
    ''' <summary>
    ''' Boolean fields start as False, so these flags begin cleared without any code setting them.
    ''' </summary>
    Private m_bMonitorChange As Boolean
    Private m_bSaveOccured As Boolean
    '   Datatype array
    Private m_arrFldType As New ArrayList
    '   Tab Repository
    Private m_oTabRepo As ESDBTableWordRepo
    ''' <summary>
    ''' Neither repository object is created at construction, so each needs an assignment before
    ''' first use.
    ''' </summary>
    Private m_oRtRepo As ESRtTableWordRepo
    Private m_oRtts As ESRtTablesWord
    '   System Data
    Private m_arrOrdNo(2) As Integer
    ''' <summary>
    ''' Like m_arrOrdNo, this array has upper bound 2 and so three entries, 0 through 2; the two
    ''' arrays are the same size, so any index that is valid for one is valid for the other.
    ''' </summary>
    Private m_arrOrdType(2) As Integer

    ''' <summary>
    ''' Typed as an interface and never created here, so it is Nothing until an implementation is
    ''' assigned to it.
    ''' </summary>
    Private m_oDba As IDBAccessor

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this as non-user code, so stepping with Just My
    ''' Code passes over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' AndAlso short-circuits, so components is only dereferenced when it was created, and the
        ' container is disposed only on an explicit Dispose call, not during finalization.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in both cases so that the base form can release its window handle and child
        ' controls even when components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub

End Class

End Namespace
