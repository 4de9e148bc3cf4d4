''' <summary>
''' What the client (FenvaVex) asks of the add-in; ESClient10Operator implements it.
''' </summary>
Public Interface IESClient10Operator
    ReadOnly Property IsEqualOrGreaterExcel2007 As Boolean
    ReadOnly Property IsWps As Boolean
    Sub ShellDoc(path As String)
    Function CheckBookOpen() As Boolean
    Sub UpdateGlobalVariable()
    Sub refreshExcelPageSetup(Orientation As String, Margin As String, BlackAndWhite As String, PaperSize As String)
    Function logout() As Boolean
    Sub TmpNew(Optional classId As Integer = 0)
    Sub OpenTmp(Optional rtId As String = "", Optional rtName As String = "")
    Sub NewCase(rtId As String, rtName As String, isNextOne As Boolean, keyOfLastbook As String, isCaxForm As Boolean, needRestoreWorkBench As Boolean, rcId As String, caller As Object, bannerId As Integer, Optional recent As Boolean = True)
    Function InEditMode() As Boolean
    Sub OpenCase(rcId As String, isReadonly As Boolean, isCaxForm As Boolean, caller As Object, bannerId As Integer, Optional canUpd As Boolean = False, Optional canRedo As Boolean = False, Optional wiId As String = "", Optional showWi As Boolean = True, Optional async As Object = Nothing, Optional noCheckAuth As Boolean = True)
    ''' <summary>
    ''' bannerId defaults to -1 here, while NewCase and OpenCase require it explicitly.
    ''' </summary>
    Sub CopyNewCase(rcId As String, Optional wiId As String = "", Optional bannerId As Integer = -1)
    Sub DealWi(ByVal rcId As String, ByVal wiId As String, ByVal bannerId As Integer)
    Sub OpenWi(rcId As String, wiId As String, Optional ByVal redo As Boolean = False)
    ''' <summary>
    ''' saveSucceed is passed ByRef, so the implementation reports the outcome through the caller's
    ''' variable instead of a return value; async defaults to Nothing when omitted.
    ''' </summary>
    Sub ResaveCase(ByVal rcId As String, ByRef saveSucceed As Boolean, Optional ByVal async As Object = Nothing)
    Sub ExportExl(fileName As String, shNames As List(Of String), data As Object)
    Sub ExportExl2(fileName As String, shName As String, iSheet As Integer, data As Object, iStartRowIndex As Integer)
    Sub PrintBook(Optional filename As String = "")
    ''' <summary>
    ''' shNames and data are both ByRef, so the implementation may hand back new list and data
    ''' objects to the caller, not just fill the ones passed in.
    ''' </summary>
    Sub ImportData(fileName As String, rcIds As String, ByRef shNames As List(Of String), ByRef data As Object)
    ''' <summary>
    ''' cursor defaults to 1 and fetchSize to 0; because toTheEnd is an optional ByRef, a caller
    ''' that omits it gets a temporary and cannot learn whether reading reached the end.
    ''' </summary>
    Function readXlsData(fileName As String, Optional cursor As Integer = 1, Optional fetchSize As Integer = 0, Optional ByRef toTheEnd As Boolean = False) As Object
    ''' <summary>
    ''' caseName is ByRef, so the name settled on during the export flows back to the caller;
    ''' fileType defaults to LocalFile.
    ''' </summary>
    Sub SaveAsRep(rcId As String, nameType As String, num As Integer, ByRef caseName As String, Optional fileType As CESEnum_ExportFileType = CESEnum_ExportFileType.LocalFile, Optional waterMarkXml As String = "")
    ''' <summary>
    ''' Two results come back: the returned String and nextWfts, which the implementation writes
    ''' through its ByRef parameter.
    ''' </summary>
    Function CaseSaveAs(filePath As String, rtId As String, rtName As String, ByRef nextWfts As String) As String
    ''' <summary>
    ''' Besides the Boolean result, errMsg is ByRef so a message can be passed back; resave defaults
    ''' to False.
    ''' </summary>
    Function SaveCase(beforeClose As Boolean, noForm As Boolean, askfillNext As Boolean, tempSave As Boolean, ByRef errMsg As String, Optional resave As Boolean = False) As Boolean
    Sub PrintRep(rcId As String, sheetName As String, useCustom As Boolean, printerName As String)
    Function HasShowDialog() As Boolean
    Function EsBookCount() As Integer
    Sub SheetFollowHyperlink(sheetId As Integer, r1 As Integer, c1 As Integer, Optional closeAfterOpenLink As Boolean = False)
    Sub FillDataByCmdLogin(datasNode As String)
    ''' <summary>
    ''' Both arguments are ByRef, so the caller's address and book-name variables may be overwritten
    ''' with the selection.
    ''' </summary>
    Sub OpenCellSelector(ByRef address As String, ByRef activeBookName As String)
    Sub SetActivateBookByRtId(rtId As String)
    Function GetTmpFldNameByRng(bookName As String, sheetName As String, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String
    Function TmpIsOpen(rtId As String) As String
    Sub AddInitData(ByVal rtId As String, ByVal destFieldName As String, ByVal srcField As Object, Optional ByVal isValue As Boolean = True)
End Interface
