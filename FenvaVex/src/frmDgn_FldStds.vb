' Holds the control fields, layout constants and working state of a designer-generated dialog form
' that inherits BaseDialogForm. Controls are declared WithEvents, so handler methods can attach to
' their events with Handles clauses. The constructor builds the controls through
' InitializeComponent, and Dispose releases the components container before the base form cleans
' up. Working state sits next to the controls: current table and field objects, text values, a row
' index, a string-keyed dictionary and repository objects created when the form object is built.
Imports ESBasic
Imports ESBasic.Helpers
Imports ESMbCore12.Helper
Imports ESCore3
Imports ESRule
Imports IMSYS
Imports NFSClass
Imports ESBarcode
Imports ESMbCore12
Imports ESDBDisp
Imports ESCore3.Biz
Imports ESMbCore12.Biz
Imports ESBasic.Security
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports ESSignPad.Dto
Imports ESMbCore12.CREST
Imports ESFpCore

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDgn_FldStds
    Inherits FenvaVex.BaseDialogForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control instance to one detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents chkRefresh As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents grdAutoId As Ocx11.MyGrid
    Private WithEvents frmAutoIdFld As Ocx11.MyGroupBox
    Private WithEvents _optAutoIdGen_1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optAutoIdGen_2 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optAutoIdGen_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkNoBindNoId As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkNewIdBindChg As MetroFramework.Controls.MetroCheckBox
    Private WithEvents picAutoIdGen As System.Windows.Forms.Panel
    Private WithEvents frmAutoId As Ocx11.MyGroupBox
    Private WithEvents picAutoId As System.Windows.Forms.Panel
    Private WithEvents chkListMulti As MetroFramework.Controls.MetroCheckBox
    Private WithEvents grdList As Ocx11.MyGrid
    Private WithEvents frmList As Ocx11.MyGroupBox
    Private WithEvents picDynamic As System.Windows.Forms.Panel
    Private WithEvents P0 As System.Windows.Forms.TabPage
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
    Private WithEvents cmdSelStd As MetroFramework.Controls.MetroButton
    Private WithEvents cmdClearStd As MetroFramework.Controls.MetroButton
    Private WithEvents txtStdName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtFld As MetroFramework.Controls.MetroTextBox
    Friend WithEvents P1 As System.Windows.Forms.TabPage
    Friend WithEvents chkNoMatchList As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents Page2dBarcode As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As Ocx11.MyGroupBox
    Friend WithEvents GrpUseType As Ocx11.MyGroupBox
    Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents P3 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnInitAutoId As MetroFramework.Controls.MetroButton
    Friend WithEvents pageInfoCollection As System.Windows.Forms.TabPage
    Friend WithEvents grdInfoCollection As Ocx11.MyGrid
    Friend WithEvents chkInputStr As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents frmTree As Ocx11.MyGroupBox
    Friend WithEvents chkCheckDescendant As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkTreeMultiSel As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents GroupBox2 As Ocx11.MyGroupBox
    Friend WithEvents _optTreeFill_0 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents _optTreeFill_1 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents grpRtn As Ocx11.MyGroupBox
    Friend WithEvents Radio_key As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents Radio_text As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents chkNoMatchTree As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkTreeMia As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkListMia As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents pageSignature As System.Windows.Forms.TabPage
    Friend WithEvents chkSignPad As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents tvSign As Ocx11.MyTree
    Friend WithEvents chkHW As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnMatch As MetroFramework.Controls.MetroButton
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents chkContainFldName As MetroFramework.Controls.MetroCheckBox

    ''' <summary>
    ''' The constants come in maximum and minimum pairs, and each maximum is larger than its
    ''' minimum: 570 against 170 for the form height and 700 against 100 for the button top.
    ''' </summary>
    Private Const cstMaxFormHeight As Short = 570
    Private Const cstMinFormHeight As Short = 170
    Private Const cstMaxButtonTop As Short = 700
    Private Const cstMinButtonTop As Short = 100

    Private m_oRf As ESRtField
    Private m_oRt As ESRtTable
    Private m_oTabs As ESRtTables
    ''' <summary>
    ''' VB runs field initializers after the base constructor and before the body of Sub New, so
    ''' this repository and the others exist before InitializeComponent runs and for the whole life
    ''' of the form.
    ''' </summary>
    Private m_oRepo As ESRtFieldRepo = New ESRtFieldRepo
    Private m_iStdType As CESEnum_StdType
    Private m_sStdNames As String
    Private m_sStdIds As String
    Private m_sStdTypes As String
    Private m_sStdDtName As String
    ''' <summary>
    ''' Starts at -1, which is outside the zero-based range of grid row indices.
    ''' </summary>
    Private m_iRow As Integer = -1
    ''' <summary>
    ''' Created empty at construction, so lookups can run before anything is added; with the default
    ''' comparer keys are matched case-sensitively, and calling Add with a key that is already
    ''' present throws an exception.
    ''' </summary>
    Private m_hLists As Dictionary(Of String, ESStdList) = New Dictionary(Of String, ESStdList)
    Private m_oFld As System.Windows.Forms.DataGridViewComboBoxEditingControl
    Private m_oButSel As Ocx11.DataGridViewPopButtonEditingControl
    ''' <summary>
    ''' Starts as Nothing, so any member access on it needs a prior assignment or a Nothing check.
    ''' </summary>
    Private m_oStdAutoId As ESStdAutoId = Nothing
    Private m_oStdAutoIdRepo As ESStdAutoIdRepo = New ESStdAutoIdRepo()
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it work before any
    ''' assignment.
    ''' </summary>
    Private m_sBindSignFlds As String = ""

    ''' <summary>
    ''' InitializeComponent has to run before any code touches the control fields, because until
    ''' then they are Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call and not for finalization, so managed
        ' components are released only in that case; the Nothing check covers a form whose
        ' container was never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the components container was disposed, so the base
        ' form always gets to release its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
End Namespace
