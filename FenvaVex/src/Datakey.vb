' Turns tree-node keys into the state that drives a data view. GetParentNodeKey reads a key made
' of segments joined by "|" and fills a dataStateSet with the node's real type and id, plus an XML
' conds filter. For a DataFolder node that filter is built from field/value pairs. For other nodes
' it is a date range that GetTime derives from the ancestor folders. GetDataKey instead loads a
' saved filter by id through cDataFilterRepo. NodeIcon picks the icon key for a node type, and
' dataMenuState carries the enable flags for data-view commands.
Imports System.Xml

Namespace FenvaVex
Public Class DataKey

    ''' <summary>
    ''' Maps a node type to an icon key. Types not listed, DataFolder among them, fall to "folder".
    ''' Several types share "mail", "tmp" or "folder", so an icon key cannot be mapped back to one
    ''' type.
    ''' </summary>
    Friend Shared Function NodeIcon(ByVal tp As CESEnum_DataTvType) As String
        Select Case tp
            Case CESEnum_DataTvType.TodoRoot
                NodeIcon = "todo"
            Case CESEnum_DataTvType.Todo
                NodeIcon = "mail"
            Case CESEnum_DataTvType.DoneRoot
                NodeIcon = "done"
            Case CESEnum_DataTvType.Done
                NodeIcon = "mail"
            Case CESEnum_DataTvType.Hanging
                NodeIcon = "folder"
            Case CESEnum_DataTvType.Folder
                NodeIcon = "folder"
            Case CESEnum_DataTvType.TmpRW
                NodeIcon = "tmp"
            Case CESEnum_DataTvType.TmpRWC
                NodeIcon = "tmp"
            Case CESEnum_DataTvType.TmpRO
                NodeIcon = "table"
            Case CESEnum_DataTvType.TmpWO
                NodeIcon = "tmp"
            Case CESEnum_DataTvType.Qry
                NodeIcon = "qry"
            Case CESEnum_DataTvType.View
                NodeIcon = "view"
            Case CESEnum_DataTvType.RecentUse
                NodeIcon = "tmp"
            Case CESEnum_DataTvType.Navagition
                NodeIcon = "nav"
            Case CESEnum_DataTvType.NoticeRoot, CESEnum_DataTvType.Notice, CESEnum_DataTvType.TmpNotice, _
                 CESEnum_DataTvType.ValidNotice, CESEnum_DataTvType.ExpiredNotice
                NodeIcon = "folder"
            Case CESEnum_DataTvType.Tmp
                NodeIcon = "tmp"
            Case CESEnum_DataTvType.TmpWord
                NodeIcon = "word"
            Case CESEnum_DataTvType.DashBoard
                NodeIcon = "dashboard"
            Case Else
                NodeIcon = "folder"
        End Select
    End Function

    ''' <summary>
    ''' The text after the last "|" is the selected node and sets RealType and RtId. The text before
    ''' it is read either as one DataFolder node key or as ancestor folders. Filter ends up as a
    ''' conds element's OuterXml, or "" when no cond was appended.
    ''' </summary>
    Friend Shared Sub GetParentNodeKey(ByVal key As String, ByVal tp As CESEnum_DataTvType, ByRef state As dataStateSet)
        Dim pos As Integer, idx As Integer, itype As CESEnum_DataTvType, typestr As String, lKey As String
        Dim nodeType As CESEnum_DataTvType
        Dim fs As String
        Dim tStart As DateTime, tEnd As DateTime
        Dim fds() As String, vs() As String, fdCount As Integer
        Dim cond As XmlElement, conds As XmlElement, xmlConds As XmlDocument
        lKey = String.Empty
        pos = InStrRev(key, "|")
        itype = tp
        typestr = Right(key, Len(key) - pos)
        Call TvNodeKey.SplitNodeKey(typestr, nodeType, lKey)
        state.RealType = nodeType
        state.RtId = lKey
        'todo ,done需要生成条件
        xmlConds = New XmlDocument()
        conds = xmlConds.CreateElement("conds")
        fs = ""

        ' Left with pos - 1 drops the separator itself. In the DataFolder branch this remainder is
        ' read as a single node key whose id has the form "fields:values".
        typestr = Left(key, pos - 1)
        If itype = CESEnum_DataTvType.DataFolder Then
            Call TvNodeKey.SplitNodeKey(typestr, nodeType, lKey)
            ' Only the first ":" separates field names from values, so names cannot contain ":",
            ' while values may.
            pos = InStr(1, lKey, ":")
            Dim fdstr As String, vstr As String
            fdstr = Mid(lKey, 1, pos - 1)
            vstr = Mid(lKey, pos + 1)
            fds = Split(fdstr, ",")
            ' The whole literal ",:|\\@" is the delimiter, not a set of characters, so single
            ' commas stay inside a value. For example, id "a,b:1,:|\\@2" yields cond a = 1 and
            ' cond b = 2. There must be at least as many values as fields, or vs(idx) is out of
            ' range.
            vs = Split(vstr, ",:|\\@")
            fdCount = UBound(fds) + 1
            For idx = 0 To fdCount - 1
                typestr = vs(idx)
                lKey = fds(idx)
                cond = xmlConds.CreateElement("cond")
                conds.AppendChild(cond)
                With cond
                    .SetAttribute("f", lKey)
                    .SetAttribute("op", "=")
                    .SetAttribute("v", typestr)
                End With
            Next

        Else
            ' UBound is one less than the segment count, so the loop skips the last segment (the
            ' template's node) and walks the time folders from the year down to the node itself.
            fds = Split(key, "|")
            fdCount = UBound(fds)
            For idx = fdCount - 1 To 0 Step -1
                Call TvNodeKey.SplitNodeKey(fds(idx), nodeType, lKey)
                pos = InStr(1, lKey, ":")
                typestr = Mid(lKey, 1, pos - 1)
                ' Joins the text before ":" of each folder id, year first. GetTime reads the
                ' first part as year and the second as month, so at most two ancestors are
                ' expected and each id must contain ":".
                fs = fs & IIf(fs = "", "", ":") & typestr
            Next
            ' tStart and tEnd are both inclusive bounds. CStr writes them in the current culture's
            ' date format.
            Call GetTime(fs, tStart, tEnd)
            ' Done nodes filter on wi.comDate, and every other type on rep.filldate.
            If tp = CESEnum_DataTvType.Done Then
                cond = xmlConds.CreateElement("cond")
                conds.AppendChild(cond)
                With cond
                    .SetAttribute("f", "wi.comDate")
                    .SetAttribute("op", ">=")
                    .SetAttribute("v", CStr(tStart))
                End With
                cond = xmlConds.CreateElement("cond")
                conds.AppendChild(cond)
                With cond
                    .SetAttribute("f", "wi.comDate")
                    .SetAttribute("op", "<=")
                    .SetAttribute("v", CStr(tEnd))
                End With
            Else
                cond = xmlConds.CreateElement("cond")
                conds.AppendChild(cond)
                With cond
                    .SetAttribute("f", "rep.filldate")
                    .SetAttribute("op", ">=")
                    .SetAttribute("v", CStr(tStart))
                End With
                cond = xmlConds.CreateElement("cond")
                conds.AppendChild(cond)
                With cond
                    .SetAttribute("f", "rep.filldate")
                    .SetAttribute("op", "<=")
                    .SetAttribute("v", CStr(tEnd))
                End With
            End If
        End If

        If conds.HasChildNodes Then
            state.Filter = conds.OuterXml
        Else
            state.Filter = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads "y:m" or "y" and returns the first and last second of that month or year. The end is
    ''' found by adding one month or year and stepping back one second, so month length and leap
    ''' years come from DateAdd. For month 2, the end is 23:59:59 on the last day of February.
    ''' Non-numeric parts make CInt throw.
    ''' </summary>
    Private Shared Sub GetTime(ByVal curTime As String, _
                            ByRef startTime As DateTime, _
                            ByRef endTime As DateTime)
        Dim m As Integer, y As Integer
        If InStr(curTime, ":") > 0 Then
            y = CInt(Mid$(curTime, 1, InStr(curTime, ":") - 1))
            m = CInt(Mid$(curTime, InStr(curTime, ":") + 1))
            startTime = DateSerial(y, m, 1)
            endTime = DateAdd("s", -1, DateAdd("m", 1, startTime))
        Else
            y = CInt(curTime)
            startTime = DateSerial(y, 1, 1)
            endTime = DateAdd("s", -1, DateAdd("yyyy", 1, startTime))

        End If
    End Sub

    ''' <summary>
    ''' The key is split at its first "|". The right side is a node key that sets RtId and RealType.
    ''' The left side holds a numeric filter id after its first ":", and that id is looked up to
    ''' fill DataFilter.
    ''' </summary>
    Friend Shared Sub GetDataKey(ByVal key As String, ByVal state As dataStateSet)
        Dim pos As Integer, itype As CESEnum_DataTvType, id As Integer, lkey As String
        Dim dataFilterRepository As cDataFilterRepo, filters As String, nodeKey As String
        pos = InStr(1, key, "|")
        nodeKey = Mid$(key, pos + 1)
        lkey = Mid$(key, 1, pos - 1)
        Dim typeStr As String = String.Empty
        Call TvNodeKey.SplitNodeKey(nodeKey, itype, typeStr)
        state.RtId = typeStr
        state.RealType = itype
        pos = 0
        pos = InStr(1, lkey, ":")
        ' With no ":" in lkey, pos is 0 and the whole text is parsed. A non-numeric id throws to
        ' the caller, because On Error is installed only after this line.
        id = CLng(Mid$(lkey, pos + 1))
        dataFilterRepository = New cDataFilterRepo
        On Error GoTo err1
        dataFilterRepository.Connect(ModUIPubDef.g_newConnState, "", "")
        filters = dataFilterRepository.GetFilters(id)
        ' The repository reports failure through ErrNumber rather than by throwing, so it is
        ' raised here to reach err1.
        If dataFilterRepository.ErrNumber <> 0 Then Err.Raise(dataFilterRepository.ErrNumber, , dataFilterRepository.ErrDescription)
        state.DataFilter = filters
EXIT1:
        dataFilterRepository = Nothing
        Exit Sub
' A failed connect or lookup leaves DataFilter empty and reports the error. It then resumes at
' EXIT1, so the repository reference is dropped on both paths.
err1:
        state.DataFilter = ""
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
        Resume EXIT1
    End Sub

End Class


''' <summary>
''' One enable flag per data-view command. A new instance already has every flag False, and Init is
''' for resetting an instance that is reused.
''' </summary>
Public Structure dataMenuState
    Public bNew As Boolean
    Public bImportData As Boolean
    Public bOpen As Boolean
    Public bFind As Boolean
    Public bRefresh As Boolean
    Public bView As Boolean
    Public bSearch As Boolean
    Public bDo As Boolean
    Public bOpenDone As Boolean
    Public bProc As Boolean
    Public bExportRep As Boolean
    Public bPrintT As Boolean
    Public bExportT As Boolean
    Public bInitPicOrLink As Boolean
    Public bPrintLog As Boolean
    Public bCaseInfo As Boolean
    Public bSelectHiddenField As Boolean
    Public bCreateWord As Boolean

    Public bUpd As Boolean
    Public bDel As Boolean
    Public bLock As Boolean
    Public bUnLock As Boolean
    Public bDelProc As Boolean
    Public bExport As Boolean
    Public bPrint As Boolean
    Public bStartNotice As Boolean
    Public bCloseNotice As Boolean
    Public bResave As Boolean
    Public bExpired As Boolean
    Public bRowInitPicOrLink As Boolean
    Public bReDo As Boolean
    Public bUndo As Boolean
    Public bRollback As Boolean
    Public bRepeal As Boolean
    Public bRelease As Boolean
    Public bMulti As Boolean
    Public bRela As Boolean
    Public bStopProc As Boolean
    Public bBack As Boolean

    Public bWordSubTmp As Boolean

    ''' <summary>
    ''' Clears all 40 flags. A flag added to the structure must be added here too, or it keeps its
    ''' earlier value across Init.
    ''' </summary>
    Friend Sub Init()
        Me.bNew = False
        Me.bImportData = False
        Me.bFind = False
        Me.bOpen = False
        Me.bView = False
        Me.bRefresh = False
        Me.bSearch = False
        Me.bDo = False
        Me.bOpenDone = False
        Me.bProc = False
        Me.bExportRep = False
        Me.bPrintT = False
        Me.bExportT = False
        Me.bInitPicOrLink = False
        Me.bPrintLog = False
        Me.bUpd = False
        Me.bDel = False
        Me.bDelProc = False
        Me.bExport = False
        Me.bPrint = False
        Me.bLock = False
        Me.bUnLock = False
        Me.bStartNotice = False
        Me.bCloseNotice = False
        Me.bResave = False
        Me.bExpired = False
        Me.bCaseInfo = False
        Me.bSelectHiddenField = False
        Me.bCreateWord = False
        Me.bReDo = False
        Me.bUndo = False
        Me.bRollback = False
        Me.bRepeal = False
        Me.bRelease = False
        Me.bMulti = False
        Me.bRela = False
        Me.bRowInitPicOrLink = False
        Me.bBack = False
        Me.bWordSubTmp = False
        Me.bStopProc = False
    End Sub
End Structure

End Namespace
