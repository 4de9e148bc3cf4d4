Imports CLDBCommon

Public Enum CESEnum_TmpActObjType
    TmplArea = 1
    DrawObj = 2
    ' A field's cells, as the actions' list and their loading name them (AttachAction: TmplArea).
    OtApplyLink = TmplArea
End Enum

Public Enum CESEnum_TmpActType
    OpJump = 1
    tat_Jump = OpJump
    OpClose = 2
    OpNewBook = 3
    OpGrpApply = 4
    OpPrint = 5
    OpRule = 6
    OpSave = 7
End Enum

Public Enum CESEnum_TmpActJumpType
    TarPos = 1
    TarTable = 2
End Enum

Public Enum CESEnum_TmpActTrigger
    CLICK = 1
    RIGHTCLICK = 2
End Enum

''' <summary>
''' An action of a template (ES_TmpAction): what happens when the user clicks a field's cells
''' (TmplArea, ObjId the field id) or a drawn shape (DrawObj, ObjId the shape's id on SheetName): jump
''' to a cell or field (Target), close, new book, run an operation group or a rule, print or save.
''' </summary>
Public Class TmpAction
    Public ObjType As CESEnum_TmpActObjType
    Public ObjId As Integer
    Public ObjName As String = ""
    Public SheetName As String = ""
    Public Type As CESEnum_TmpActType = CESEnum_TmpActType.OpJump
    Public Trigger As CESEnum_TmpActTrigger = CESEnum_TmpActTrigger.RIGHTCLICK
    Public JumpType As CESEnum_TmpActJumpType = CESEnum_TmpActJumpType.TarPos
    ''' <summary>A cell address ("Sheet1!A1") for TarPos, a field id for TarTable, else the group or rule id.</summary>
    Public Target As String = ""
    ''' <summary>"table.field" of a TarTable target, for showing.</summary>
    Public TargetFieldName As String = ""
    ''' <summary>A link action runs on the link's own trigger as well.</summary>
    Public TriggerLink As Boolean
End Class

''' <summary>Reads and writes a template's actions (ES_TmpAction).</summary>
Public Class cTmpActionRepo
    Inherits ESRepoBase

    Private Const cstCols As String = "ObjType,ObjId,ObjName,SheetName,Type,[Trigger],JumpType,Target,TriggerLink"

    ''' <summary>The actions of template rtId; Nothing and the error when they can't be read.</summary>
    Public Function GetList(ByVal rtId As String) As List(Of TmpAction)
        Try
            Dim ls As New List(Of TmpAction)
            Using rs As IESRecordset = m_oDba.ExecQuery("select " & cstCols & " from ES_TmpAction where RtId=?", Pars("RtId", rtId))
                Do While Not rs.eof
                    ls.Add(New TmpAction With {.ObjType = rs.get_fieldsInt("ObjType"), .ObjId = rs.get_fieldsInt("ObjId"),
                        .ObjName = rs.get_fieldsText("ObjName"), .SheetName = rs.get_fieldsText("SheetName"), .Type = rs.get_fieldsInt("Type"),
                        .Trigger = rs.get_fieldsInt("Trigger"), .JumpType = rs.get_fieldsInt("JumpType"), .Target = rs.get_fieldsText("Target"),
                        .TriggerLink = rs.get_fieldsInt("TriggerLink") <> 0})
                    rs.MoveNext()
                Loop
            End Using
            Return ls
        Catch ex As Exception
            SetErr(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>Replaces the actions of template rtId by actions.</summary>
    Public Function Save(ByVal rtId As String, ByVal actions As List(Of TmpAction)) As Boolean
        If Not _Exec("delete from ES_TmpAction where RtId=?", Pars("RtId", rtId)) Then Return False
        For Each a As TmpAction In actions
            Dim ps As cESParams = Pars("RtId", rtId)
            Dim vals As Object() = {CInt(a.ObjType), a.ObjId, a.ObjName, a.SheetName, CInt(a.Type), CInt(a.Trigger), CInt(a.JumpType), a.Target, If(a.TriggerLink, 1, 0)}
            Dim names As String() = Split(cstCols, ",")
            For i As Integer = 0 To names.Length - 1
                ps.SetValue(-1, names(i), vals(i), If(TypeOf vals(i) Is String, ESDataTypes.ESDtString, ESDataTypes.ESDtInt4), False)
            Next
            If Not _Exec("insert into ES_TmpAction (RtId," & cstCols & ") values (?,?,?,?,?,?,?,?,?,?)", ps) Then Return False
        Next
        Return True
    End Function

    Private Shared Function Pars(ByVal name As String, ByVal value As String) As cESParams
        Dim ps As New cESParams
        ps.SetValue(-1, name, value, ESDataTypes.ESDtString, False)
        Return ps
    End Function
End Class
