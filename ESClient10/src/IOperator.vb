' Declares IOperator and IMacroHelper. IOperator is the set of calls the add-in makes on a
' workbook, using sheet indexes and row and column bounds. It covers cell values, locks, hiding,
' merges, names, pictures, links, shapes, ribbon state, messages, import, export and printing.
' IMacroHelper's only member saves a PDF. The interfaces hold no state, so any order between
' paired calls (the Before/After picture hooks, Start/Stop and Stop/Start, Cache/Recover) is for
' the implementation to keep. Range arguments do not share one order: some members take r1, c1,
' r2, c2 and others r1, r2, c1, c2, so each call must follow its own signature.
Imports Microsoft.Office.Interop
Imports EsXlUI

''' <summary>
''' What the add-in asks of Excel: the xlOperator implements it over the Excel (or WPS) object model.
''' </summary>
Public Interface IOperator
    ''' <summary>
    ''' Bounds here run r1, c1, r2, c2. The depend block defaults to all zeros and the flags to
    ''' False, so a call with six arguments passes exactly those values.
    ''' </summary>
    Sub setMerge(ByVal flag As Integer, ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal withLink As Boolean = False, Optional ByVal dependR1 As Integer = 0, Optional ByVal dependC1 As Integer = 0, Optional ByVal dependR2 As Integer = 0, Optional ByVal dependC2 As Integer = 0, Optional ByVal isPicFld As Boolean = False)
    Sub ResizeShape(ByVal shape As Excel.Shape)
    ''' <summary>
    ''' The four picture hooks take the sheet and range objects themselves rather than indexes.
    ''' Nothing in the interface ties a Before call to its After call.
    ''' </summary>
    Sub BeforeMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range)
    Sub AfterMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range)
    Sub BeforeUnMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range)
    Sub AfterUnMergePics(ByVal sh As Excel.Worksheet, ByVal rng As Excel.Range)
    Sub CacheStyleOfFillPromptCellOnFld(fillPrompt As String, sheetId As Integer, r As Integer, c As Integer)
    Sub SetStyleOfFillPromptCell(sheetId As Integer, r1 As Integer, c1 As Integer, Optional r2 As Integer = 0, Optional c2 As Integer = 0, Optional clearFillPrompt As Boolean = False)
    Sub ClearStyleOfFillPromptCell_All()
    Sub SetStyleOfFillPromptCell_All()
    ''' <summary>
    ''' Rows come before columns here (r1, r2, then c1, c2), as in SetRngHidden, SetRngLocked,
    ''' dd_bind, ClearRngVal and deleteLinks. A call in setMerge's order still compiles, since all
    ''' are Integer, but it addresses another block: r1=2, c1=3, r2=5, c2=4 passed as (2, 3, 5, 4)
    ''' becomes rows 2 to 3 and columns 5 to 4.
    ''' </summary>
    Sub SetRngFormat(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal TimeFmt As CESEnum_TimeFmt)
    Sub SetRngHidden(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal isSingleCell As Boolean, Optional ByVal ignoreLock As Boolean = False)
    ''' <summary>
    ''' When setPromptStyleType is left out, Hidden is passed; isSingleCell defaults to False.
    ''' </summary>
    Sub SetRngLocked(ByVal sheetID As Integer, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer, ByVal locked As Boolean, Optional ByVal isSingleCell As Boolean = False, Optional ByVal setPromptStyleType As CESEnum_SetPromptStyleType = CESEnum_SetPromptStyleType.Hidden)
    Sub SetWorkSectionPromptStyle(ByVal rng As Excel.Range, ByVal isEnable As Boolean)
    Sub setRngName(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal Name As String, Optional ByVal chgUsedRange As Boolean = False)
    Sub UnMerge(ByVal flag As Integer, ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal isPicFld As Boolean = False)
    Sub UnProtectBookStructure(ByVal pwd As String, ByVal fileName As String)
    ''' <summary>
    ''' root is ByRef, so the caller gets the result in the string variable it passes.
    ''' </summary>
    Sub GetRowColSize(ByRef root As String, ByVal sh As Integer)
    Function GetShapeXml(ByVal IsAll As Boolean) As String
    Function GetShapeObject(ByVal id As String) As Object
    Sub AfterInsertRow()
    ''' <summary>
    ''' Rows come first here as well (r1, r2, c1, c2). bClear is Optional ByRef, so a caller that
    ''' omits it passes a temporary and never sees what is written to it. CallOnOpenCase and
    ''' IgnoreBlank default to True, the other flags to False.
    ''' </summary>
    Sub dd_bind(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer, nameOnSheet As String, canEdit As Boolean, isSingleCell As Boolean, Optional CallOnOpenCase As Boolean = True, Optional ByRef bClear As Boolean = False, Optional withLink As Boolean = False, Optional IgnoreBlank As Boolean = True)
    ''' <summary>
    ''' The four bounds are ByRef and come in r1, c1, r2, c2 order, the order of setMerge and
    ''' setRngName, not of SetRngFormat.
    ''' </summary>
    Sub rngBound(rng As String, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
    Sub setRngVal_1(va As Object, sheetId As Integer, r1 As Integer, c1 As Integer, bt As Integer, Optional CacheVOnFormuCell As Boolean = False, Optional setFormula As Boolean = False, Optional doLock As Boolean = False, Optional nullLock As Boolean = False, Optional unLock As Boolean = False)
    Sub SetTableValsCache(val(,) As Object)
    Sub ClearTableValsCache()
    ''' <summary>
    ''' width and height are ByRef, so callers pass variables to receive the size.
    ''' </summary>
    Sub GetCellSize(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByRef width As Integer, ByRef height As Integer)
    Sub setActivateWorkBookForOffice365(ByVal fileName As String)
    Function setActivateWorkBook(ByVal fileName As String) As Boolean
    Sub MakeFormControlEventMethod(Optional ByVal name As String = "FormControlEvent", Optional ByVal code As String = "")
    ''' <summary>
    ''' There are three SetRangeFocus overloads: a text address, one cell (sheetId, r1, c1) and a
    ''' block (sheetId, r1, c1, r2, c2). The number of Integer arguments picks which one runs.
    ''' </summary>
    Sub SetRangeFocus(ByVal addr As String)
    Sub SetRangeFocus(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer)
    Sub bindShapeClick(shapes As List(Of Excel.Shape))
    Sub RemovePopIco(ByVal shIdx As Integer, ByVal id As String)
    ''' <summary>
    ''' Size is a structure, so the default Nothing arrives as a Size of width 0 and height 0, not
    ''' as a null reference.
    ''' </summary>
    Sub AddPopIco(ByVal shIdx As Integer, ByVal r As Integer, ByVal c As Integer, ByVal path As String, ByVal id As String, Optional size As Size = Nothing)
    ReadOnly Property HasCacheFormulas As String
    Sub CacheFormulas(ByVal shIdx As Integer)
    Sub RecoverFormulas(ByVal shIdx As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
    Sub Paste()
    Sub EchoMsg(ByVal msg As String, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information)
    ''' <summary>
    ''' Unless stated otherwise, Button2 is the default button, so for a Yes/No question pressing
    ''' Enter answers No.
    ''' </summary>
    Function EchoQuestion(ByVal msg As String, ByVal buttons As MessageBoxButtons, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button2) As DialogResult
    Sub shellDoc(ByVal path As String)
    Sub refreshExcelPageSetup(ByVal Orientation As String, ByVal Margin As String, ByVal BlackAndWhite As String, ByVal PaperSize As String)
    Sub OpenCellSelector(ByRef address As String)
    ''' <summary>
    ''' webNode and errMsg are ByRef. errMsg is also optional, and a caller that omits it passes a
    ''' temporary and cannot read the message.
    ''' </summary>
    Function tmp_createWebContent(ByRef webNode As String, ByVal sBk As String, ByVal tabs As String, Optional ByVal sPath As String = "", Optional ByRef errMsg As String = "") As Boolean
    Sub ExportExl(ByVal fileName As String, ByVal shNames As Object, ByVal data As Object)
    Sub ExportExl2(ByVal fileName As String, ByVal shName As String, ByVal iSheet As Integer, ByVal data As Object, Optional ByVal iStartRowIndex As Integer = 0)
    Sub PrintBook2(ByVal fileName As String)
    Sub ImportData(fileName As String, rcIds As String, ByRef shNames As List(Of String), ByRef data As Object)
    ''' <summary>
    ''' cursor defaults to 1 and fetchSize to 0. toTheEnd is Optional ByRef, so only a caller that
    ''' passes a variable can read it back.
    ''' </summary>
    Function readXlsData(fileName As String, Optional cursor As Integer = 1, Optional fetchSize As Integer = 0, Optional ByRef toTheEnd As Boolean = False) As Object
    Sub bookProp(bk As CESEnum_BookType, Paste As Boolean, PasteVOnly As Boolean, tmpPropLockFormula As Boolean, bPasteKeepFormula As Boolean)
    Sub createCaseRecent(caseLists As String)
    Sub createShortCut(shortCutLists As String)
    Sub createRuleCut(ruleCutLists As String)
    Sub createGrpCut(grpCutLists As String)
    Sub createTmpRecent(tmpLists As String)
    Sub CustomUIMenuState(Id As CESEnum_MenuPara, visible As Boolean)
    Sub CustomUIMenuStateWithLable(Id As CESEnum_MenuPara, visible As Boolean, Label As String)
    Function GetShXml() As String
    Function SelectCellSpec(simple As Boolean) As String
    Sub activeBook(bk As CESEnum_BookType)
    Function activeNotWorkSheet() As Boolean
    Function checkProtectBook(ByRef sheetNames As String, ByRef protectWorkbook As Boolean) As Boolean
    Sub Updlinks()
    Function setBackgroundPic(waterMarkPic As String) As Object
    Function getCustomImage(ByVal imageMso As String, Optional ByVal size As String = "small") As Image
    Sub CacheFormulaCell_init()
    Sub CacheFormulaCell_InsertRow(ByVal rcFlag As CESEnum_TabStyle, ByVal sheetId As Integer, ByVal base As Integer, ByVal num As Integer)
    Sub CacheFormulaCell_show()
    ''' <summary>
    ''' Rows come first again (r1, r2, c1, c2). picNames and valChanged reach the caller only when
    ''' it passes variables. All flags default to False.
    ''' </summary>
    Sub ClearRngVal(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer, Optional unlockRng As Boolean = False, Optional isSingleCell As Boolean = False, Optional clearPic As Boolean = False, Optional ByRef picNames As String = "", Optional ByVal withLink As Boolean = False, Optional ByRef valChanged As Boolean = False, Optional clearVal As Boolean = False)
    Sub deleteLinks(sheetId As Integer, r1 As Integer, r2 As Integer, c1 As Integer, c2 As Integer)
    Sub deletePic(Name As String, Optional sheetId As Integer = 0, Optional r As Integer = 0, Optional c As Integer = 0)
    Sub deletePics()
    Function GetCellVal(sheetId As Integer, r1 As Integer, c1 As Integer, Optional ByRef txt As String = "") As Object
    Function GetDtRng(ByRef dtSheet As String, ByRef fldRng As String) As Boolean
    ''' <summary>
    ''' GetLinks, getTmpPics and GetPics each hand back a two-dimensional Object array and a
    ''' separate Integer count num, both ByRef, so the caller's variables are the ones written.
    ''' </summary>
    Sub GetLinks(ByRef arrLink As Object(,), ByRef num As Integer)
    Sub getTmpPics(path As String, ByRef arrPic As Object(,), ByRef num As Integer)
    Sub ChangePicNames(picChangedNames As String)
    Function SavePicToTmpPath(name As String, path As String, shId As Integer, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Boolean
    Sub GetPics(ByRef arrPic(,) As Object, ByRef num As Integer)
    Sub RemoveDtNames()
    Function StartPendingExcelEvents() As Boolean
    Sub StopPendingExcelEvents()
    Function MyHwnd() As Integer
    Function Hwnd() As Integer
    ReadOnly Property ActiveWorkbook As Object
    ReadOnly Property ActiveWorkbookFullName As String
    ReadOnly Property ActiveWorkbookName As String
    ReadOnly Property WorkbooksCount As Integer
    ReadOnly Property IsPassEvent As Boolean
    ReadOnly Property IsEqualOrGreaterExcel2007 As Boolean
    ReadOnly Property IsWps As Boolean
    ReadOnly Property IsEqualOrGreaterExcel2013 As Boolean
    Property PassClose As Boolean
    ReadOnly Property ActiveCell As Object
    ReadOnly Property activeColumn As Integer
    ReadOnly Property activeRow As Integer
    ReadOnly Property activeSheetId As Integer
    ReadOnly Property selection() As System.String
    Property value2() As Object
    ReadOnly Property ActivateWorkBook() As String
    ReadOnly Property Version() As String
    Function GetRangeProp(ByVal rng As Excel.Range) As Object()
    Function GetRangeOuterMergeArea(ByVal rng As Excel.Range) As Object
    Sub SetRangeFocus(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
    ''' <summary>
    ''' IsRngHidden goes back to r1, c1, r2, c2 order, as do the five-bound SetRangeFocus and
    ''' getValue2.
    ''' </summary>
    Function IsRngHidden(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Boolean
    Function IsSingleCell(ByVal rng As Excel.Range) As Boolean
    ''' <summary>
    ''' getValue2 has a one-cell overload and a block overload. setValue2 is declared for one cell
    ''' only.
    ''' </summary>
    Function getValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) As Object
    Sub setValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal value As Object)
    Function getValue2(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As Object
    Function GetCellLock(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer) As Boolean
    Property activeSheetName As String
    Property changed As Boolean
    ReadOnly Property sheetCount As Integer
    ''' <summary>
    ''' sheetName is indexed by an Integer and sheetId by a String.
    ''' </summary>
    ReadOnly Property sheetName(ByVal sheetId As Integer) As String
    ReadOnly Property sheetId(ByVal sheetName As String) As Integer
    ReadOnly Property hasLink As Boolean
    Sub AutoCalStop()
    Sub AutoCalStart()
    Function EnableExcel(ByVal enable As Boolean) As Boolean
    Sub CacheActiveCell()
    Sub CachedActiveCellReselect()
End Interface

''' <summary>What macros ask of the operator.</summary>
Public Interface IMacroHelper
    Function SavePdf(path As String) As Boolean
End Interface
