' Dialog form for configuring a workflow task: it declares the tab pages, panel and task state,
' builds its controls through InitializeComponent, and on Dispose releases the component container
' before the base form cleans up.
Imports ESServiceClient11
Imports CLDBCommon
Imports ES_ValteDex_Function
Imports Ocx11
Imports System.ComponentModel
Imports MetroFramework.Components
Imports MetroFramework.Animation
Imports ESUserDefine
Imports ESSignPad

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDgn_wfTask
    Inherits BaseDialogForm
    '任务配置窗体

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The six tab pages and the inner panel are declared WithEvents so handlers can attach to them
    ''' with Handles.
    ''' </summary>
    Friend WithEvents tabMessage As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents pnlInner As System.Windows.Forms.Panel

    Private m_sRtId As String
    Private m_sTasksExists As String
    ''' <summary>
    ''' The task, repository and field set are created along with the form, so they are not Nothing
    ''' until something reassigns them.
    ''' </summary>
    Private m_oWfTask As cWfTask = New cWfTask '任务
    Private m_oRepo As cWorkflowRepo = New cWorkflowRepo  '工作流仓库
    Private m_iTaskType As Integer
    Private m_bNew As Boolean '是否新创建

    Private m_arrSysVar() As String
    Private m_bAutoCommit As Boolean
    ''' <summary>
    ''' The upper bound is 6, so the array holds seven entries, indices 0 to 6.
    ''' </summary>
    Private m_arrNotices(6) As String '辅助信息设置
    Private m_arrSysVars() As String
    Private m_arrSysVarNames() As String
    Private m_oWftFlds As cWftFlds = New cWftFlds '任务字段集
    Private m_sUserIds As String = ""

    Private m_oRtts As ESRtTables  '任务中关联的关联表

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call, and only if the container was
        ' created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup runs in every case, including finalization.
        MyBase.Dispose(Disposing)
    End Sub
End Class
End Namespace
