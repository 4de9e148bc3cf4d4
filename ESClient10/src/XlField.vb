''' <summary>
''' A field placed on a form: where it stands (Rng now, Rng0 in the template), its table (Parent)
''' and what the field's definition and its data standard say about filling it. XlCaseBook fills
''' these from the template's ESRtField and its standards when the form opens.
''' </summary>
Public Class XlField
    Public FldId As Integer
    Public FldName As String = ""
    ''' <summary>The column of the field in its table's local data.</summary>
    Public LocalName As String = ""
    Public Parent As XlTable
    Public Rng As New XlRng
    Public Rng0 As New XlRng
    Public BaseType As CESEnum_BaseType
    Public CtlType As CESxlEnum_ctlType
    Public IsMulti As Boolean
    Public isLock As Boolean
    Public isHidden As Boolean
    Public Status As Boolean
    Public MergeDependFld As String = ""

    ' Data standard: its kind, name, the object built for it while filling and the field's settings.
    Public StdType As Integer
    Public stdName As String = ""
    Public stdObject As Object
    ''' <summary>The field's data standards (ESRtFldStds); Item(0) is the one in use.</summary>
    Public m_oFldStdList As Object
    ''' <summary>The fields a picked standard item fills besides this one (ESRtFldStd_BindTo by index).</summary>
    Public m_oFldIdBinds As Object
    ''' <summary>The link targets of the field by query value.</summary>
    Public m_oFldLinks As Object
    ''' <summary>The standard's filter when it filters (the pickers test its length), else "".</summary>
    Public StdFilter As String = ""
    Public StdFilterSpec As String = ""
    Public StdMia As Boolean
    Public filterNoMatch As Boolean
    Public treeRtnType As Integer
    Public TreeSeparateFill As Boolean
    Public CheckDescendant As Boolean
    Public SortByNode As Boolean
    Public multiSel As Boolean
    Public ListFill As String = ""
    Public listGrpSpec As String = ""
    Public opCondSpec As String = ""
    Public OpCondSpecLinkRt As String = ""
    Public HasDD As Boolean
    Public DateAutoPopup As Boolean
    Public ShowFillDate As Boolean
    Public is2dBarcode As Boolean
    Public isSignature As Boolean
    Public InputFingerPrint As Boolean
    Public FileSizeLimit As Integer
    ''' <summary>The extensions a link field takes ("pdf,docx"; "": any) and a date field's format.</summary>
    Public FileExt As String = ""
    Public TimeFmt As String = ""
    Public AutoCompress As Boolean

    ' Link to another template or a web page.
    Public LinkType As Integer
    Public linkRtId As String = ""
    Public linkRtName As String = ""
    Public linkRtSql As String = ""
    Public linkPara As String = ""
    Public linkUrl As String = ""
    Public linkEditMode As Integer
    Public linkRtAciC As Integer = -1
    Public linkRtAciU As Integer = -1
    Public LinkCheckAuth As Boolean
    Public LinkCloseOriCase As Boolean
    Public LinkIgnoreFill As Boolean
End Class
