' Handles copying authorization and clearing field-grid cells in the query design dialog. Both
' copy buttons share one click handler, which lists the user's other queries in a picker. It
' stores which button was pressed in m_bCopyAuth2Outher. The picker's OK callback, CopyAuth, reads
' that flag to choose the direction. Copying in reloads this query's authorization grid through
' GetAuth, while copying out sends every checked query name as one comma-joined string. Clearing a
' format or link cell asks the user first and also drops the data kept alongside it.
Option Strict Off
Option Explicit On

Imports ESBasic
Imports ESBasic.Helper
Imports ESBasic.DbHelper
Imports ESBasic.Utility
Imports ESBasic.ObjectManagement
Imports CTIDBAdp30
Imports ESBasic.Constants
Imports ESBasic.Security

Imports System.Windows.Forms

Imports ESCMDef
Imports ESCore
Imports ESDP30
Imports ESMbTrans
Imports Ocx11
Imports ESMB30
Imports ESTaskDeploy
Imports ESRCDeploy
Imports ESAF
Imports ESLibPubDef
Imports ESLib
Imports ESLibUI
Imports ESCCDef

Namespace FenvaVex
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm

    '查询对象
    '查询仓库
    
    '授权Grid
    Private Enum CESEnum_GrdAuth
        Id = 1
        Name = 2
        Dept = 3
        R = 4
        Export = 5
        AuthType = 6
        DeptIds = 7
        AuthId = 8
        Print = 9    '打印
    End Enum

    '子表列定义
    Private Enum CESEnum_GrdSubTab
        DtName = 1
        JoinCondDesc = 2
        DtId = 3
        JoinCond = 4
        IsDistinct = 5
    End Enum

    ''' <summary>
    ''' Only ColClass is numbered, so the rest follow on: FldName is 2, FormatName 6, DataFormat 7,
    ''' FldAlias 8 and Link 9, matching the columns tested in grdFld_popClear.
    ''' </summary>
    Private Enum CESEnum_GrdFld
        ColClass = 1
        FldName
        Ord
        Filter
        Hidden
        FormatName
        DataFormat
        FldAlias
        Link
    End Enum

    '设计器Grid
    Private Enum CESEnum_GrdDesign
        ''' <summary>
        ''' Id and Name follow on as 2 and 3.
        ''' </summary>
        CheckCol = 1
        Id
        Name
    End Enum

    ''' <summary>
    ''' Only the format and link columns react to the clear action; an empty cell or a No answer
    ''' leaves the row unchanged.
    ''' </summary>
    Private Sub grdFld_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdFld.popClear
        Select Case columnIndex
            Case CESEnum_GrdFld.FormatName
                If grdFld.get_Text(rowIndex, columnIndex) = "" Then
                    Exit Sub
                End If

                If (ErrorControl.EchoMsg(ResourceControl.LoadResString("R21316", "是否清除数据格式?"), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No)) Then
                    Exit Sub
                End If

                grdFld.set_Text(rowIndex, columnIndex, "")
                ' The visible format name and the stored format value are cleared together, so the
                ' row never keeps a format without its label.
                grdFld.set_Text(rowIndex, CESEnum_GrdFld.DataFormat, "")
            Case CESEnum_GrdFld.Link
                If grdFld.get_Text(rowIndex, columnIndex) = "" Then
                    Exit Sub
                End If

                If (ErrorControl.EchoMsg(ResourceControl.LoadResString("21314", "是否清除链接?"), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No)) Then
                    Exit Sub
                End If

                grdFld.set_Text(rowIndex, columnIndex, "")

                ' Link data is held outside the grid in m_hFlds, keyed first by m_iDtId and then
                ' by field name, so emptying the cell alone would leave the links in place.
                Dim sFldName As String = grdFld.get_FormattedValue(rowIndex, CESEnum_GrdFld.FldName)

                ' Both keys are checked first because the field may have no entry yet.
                If m_hFlds.ContainsKey(m_iDtId) AndAlso m_hFlds.Item(m_iDtId).ContainsKey(sFldName) Then
                    m_hFlds.Item(m_iDtId).Item(sFldName).FldLinks.Clear()
                End If
        End Select

    End Sub
    '克隆子表的字段集
    Private Function CloneFds(ByVal flds As cESQryFlds) As cESQryFlds

        Dim oFld As cESQryFld
        Dim rtFlds As New cESQryFlds
        Dim i As Integer

        ' Builds a new cESQryFld for each entry, copies the listed properties, and adds it under
        ' its name and FldId, so setting scalar properties on a copy does not touch the source
        ' field.
        For i = 0 To flds.Count - 1
            oFld = New cESQryFld
            oFld.DtId = flds.Item(i).DtId
            oFld.FldId = flds.Item(i).FldId
            oFld.FldName = flds.Item(i).FldName
            oFld.OrdType = flds.Item(i).OrdType
            oFld.IsFilter = flds.Item(i).IsFilter
            oFld.Hidden = flds.Item(i).Hidden
            oFld.IsGrp = flds.Item(i).IsGrp
            oFld.DataFormat = flds.Item(i).DataFormat ' 数据格式
            oFld.Alias = flds.Item(i).Alias  ' 别名
            oFld.StdId = flds.Item(i).StdId '标准ID
            oFld.FldLinks = flds.Item(i).FldLinks     '链接
            rtFlds.Add(oFld.FldName, oFld, oFld.FldId)
        Next

        Return rtFlds
    End Function
    Private Sub btnCpyAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCpyAuth.Click, btnCpyAuthToOther.Click
        ''选择
        Dim frmPub_SearchGrid As frmPub_SearchGrid
        '定义仓库
        Dim oRepo As New ESQryRepo
        ' This local repository connection only lists queries; the copy itself goes through
        ' m_oRepo in CopyAuth.
        oRepo.Connect(g_newConnState, "", "")
        Dim oFilter As New CESType_FilterObj
        Dim colBOs As cBOs
        Dim DTable As DataTable

        With oFilter
            .ObjTypes = enumESObjTypes.esQry
            .UserId = goUser.Id
            .OpType = enumOpTypes.esFiltered

        End With

        ' The filter limits the list to query objects filtered for the current user.
        colBOs = oRepo.GetAllForDesigner(oFilter)

        ''剔除自己
        If Me.m_oQry.ObjId > 0 Then
            ' A query cannot copy authorization to or from itself, so it is removed from the list;
            ' a new query with ObjId 0 or less has nothing to remove.
            colBOs.RemoveById(m_oQry.ObjId)
        End If

        DTable = New DataTable()
        DTable.Columns.Add(ResourceControl.LoadResString("R53984", "查询名称"), GetType(String))
        Dim drow As DataRow
        Dim i As Integer

        For i = 0 To colBOs.Count - 1
            drow = DTable.NewRow()
            drow(0) = colBOs(i).Name
            DTable.Rows.Add(drow)
        Next

        ' Both buttons share this handler; the late-bound name check, allowed by Option Strict
        ' Off, sets the direction flag that CopyAuth reads later, and multi-select is enabled only
        ' for copying to other queries.
        m_bCopyAuth2Outher = (sender.name = "btnCpyAuthToOther")

        frmPub_SearchGrid = New frmPub_SearchGrid
        frmPub_SearchGrid.SetHeader(ResourceControl.LoadResString("R53900", "自定义查询"))
        frmPub_SearchGrid.SetMultiSelect(m_bCopyAuth2Outher)

        ' CopyAuth runs as the picker's OK handler and receives the picker's grid.
        AddHandler frmPub_SearchGrid.OkHandler, New frmPub_SearchGrid.OkHandlerEventHandler(AddressOf CopyAuth)
        '添加数据源头 
        frmPub_SearchGrid.SetDataSource(DTable)

        frmPub_SearchGrid.ShowDialog()
    End Sub

    Private Sub CopyAuth(ByVal grid As Ocx11.MyGrid)

        Dim sQryName As String = ""
        ' Copying in: the name in column 1 of the current row is the source and this query is the
        ' target; on success GetAuth refreshes the authorization grid.
        If Not m_bCopyAuth2Outher Then

            sQryName = grid.get_Text(grid.CurrentRowIndex, 1)
            If String.IsNullOrEmpty(sQryName) Then
                Exit Sub
            End If
            If Not m_oRepo.CopyAuth(sQryName, m_oQry) Then
                ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
                Exit Sub
            Else
                Call GetAuth()
            End If

        Else
            Dim controlIndex As Integer
            ' Copying out: the name of every checked row is appended to sQryName with the ","
            ' separator, and that single string is passed to the repository as the list of
            ' targets.
            For controlIndex = 0 To grid.RowCount - 1
                If grid.get_Checked(controlIndex) Then

                    PubFunc.AppItemToList(grid.get_Text(controlIndex, 1), sQryName, ",", False)
                End If
            Next

            ' If nothing is checked there is nothing to copy, and the method exits without a
            ' message.
            If String.IsNullOrEmpty(sQryName) Then
                Exit Sub
            End If

            If Not m_oRepo.CopyAuth(m_oQry, sQryName) Then
                ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
                Exit Sub
            End If

        End If



        ' Reached only when the chosen copy succeeded, because every failure or empty selection
        ' exits above.
        ErrorControl.EchoMsg(ResourceControl.LoadResString("R53983"))
    End Sub

End Class
End Namespace
