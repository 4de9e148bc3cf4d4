''' <summary>
''' The grid the forms place (see MyGridBase), with its column enums and the get_/set_ forms of the
''' cell properties that callers use beside the property forms.
''' </summary>
Public Class MyGrid
    Inherits MyGridBase

    ''' <summary>
    ''' How a column's cells are edited. The files spell the same style many ways; each spelling of
    ''' one style has that style's value. Some files pass the numbers: 0 none, 2 check box,
    ''' 3 drop-down, 4 pop button.
    ''' </summary>
    Public Enum CESEnum_GridColEditStyle
        ' shown only
        None = 0
        CESEdt_Locked = None
        CESEnum_GridColEditNone = None
        CESEnum_GridColNoEdit = None
        CESGridCellNoEdit = None
        CES_GridCellStatic = None
        CES_None = None
        Const_GridNone = None
        EDIT_NO = None
        EGCE_None = None
        EG_NONE = None
        ESEnum_ReadOnly = None
        ESGCES_None = None
        ESG_EditNone = None
        EditNone = None
        Esed_ColReadOnly = None
        GC_EDIT_READONLY = None
        GridCellLabel = None
        GridEditStyleLabel = None
        GridEdit_ReadOnly = None
        Grid_Edit_View = None
        Label = None
        NA = None
        cesNone = None
        eReadOnly = None
        eGridColEditStyle_None = None
        enumNoneEdit = None
        STYLE_EDIT_Double_Select = None
        ' typed text
        Text = 1
        Dropdown_Grid = Text
        CESEdit = Text
        CESEdt_TextEditable = Text
        CESEnum_EditText = Text
        CellEdit = Text
        EDITBOX = Text
        EG_EDIT = Text
        ESG_EditText = Text
        EditStyleTextBox = Text
        Edit_Text = Text
        GridEditStyleText = Text
        Grid_Edit_TextBox = Text
        GridEdit_Like = Text
        Normal = Text
        TextView = Text
        CESGridNormal = Text
        TextBox = Text
        TextBoxCell = Text
        TextBoxEdit = Text
        egeString = Text
        eegStr = Text
        egrdEdit = Text
        emTextBox = Text
        esGridEditStyleEditBox = Text
        esgText = Text
        essTextBox = Text
        txt = Text
        txtNormalTrimRequired = Text
        Const_GridEdit = Text
        CES_GES_Enable = Text
        GET_Text = Text
        EnumText = Text
        GRID_EDIT_NONE = Text ' no editor of its own: typed text (frmDgn_smQry_Paras' parameter names)
        ' typed text whose editor a form replaces by a control of its own (frmRun_RuleInput: drop-down, pop, date)
        esgControl = Text
        ' drop-down list
        Combo = 3
        CBO_List = Combo
        CESEnum_EditCombo = Combo
        CES_Combo = Combo
        Const_GridCombo = Combo
        ESG_EditComboList = Combo
        EditStyleDropDown = Combo
        Edit_DropDown = Combo
        GridEditStyleList = Combo
        cboList = Combo
        cesCbo = Combo
        eGridColEditStyle_ComBox = Combo
        egeCombo = Combo
        GRID_EDIT_SHORTCOMBO = Combo
        ' check box
        CheckBox = 2
        Check = CheckBox
        Const_GridCheck = CheckBox
        ESCheckbox = CheckBox
        EditCheck = CheckBox
        Edit_CheckBox = CheckBox
        GC_EDIT_CHECKBOX = CheckBox
        GridEditStyleCheckBox = CheckBox
        cesCheck = CheckBox
        chkBox = CheckBox
        eCheckBox = CheckBox
        eegChk = CheckBox
        egeCheckBox = CheckBox
        ' text with a pop button that raises popup (the files that handle popup use these)
        Pop = 4
        [ReadOnly] = Pop
        eegCom = Pop
        CESGridComboList = Pop
        EditText = Pop
        Keyin = Pop
        Button = Pop
        CESEdt_EditableWithBtn = Pop
        CESEnum_EditBtn = Pop
        CESEnum_GridColEditBtn = Pop
        CES_ButtonEDIT = Pop
        EGCE_PopBtn = Pop
        EditBtnPopup = Pop
        EditByPopupClick = Pop
        Edit_ButtonPopup = Pop
        Popup = Pop
        btnEllipsis = Pop
        eegPop = Pop
        egeButton = Pop
        ' drop-down whose text can also be typed
        CESGridCboText = 5
        eegCbEdit = CESGridCboText
        ' image
        ImageCell = 6
        EnumIcon = ImageCell
        ' link
        LinkCell = 7
    End Enum

    ''' <summary>The kind of value a column holds: text, number or date; spellings of one kind share its value.</summary>
    Public Enum CESEnum_GridColDataType
        ' text
        StringType = 0
        BO_TYPE_STRING_TYPE = StringType
        CESChr = StringType
        CESEnum_Col_String = StringType
        CESEnum_GridColDataString = StringType
        CESEnum_GridColText = StringType
        CESGridDtString = StringType
        CESGridTypeText = StringType
        CESString = StringType
        CES_GDT_String = StringType
        Const_GridText = StringType
        DataString = StringType
        DataTypeString = StringType
        Data_String = StringType
        Dtstring = StringType
        EGCD_String = StringType
        eGridColDataType_String = StringType
        emText = StringType
        emunString = StringType
        EnumString = StringType
        Esdt_String = StringType
        ESEnum_DefaultType = StringType
        ESGCDT_String = StringType
        esGridDataString = StringType
        esgString = StringType
        ESG_STRING = StringType
        EssString = StringType
        ESS_Str = StringType
        eString = StringType
        GC_STRING = StringType
        GDT_String = StringType
        GridDataText = StringType
        GridDataTypeText = StringType
        GridData_String = StringType
        Grid_DataType_String = StringType
        NA = StringType
        None = StringType
        Normal = StringType
        Text = StringType
        Tstring = StringType
        TYPE_STRING = StringType
        TYPE_STRING_String = StringType
        CES_String = StringType
        ' number
        ESGCDT_Number = 1
        ' date and time
        gDateTime = 2
        cesDate = gDateTime
        BO_TYPE_DATE_TYPE = gDateTime
    End Enum

    ''' <summary>Row colours of SetRowColor: the plain colour, or the mark.</summary>
    Public Enum CESEnum_GrdColor
        CESClr_OK = 0
        CESClr_Non = 1
    End Enum

    Public Shadows Function get_Text(ByVal row As Integer, ByVal col As Integer) As String
        Return Text(row, col)
    End Function

    Public Shadows Sub set_Text(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        Text(row, col) = value
    End Sub

    Public Shadows Function get_Checked(ByVal row As Integer) As Boolean
        Return Checked(row)
    End Function

    Public Shadows Sub set_Checked(ByVal row As Integer, ByVal value As Boolean)
        Checked(row) = value
    End Sub

    Public Shadows Function get_CellReadonly(ByVal row As Integer, ByVal col As Integer) As Boolean
        Return CellReadonly(row, col)
    End Function

    Public Shadows Sub set_CellReadonly(ByVal row As Integer, ByVal col As Integer, ByVal value As Boolean)
        CellReadonly(row, col) = value
    End Sub

    Public Shadows Function get_FormattedValue(ByVal row As Integer, ByVal col As Integer) As Object
        Return FormattedValue(row, col)
    End Function
End Class
