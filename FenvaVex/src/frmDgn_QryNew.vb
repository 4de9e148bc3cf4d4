' Declares the fields of a Metro-styled dialog form, which derives from BaseDialogForm: text
' boxes, buttons, check boxes, grids, tab pages and panels, plus the query, repository, table and
' metadata objects the dialog works on. The constructor builds the controls through
' InitializeComponent. Dispose releases the components container before handing off to the base
' form.
Imports ESCore
Imports ESCore.SysFunction
Imports ESMbCore
Imports ESCore.DateTimeUtility
Imports ESCore.DatabaseUtility

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event procedures elsewhere in the partial class attach to these controls
    ''' with Handles clauses, and reassigning a field moves those handlers to the new control.
    ''' </summary>
    Private WithEvents txtClass As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdClass As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents grdFld As Ocx11.MyGrid
    Private WithEvents cmdAdd As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdUp As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDown As MetroFramework.Controls.MetroButton
    Private WithEvents chkShowClass As MetroFramework.Controls.MetroCheckBox
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdAuth As Ocx11.MyGrid
    Private WithEvents cmdAddRole As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDelRole As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAddUser As MetroFramework.Controls.MetroButton
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdDesigner As Ocx11.MyGrid
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents chkSch As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSchSm As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSchMail As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkSchIm As MetroFramework.Controls.MetroCheckBox
    Private WithEvents Frame2 As Ocx11.MyGroupBox
    Private WithEvents cmdSch As MetroFramework.Controls.MetroButton
    Private WithEvents txtSch As MetroFramework.Controls.MetroTextBox
    Private WithEvents Frame3 As Ocx11.MyGroupBox
    Private WithEvents Frame4 As Ocx11.MyGroupBox
    Private WithEvents tpSch As System.Windows.Forms.TabPage
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
    Private WithEvents txtNo As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtQryName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    ''' <summary>
    ''' These Friend fields, unlike the Private ones above, can be reached from any code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label9 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label11 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label12 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label10 As MetroFramework.Controls.MetroLabel
    Friend WithEvents pnlCol As System.Windows.Forms.Panel
    Friend WithEvents pnlTab As System.Windows.Forms.Panel
    Friend WithEvents chkIsDistinct As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents btnCpyAuthToOther As MetroFramework.Controls.MetroButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

    '傳入的 meta queryname,frmMain call
    Private m_sQryName As String

    '要編輯的 query Object
    Private m_oQry As New cESQry

    ''' <summary>
    ''' Fields declared with As New are created when the form is constructed, so they are not
    ''' Nothing until code reassigns them.
    ''' </summary>
    Private m_oRepo As New ESQryRepo
    'query設定的 database
    Private m_oDbTabs As New ESDBTables

    'query使用者Own可編輯權限
    Private m_bOnlyAuth As Boolean
    ''' <summary>
    ''' This field has no initializer, so it stays Nothing until code assigns a table, and any use
    ''' before that raises NullReferenceException.
    ''' </summary>
    Private m_oTab As ESDBTable
    Private m_oTabRepo As New ESDBTableRepo
    Private m_iDtId As Integer = 0
    ''' <summary>
    ''' The Hashtable is untyped, so values come back as Object and must be cast, and string keys
    ''' match case-sensitively by default.
    ''' </summary>
    Private m_hFlds As New Hashtable
    'read meta Object
    Private m_oMbQry As New ESMbCore.ESMbQry

    '系統程式內已定義的參數
    Private m_arrSysVars As String()
    ''' <summary>
    ''' Both system-variable arrays start as Nothing, and nothing here assigns them.
    ''' </summary>
    Private m_arrSysVarNames As String()
    ''' <summary>
    ''' This flag starts as False, the Boolean default.
    ''' </summary>
    Private m_bCopyAuth2Outher As Boolean '是否複製本authority to其他Query

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' AndAlso skips components.Dispose when the container is Nothing, and the check runs only
        ' when Disposing is True.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, so the form's own resources are released even when
        ' there is no components container.
        MyBase.Dispose(Disposing)
    End Sub
End Class
End Namespace
