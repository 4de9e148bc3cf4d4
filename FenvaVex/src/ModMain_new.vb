' Gathers form-level helpers for template and workflow design. TmpInputValidation checks a
' template's number, name and file, then asks cTmpRepo whether the number and name are unique over
' g_newConnState, reporting any failure through EchoError and returning a code. The Edit and Set
' functions each open a design dialog on the object passed in and return True only when it closes
' with OK. GetDefaultCol gives the default column codes for each item type, and SetDefaultCol
' wraps them in an XML fragment.
Imports FenvaVex

Namespace FenvaVex
Module ModMain_new
    Public gsReportsHidden As String
    ''' <summary>
    ''' 验证编号名称唯一性
    ''' 返回值：
    '''        0  验证通过
    '''        1  编号为空
    '''        2  名称为空
    '''        3  文件为空
    '''        4  编号已经存在
    '''        5  名称已经存在
    ''' </summary>
    ''' <param name="tmpNo"></param>
    ''' <param name="tmpName"></param>
    ''' <param name="assignFile"></param>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TmpInputValidation(ByVal tmpNo As String, ByVal tmpName As String, Optional ByVal assignFile As Boolean = False, Optional ByVal fileName As String = "") As Integer
        ' Every Err.Raise below jumps to hnd, so only the first failed check is reported, and its
        ' code, set just before the raise, is returned. If nothing fails, the result stays 0.
        On Error GoTo hnd
        Dim checkNo As Boolean
        Dim checkName As Boolean
        Dim repoWrapper As New cTmpRepo
        If tmpNo = "" Then
            TmpInputValidation = 1
            Err.Raise(vbObjectError + 36707, , LoadResString(36707))
        ElseIf Len(tmpNo) > 50 Then
            TmpInputValidation = 1
            Err.Raise(vbObjectError + 36712, , ErrorControl.GetErrMsg(LoadResString("R36712", "模板编号长度不能大于 @ 个字符"), 50))
        End If
        If tmpName = "" Then
            TmpInputValidation = 2
            Err.Raise(vbObjectError + 36708, , LoadResString(36708))
        ElseIf Len(tmpName) > 50 Then
            TmpInputValidation = 2
            Err.Raise(vbObjectError + 36713, , ErrorControl.GetErrMsg(LoadResString("R36713", "模板名称长度不能大于 @ 个字符"), 50))
        End If
        ' A file is required only when assignFile is True.
        If assignFile And fileName = "" Then
            TmpInputValidation = 3
            Err.Raise(vbObjectError + 36709, , LoadResString(36709))
        End If
        repoWrapper.Connect(g_newConnState, "", "")
        ' A False result means the uniqueness query itself failed, and the repository's own error
        ' is raised; checkNo and checkName carry the result for each field.
        If Not repoWrapper.IsUnique(tmpNo, tmpName, checkNo, checkName) Then
            TmpInputValidation = 4
            Err.Raise(repoWrapper.ErrNumber, , repoWrapper.ErrDescription)
        Else
            If Not checkNo Then
                TmpInputValidation = 4
                RaiseError(36710, "", tmpNo)
            End If
            If Not checkName Then
                TmpInputValidation = 5
                RaiseError(36711, "", tmpName)
            End If
        End If
EReturn:
        repoWrapper = Nothing
        Exit Function
hnd:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        ' After the error is shown, control returns to EReturn so the repository reference is
        ' released.
        Resume EReturn
    End Function
#Region "控件有关函数"
    ''' <summary>
    ''' The dialog may change roles and jobName, which are passed by reference; the result is True
    ''' only on OK.
    ''' </summary>
    Public Function EditTaskAuths(ByRef roles As cWftRoles, ByRef jobName As String) As Boolean
        Dim frm As New frmDgn_wfTaskAuth
        EditTaskAuths = (frm.ShowAndReturn(roles, jobName) = DialogResult.OK)
        frm = Nothing
    End Function
    ''' <summary>
    ''' Each comma-separated code is an offset into the resource strings from 36303, so "0,2" gives
    ''' strings 36303 and 36305 joined by a comma. Mid then cuts off the leading comma the loop
    ''' adds.
    ''' </summary>
    Public Function GetOpDisp(ByVal op As String) As String
        Dim ops() As String
        ops = Split(op, ",")
        Dim i As Integer
        Dim s As String = ""
        For i = 0 To UBound(ops)
            s = s & "," & LoadResString(36303 + CDbl(ops(i)))
        Next
        If Len(s) > 0 Then
            s = Mid(s, 2)
        End If
        GetOpDisp = s

    End Function


    ''' <summary>
    ''' 设置默认显示列
    ''' </summary>
    ''' <param name="sType">项目类型</param>
    ''' <param name="bName">字段编码是否替换为名称设置</param>
    ''' <remarks></remarks>
    Public Function SetDefaultCol(ByVal sType As String, ByVal bName As Boolean) As String
        ' For example, sType "working" with bName False yields <field
        ' name="working"><c>CreByName</c><c>CreDate</c><c>dlDate</c><c>datatable</c></field>. An
        ' unknown type gives "", which splits into one empty c element.
        Dim sCol As String = GetDefaultCol(sType)
        Dim sCols() As String
        sCols = Split(sCol, ",")
        Dim i As Integer
        Dim icount As Integer = UBound(sCols)
        Dim p As New Xml.XmlDocument
        Dim nCol As Xml.XmlElement
        Dim n As Xml.XmlElement = p.CreateElement("field")
        n.SetAttribute("name", sType)
        For i = 0 To icount
            nCol = p.CreateElement("c")
            nCol.InnerText = sCols(i)
            If bName Then
                nCol.SetAttribute("fldName", PubSelectFunc.GetColName(sCols(i)))
            End If
            n.AppendChild(nCol)
        Next
        SetDefaultCol = n.OuterXml
        p = Nothing
        n = Nothing
        nCol = Nothing
    End Function
    ''' <summary>
    ''' 获取默认列，名称和编码都是返回编码组合
    ''' </summary>
    ''' <param name="sType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDefaultCol(ByVal sType As String) As String
        Dim s As String = ""
        ' Any other type returns an empty string.
        Select Case sType
            Case "report"
                s = "lockstate,datatable"
            Case "works" '成果中项目显示的列定义
                s = "tName,CreByName,CreDate,wiDesc,dlDate,ComDate,ComByName_A"
            Case "work" '成果中项目Sheet表显示
                s = "CreByName,CreDate,ComDate,datatable"
            Case "workings" '进度中项目显示的列定义
                s = "tName,CreByName,CreDate,wiDesc,dlDate"
            Case "working" '进度中项目Sheet表显示
                s = "CreByName,CreDate,dlDate,datatable"
        End Select
        GetDefaultCol = s
    End Function
    Public Function EditTask(ByRef task As cWfTask, ByVal bNew As Boolean, Optional ByVal tasksExists As String = "", Optional ByVal inJoint As Boolean = False) As Boolean
        ' The dialog is chosen by comparing TType with Joint, so the enum's order matters. Lower
        ' values open the task dialog, Joint opens the joint dialog (the only one given inJoint),
        ' and higher values open frmDgn_wfIn.
        If task.TType < CESEnum_wfTaskType.Joint Then
            Dim frm As New frmDgn_wfTask
            EditTask = (frm.ShowAndReturn(task, bNew, tasksExists) = DialogResult.OK)
            frm = Nothing
        ElseIf task.TType = CESEnum_wfTaskType.Joint Then
            Dim frm1 As New frmDgn_wfJoint
            EditTask = (frm1.ShowAndReturn(task, bNew, tasksExists, inJoint) = DialogResult.OK)
            frm1 = Nothing

        Else
            Dim frm2 As New frmDgn_wfIn
            EditTask = (frm2.ShowAndReturn(task, bNew, tasksExists) = DialogResult.OK)
            frm2 = Nothing
        End If
    End Function
    Public Function EditRoute(ByRef route As cWfLink, ByVal rtId As String, ByVal multiFill As Boolean, ByVal iType As Integer, ByRef color As System.Drawing.Color) As Boolean
        Dim frm As New frmDgn_wfLine
        EditRoute = (frm.ShowAndReturn(route, rtId, multiFill, iType, color) = DialogResult.OK)
        frm = Nothing
    End Function


    ''' <summary>
    ''' 参考信息
    ''' </summary>
    ''' <param name="objIds"></param>
    ''' <remarks></remarks>
    Public Sub RefInfoFrm(ByVal objIds As String, ByVal bTab As Boolean, ByVal sName As String)
        Dim frm As New frmDgn_refInfo
        frm.ShowAndReturn(objIds, bTab, sName)
        frm = Nothing
    End Sub

    Public Function SetLink(ByVal rt As ESRtTable, ByRef rf As ESRtField) As Boolean
        Dim frm As New frmDgn_FldHpl
        SetLink = (frm.ShowAndReturn(rt, rf) = DialogResult.OK)
        frm = Nothing
    End Function
    Public Function SetStd(ByVal rt As ESRtTable, ByVal tabs As ESRtTables, ByRef rf As ESRtField) As Boolean
        Dim frm As New frmDgn_FldStds
        SetStd = (frm.ShowAndReturn(rt, tabs, rf) = DialogResult.OK)
        frm = Nothing
    End Function

#End Region
End Module
End Namespace
