' Declares the controls and module-level state of a dialog form that derives from BaseDialogForm,
' and its constructor runs InitializeComponent to build the form. The toolbar buttons, text boxes,
' check boxes, grid and search boxes are fields, and most are declared WithEvents so event
' handlers can attach to them through Handles clauses. Fields created with New at declaration
' exist before the constructor body runs, while the other object fields stay Nothing until code
' assigns them. Dispose releases the components container before handing off to the base form.
Imports ESBase.ClFunc_Base
Imports NFSLib
Imports Ocx11.ClFunc_Drawing
Imports Ocx11.ClFunc_Controls

Namespace FenvaVex
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDgn_Tables
	Inherits FenvaVex.BaseDialogForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each toolbar button is followed by a ToolStripSeparator field, so buttons and separators
    ''' alternate down to save, which has no separator after it.
    ''' </summary>
    Private WithEvents back As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents flds As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents prop As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button7 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents link As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button9 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents up As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button11 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents down As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button13 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents refInfo As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents delete As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button17 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents create As System.Windows.Forms.ToolStripButton
    Private WithEvents _tb_Button19 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents save As System.Windows.Forms.ToolStripButton
    Private WithEvents txtTableName As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkCreated As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cboStyle As Ocx11.MyNoEditCbo
    Private WithEvents chkExtDown As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkExtRight As MetroFramework.Controls.MetroCheckBox
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame3 As Ocx11.MyGroupBox
    Private WithEvents Frame2 As Ocx11.MyGroupBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents _tabs_TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents frmRequired As Ocx11.MyGroupBox
    Friend WithEvents chkRequired As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents grdGrp As Ocx11.MyGrid
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents btnDown As MetroFramework.Controls.MetroButton
    Friend WithEvents btnUp As MetroFramework.Controls.MetroButton
    Friend WithEvents btnRemove As MetroFramework.Controls.MetroButton
    Friend WithEvents SearchBoxFlds As Ocx11.SearchBoxControl
    Friend WithEvents SearchBoxTables As Ocx11.SearchBoxControl
    Friend WithEvents chkMultiSelect As MetroFramework.Controls.MetroCheckBox

    Dim m_sRtId As String
    Dim m_bTabRngChanged As Boolean
    Dim m_sDeleteTabIds As String   'list of ids delimited by |
    Dim m_iToRtfId As Integer   'the field selected at Load (0: none)

#Region " Properties Declarations "

    ''' <summary>
    ''' A value of 500 leaves a margin of 12 below the 512 limit noted here.
    ''' </summary>
    Const cstSplitLimit As Integer = 500    'OWC limit is 512
    ''' <summary>
    ''' VB array bounds are upper indexes, so (5) gives each of these two arrays six slots, indexes
    ''' 0 through 5.
    ''' </summary>
    Dim m_arrTreePopup(5) As String
    Dim m_arrToolbar(5) As String

    Dim m_oState As StateSet

    'Module level variables to improve performance-NO refreshing from the database each time somebody wants an item.
    'called only if user decides discard current changes, set current index to another tabel or field
    Dim m_oDDs As New ESDataDomains
    Dim m_oTabs As New ESRtTables
    ''' <summary>
    ''' Unlike the collections and repositories beside it, this field gets no instance at
    ''' declaration and is Nothing until code assigns it.
    ''' </summary>
    Dim m_oTab As ESRtTable
    Dim m_oRepo As New ESRtTableRepo    'used for validation against repositary
    Dim m_oFldRepo As New ESRtFieldRepo 'used for loadng ords list as vals are ords

    Dim m_bChangedOnTab As Boolean
    Dim m_bMonitorChange As Boolean

    ''' <summary>
    ''' A bound of 2 gives each of these two arrays three elements, indexes 0 to 2.
    ''' </summary>
    Dim m_arrOrdNo(2) As Integer
    Dim m_arrOrdType(2) As Integer

    Dim m_bSaveOccured As Boolean

    'caches latched from db
    Dim m_arrFldType As New ArrayList
    Dim m_arrMergeDependFld As New ArrayList

    'control array
    Dim _cboGrpNo_1 As Ocx11.MyCbo

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor, and the same attribute
    ''' applies to Dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components can be Nothing when the form holds no container-managed components. AndAlso
        ' skips the call in that case, and also when Disposing is False.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs on both paths, so the base form always gets to release its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
