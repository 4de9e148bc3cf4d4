Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Uo_Design
    Inherits FenvaVex.Uo_BaseControl

    'Control 重写 Dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class Dispose run even if disposing the component
        ' container throws, so base cleanup is never skipped.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization; the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that Handles clauses in the partial class can bind
    ''' to the menu items' events; assigning a new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents mExportWordFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbProp As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmWorkFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAuth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRule1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopDelWorkFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopSepDelWorkFlow As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tPopRefers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopNoRefers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uoGrd As Uo_BorderGrid

    Private m_oState As DesignNodeInfo '当前节点信息
    Private m_oMenuState As DesignMenuState
    Private m_bShowData As Boolean '是否显示数据
    Private m_bDeleteData As Boolean '删除数据同时删除记录
    Private m_sOpType As String '操作类型
    Private m_iGridCurIndex As Integer '列表当前行

End Class
End Namespace
