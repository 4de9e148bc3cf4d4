' Manages the active book's template actions, which are shortcuts tied either to a field link
' (keyed by the action's ObjId) or to an Excel shape (keyed by the Shape object itself).
' LoadTmpActions builds that keyed dictionary from the repository. ShowAllActions refreshes
' display names, drops entries that no longer resolve, runs the editing dialog and removes
' whatever the user deleted. ApplyAction runs the action for a key, and ShapeAction reaches it
' from a sheet index and shape name. The nested PopIco class hooks the mouse to tell single clicks
' from double clicks and removes a popup icon once the active cell moves on its sheet.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlColorIndex
Imports System.Threading
Imports WTLClassLib
Imports EsBarcode
Imports ICSharpCode.SharpZipLib
Imports EsXlUI
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports ESCore3
Imports MetroFramework
Imports Ocx11
Imports ESCore3.ESBD

Partial Public Class ESXlMain

#Region "Class Level Vars"
#End Region

    Public Sub ShowAllActions()
        ' Keys are collected here and removed only after the loop, because removing from
        ' TmpActions inside For Each would break the enumeration.
        Dim alIdToDelete As New List(Of Object)

        For Each oKey In m_oActBook.TmpActions.Keys
            Dim actionPoint = m_oActBook.TmpActions(oKey)

            If actionPoint.ObjType = CESEnum_TmpActObjType.OtApplyLink Then
                ' Link actions store a field id, so a field that can no longer be found marks the
                ' action as stale.
                Dim oFldApplied = m_oActBook.Tables.FindFld(actionPoint.ObjId)

                If oFldApplied Is Nothing Then
                    alIdToDelete.Add(oKey)
                    Continue For
                End If

                actionPoint.ObjName = m_oActBook.Tables.ItemById(oFldApplied.RttId).Name & "." & oFldApplied.Name
                ' SheetId is used as a worksheet index into the active workbook.
                actionPoint.SheetName = CType(m_oXl.ActiveWorkbook.Worksheets(oFldApplied.SheetId), Excel.Worksheet).Name
            Else
                'id could be changed due to operations clear all, copy/paste
                'so name could be used, if name changed id could not locate
                'this always happens in WPS
                'generally id is linked to shape , UNLESS this ShapeName is changed.
                Try
                    '动态表格中应用快捷方式，在应用界面上给出快捷键设置时，会发生错误，因为此时找不到对象。
                    actionPoint.ObjName = CType(oKey, Excel.Shape).Name
                Catch ex As Exception
                    ' The cast throws when the key is no longer a live shape, and that entry is
                    ' then dropped.
                    alIdToDelete.Add(oKey)
                    Continue For
                End Try

                ' When the shape's parent is not a worksheet, the grandparent is tried. If neither
                ' is a worksheet, SheetName keeps its earlier value.
                If TypeOf oKey.Parent Is Excel.Worksheet Then
                    actionPoint.SheetName = CType(oKey.Parent, Excel.Worksheet).Name
                ElseIf TypeOf oKey.Parent.Parent Is Excel.Worksheet Then
                    actionPoint.SheetName = CType(oKey.Parent.Parent, Excel.Worksheet).Name
                End If
            End If

            ' Jump-to-table actions also need their target field. If it is gone the action is
            ' deleted; otherwise its "Table.Field" label is refreshed.
            If actionPoint.Type = CESEnum_TmpActType.OpJump AndAlso actionPoint.JumpType = CESEnum_TmpActJumpType.TarTable Then
                Dim oFldJump = m_oActBook.Tables.FindFld(actionPoint.Target)

                If oFldJump Is Nothing Then
                    alIdToDelete.Add(oKey)
                Else
                    actionPoint.TargetFieldName = m_oActBook.Tables.ItemById(oFldJump.RttId).Name & "." & oFldJump.Name
                End If
            End If
        Next

        If alIdToDelete.Count > 0 Then
            For Each k In alIdToDelete
                m_oActBook.TmpActions.Remove(k)
            Next
        End If

        Dim frmDgnTmpActionAll As New frmDgn_TmpActionAll

        ' The dialog gets a copy of the values. Any action missing from alNew when it returns is
        ' removed below, with Contains comparing through Equals.
        Dim alNew As New List(Of TmpAction)(m_oActBook.TmpActions.Values)
        frmDgnTmpActionAll.ShowAndReturn(m_oActBook.RtId, alNew, GetAllSheets)

        ' The keys are snapshotted first so that Remove can be called inside the loop.
        Dim alId As New List(Of Object)(m_oActBook.TmpActions.Keys)
        For Each oKey In alId
            If alNew.Contains(m_oActBook.TmpActions(oKey)) = False Then
                m_oActBook.TmpActions.Remove(oKey)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only case books have actions. The shape is looked up by sheet index and name, then handed to
    ''' ApplyAction as the key.
    ''' </summary>
    Public Sub ShapeAction(sheetId As Integer, shapeName As String)
        '快捷键对象在动态表格端通过双击对象来触发时，重新设置快捷键时找不到对象而出现错误，PD:FW-13699
        If m_oActBook Is Nothing OrElse m_oActBook.BookType <> CESEnum_BookType.BkCase Then
            Return
        End If

        Dim oCaseBook = CType(m_oActBook, XlCaseBook)
        Dim oSp = CType(m_oXl.Sheets(sheetId), Excel.Worksheet).Shapes.Item(shapeName)

        ApplyAction(oSp)
    End Sub

    ''' <summary>
    ''' Shape actions are matched by comparing Shape.ID with ObjId on the sheet named SheetName.
    ''' Actions whose sheet or shape cannot be found are left out of the result. When the repository
    ''' returns Nothing, an empty dictionary comes back, and an error is shown only if ErrNumber is
    ''' nonzero.
    ''' </summary>
    Public Function LoadTmpActions() As Dictionary(Of Object, TmpAction)
        Dim oRetLs As New Dictionary(Of Object, TmpAction)

        Dim oRepo As New cTmpActionRepo
        oRepo.Connect(g_newConnState, "", "")
        Dim oTmpActLs = oRepo.GetList(m_oActBook.RtId)

        If oTmpActLs Is Nothing Then
            If oRepo.ErrNumber <> 0 Then
                ErrorControl.EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
            End If

            Return oRetLs
        End If

        For Each oTmpAct As TmpAction In oTmpActLs
            If oTmpAct.ObjType = CESEnum_TmpActObjType.OtApplyLink Then
                oRetLs.Add(oTmpAct.ObjId, oTmpAct)
            Else
                Dim oWs As Excel.Worksheet

                Try
                    ' Looking up a sheet name that does not exist throws, so that action is
                    ' skipped.
                    oWs = m_oXl.Sheets(oTmpAct.SheetName)
                Catch ex As Exception
                    Continue For
                End Try

                For Each oSp As Excel.Shape In oWs.Shapes
                    If oSp.ID <> oTmpAct.ObjId Then Continue For
                    oRetLs.Add(oSp, oTmpAct)
                Next
            End If

            If oTmpAct.Type = CESEnum_TmpActType.OpJump AndAlso oTmpAct.JumpType = CESEnum_TmpActJumpType.TarTable Then
                Dim oFldJump = m_oActBook.Tables.FindFld(oTmpAct.Target)

                If oFldJump IsNot Nothing Then
                    oTmpAct.TargetFieldName = m_oActBook.Tables.ItemById(oFldJump.RttId).Name & "." & oFldJump.Name
                End If
            End If
        Next

        Return oRetLs
    End Function

    ''' <summary>
    ''' The key must equal a stored dictionary key. Under WPS a shape passed in may not match its
    ''' stored key, so the stored non-numeric keys are scanned for one with the same ID on the same
    ''' sheet, and the method recurses with that stored key. Because the stored key satisfies
    ''' ContainsKey, the recursion runs only once.
    ''' </summary>
    Public Sub ApplyAction(key As Object)
        Try
            ' If the active book is not an XlCaseBook the cast throws, and the catch at the bottom
            ' reports the error.
            Dim oCaseBook = CType(m_oActBook, XlCaseBook)
            If Not oCaseBook.TmpActions.ContainsKey(key) Then
                If g_bIsWps AndAlso TypeOf (key) Is Excel.Shape Then
                    '这是一种随机现象，会遇到无法执行的问题，下面的4行代码就是为了规避这种随机性
                    Dim oSheet As Excel.Worksheet = m_oXl.ActiveSheet

                    If TypeOf key.Parent Is Excel.Worksheet Then
                        oSheet = key.Parent
                    ElseIf TypeOf key.Parent.Parent Is Excel.Worksheet Then
                        oSheet = key.Parent.Parent
                    End If

                    For Each oObjId In oCaseBook.TmpActions.Keys
                        ' Numeric keys belong to link actions and have no shape ID to compare.
                        If IsNumeric(oObjId) Then
                            Continue For
                        End If
                        If oObjId.ID <> key.ID Then Continue For
                        If Not oCaseBook.TmpActions(oObjId).SheetName = oSheet.Name Then Continue For
                        ApplyAction(oObjId)

                        Exit Sub
                    Next
                End If

                Exit Sub
            End If

            Dim oTmpAction = oCaseBook.TmpActions(key)
            ' The read-only state combines both flags and only gates OpSave.
            Dim bReadOnly As Boolean = (oCaseBook.IsReadonly OrElse oCaseBook.WiIsReadOnly)

            Select Case oTmpAction.Type
                Case CESEnum_TmpActType.OpJump
                    ' For TarPos, Target is passed straight to SetRangeFocus. For TarTable, Target
                    ' names a field; focus moves to the top-left cell of that field's range, and
                    ' the hyperlink there is followed when TriggerLink is set.
                    If oTmpAction.JumpType = CESEnum_TmpActJumpType.TarPos Then
                        g_oOperator.SetRangeFocus(oTmpAction.Target)
                    ElseIf oTmpAction.JumpType = CESEnum_TmpActJumpType.TarTable Then
                        Dim oFld = oCaseBook.XlTables.GetFld(oTmpAction.Target)

                        If oFld IsNot Nothing Then
                            g_oOperator.SetRangeFocus(oFld.Rng.sheetIdx, oFld.Rng.r1, oFld.Rng.c1)

                            If oTmpAction.TriggerLink Then
                                SheetFollowHyperlink(oFld.Rng.sheetIdx, oFld.Rng.r1, oFld.Rng.c1, False)
                            End If
                        End If
                    End If
                Case CESEnum_TmpActType.OpClose
                    CloseBook(oCaseBook.FullName, True, False, False, "")
                Case CESEnum_TmpActType.OpNewBook
                    ' For OpNewBook, Target holds the case type, whose name is looked up before
                    ' the new case is created.
                    Dim caseType As Object = oTmpAction.Target
                    Dim RtName = SimpleQry.GetRtName(caseType)
                    NewCase(caseType, RtName, True)
                Case CESEnum_TmpActType.OpGrpApply
                    OpGrpApply(oTmpAction.Target)
                Case CESEnum_TmpActType.OpPrint
                    If CanPrint() Then
                        CasePrint(False)
                    Else
                        ErrorControl.EchoMsg(ResourceExternal.LoadResString("28637", "打印失败，您没有打印权限或者表单未保存。"))
                    End If
                Case CESEnum_TmpActType.OpRule
                    ' Only the first rule returned for the target is applied; an empty list does
                    ' nothing.
                    Dim ruList = SimpleQry.GetRules(oCaseBook.RtId, oTmpAction.Target)

                    If ruList.Count > 0 Then
                        RuleCutApply(ruList(0).RuleId, ruList(0).RuleName, ruList(0).RuleType)
                    End If
                Case CESEnum_TmpActType.OpSave
                    ' Save is skipped for read-only books. The WiIsReadOnly flag is checked
                    ' here as well.
                    If Not bReadOnly Then
                        CaseSave_(False, True, False, True, False, False)
                    End If
            End Select
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    Public Sub OnCtrlV()
        ' Formulas must be cached before Paste runs so they can be kept when the PasteKeepFormula
        ' option is on.
        If CustomUIState.PasteKeepFormula Then g_oOperator.CacheFormulas(g_oOperator.activeSheetId)
        g_oOperator.Paste()
    End Sub

    ''' <summary>
    ''' Mouse-hook helper bound to one book, sheet index and popup icon id. It lives until
    ''' ActCellChange unhooks it and raises Closed.
    ''' </summary>
    Private Class PopIco
        Inherits NativeMethods.MouseHook
        Public Const Dorpdown As String = "Dropdown_16"

        Private m_oTimer As System.Windows.Forms.Timer

        ''' <summary>
        ''' The first click starts a timer set to the double-click time, and act runs only if that
        ''' timer ticks. A second click before the tick stops the timer, so act never runs. With a
        ''' 500 ms interval, clicks at 0 and 300 ms run nothing, while a lone click runs act at 500
        ''' ms.
        ''' </summary>
        Public Sub OnClickRng(act As Action)
            If Me.m_oTimer IsNot Nothing Then
                Me.m_oTimer.Stop()
                Me.m_oTimer = Nothing
            Else
                Me.m_oTimer = New System.Windows.Forms.Timer With {
                    .Interval = NativeMethods.DbClickTime
                }

                AddHandler Me.m_oTimer.Tick, Sub()
                                                 Me.m_oTimer.Stop()
                                                 Me.m_oTimer = Nothing

                                                 act()
                                             End Sub

                Me.m_oTimer.Start()
            End If
        End Sub

        ''' <summary>
        ''' The hook is installed in the constructor, so it is active as soon as the object exists.
        ''' </summary>
        Sub New(bk As XlCaseBook, sh As Integer, id As String)
            Me.Bk = bk
            Me.Sh = sh
            Me.Id = id

            SetHook()
        End Sub

        Private Sh As Integer, Id As String
        Public Bk As XlCaseBook
        ''' <summary>
        ''' Shared by all instances rather than held per popup.
        ''' </summary>
        Public Shared IsDlgShowing As Boolean = False

        Public Event Closed()
        ''' <summary>
        ''' A pending timer is stopped and disposed so that act cannot fire after close.
        ''' </summary>
        Private Sub OnClose()
            If Me.m_oTimer IsNot Nothing Then
                Me.m_oTimer.Stop()
                Me.m_oTimer.Dispose()
            End If

            RaiseEvent Closed()
        End Sub

        ''' <summary>
        ''' An sh of -1 signals a book-level change: if the book is still open nothing happens,
        ''' otherwise the hook is closed. Otherwise changes in other books, sheet switches and other
        ''' sheets are ignored. On the icon's own sheet the icon is removed, then the hook is
        ''' closed. Any exception is swallowed.
        ''' </summary>
        Public Sub ActCellChange(sh As Integer, sheetChg As Boolean)
            Try
                If sh = -1 Then
                    If g_oXlMain.m_oBooks.Exists(Me.Bk.FullName) Then Exit Sub

                    Unhook()
                    OnClose()
                Else
                    If g_oXlMain.m_oActBook.FileName <> Me.Bk.FileName Then Exit Sub
                    If sheetChg OrElse sh <> Me.Sh Then Exit Sub

                    With Me.Bk
                        Dim bDisableEvent As Boolean = False, bUnprotect As Boolean = False

                        Try
                            ' DisableEvent and UnProtectBook return whether they changed state, so
                            ' Finally restores only what was actually altered.
                            bDisableEvent = .DisableEvent()
                            bUnprotect = .UnProtectBook(False)
                            g_oOperator.RemovePopIco(sh, Id)

                        Catch ex As Exception
                            ErrorControl.EchoError(AppInstance.ExcelAppHwnd, Err.Number, Err.Description, "", True, False)
                        Finally
                            If bDisableEvent Then .EnableEvent()
                            If bUnprotect Then .ProtectBook(0)
                        End Try
                    End With

                    Unhook()
                    OnClose()
                End If
            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Delegate signatures for the active-cell, save and Excel-close events; the save handler can
    ''' set Cancel by reference.
    ''' </summary>
    Public Delegate Sub ActCellChangeEventHandler(sheetId As Integer, opened As Boolean)
    Public Delegate Sub dl_OnSave(fileName As String, ByRef Cancel As Boolean)
    Public Delegate Sub onCloseExcelEventHandler()
End Class
