Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class res

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESClient10.res", GetType(res).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ControlProperties_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ControlProperties_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property CoverPageRemove_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CoverPageRemove_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property CreateDiagram_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CreateDiagram_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property CreateReport_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CreateReport_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property CreateReport_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CreateReport_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EditCitation_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditCitation_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FileLinksToFiles_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileLinksToFiles_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FilePrint_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilePrint_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FileSave_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileSave_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FrameCreateLeft_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameCreateLeft_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FunctionsDateTimeInsertGallery_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsDateTimeInsertGallery_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FunctionsLookupReferenceInsertGallery_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FunctionsLookupReferenceInsertGallery_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property GoLeftToRight_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLeftToRight_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property GoRtl_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoRtl_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property HighImportance_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HighImportance_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property HyperlinkInsert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HyperlinkInsert_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property MacroConditions_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MacroConditions_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property MergeCells_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MergeCells_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property PictureInsertFromFile_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureInsertFromFile_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property R1() As String
            Get
                Return ResourceManager.GetString("R1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R10() As String
            Get
                Return ResourceManager.GetString("R10", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R1000() As String
            Get
                Return ResourceManager.GetString("R1000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R11() As String
            Get
                Return ResourceManager.GetString("R11", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R12() As String
            Get
                Return ResourceManager.GetString("R12", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R13() As String
            Get
                Return ResourceManager.GetString("R13", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R14() As String
            Get
                Return ResourceManager.GetString("R14", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R15() As String
            Get
                Return ResourceManager.GetString("R15", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R16() As String
            Get
                Return ResourceManager.GetString("R16", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R17() As String
            Get
                Return ResourceManager.GetString("R17", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R18() As String
            Get
                Return ResourceManager.GetString("R18", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R2() As String
            Get
                Return ResourceManager.GetString("R2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R20() As String
            Get
                Return ResourceManager.GetString("R20", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R21() As String
            Get
                Return ResourceManager.GetString("R21", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R22() As String
            Get
                Return ResourceManager.GetString("R22", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R23() As String
            Get
                Return ResourceManager.GetString("R23", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24() As String
            Get
                Return ResourceManager.GetString("R24", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24500() As String
            Get
                Return ResourceManager.GetString("R24500", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24501() As String
            Get
                Return ResourceManager.GetString("R24501", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24502() As String
            Get
                Return ResourceManager.GetString("R24502", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24503() As String
            Get
                Return ResourceManager.GetString("R24503", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24504() As String
            Get
                Return ResourceManager.GetString("R24504", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24505() As String
            Get
                Return ResourceManager.GetString("R24505", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24506() As String
            Get
                Return ResourceManager.GetString("R24506", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24507() As String
            Get
                Return ResourceManager.GetString("R24507", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24508() As String
            Get
                Return ResourceManager.GetString("R24508", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24509() As String
            Get
                Return ResourceManager.GetString("R24509", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24510() As String
            Get
                Return ResourceManager.GetString("R24510", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24511() As String
            Get
                Return ResourceManager.GetString("R24511", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24512() As String
            Get
                Return ResourceManager.GetString("R24512", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24513() As String
            Get
                Return ResourceManager.GetString("R24513", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24514() As String
            Get
                Return ResourceManager.GetString("R24514", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24515() As String
            Get
                Return ResourceManager.GetString("R24515", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24516() As String
            Get
                Return ResourceManager.GetString("R24516", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24517() As String
            Get
                Return ResourceManager.GetString("R24517", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24518() As String
            Get
                Return ResourceManager.GetString("R24518", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24519() As String
            Get
                Return ResourceManager.GetString("R24519", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24520() As String
            Get
                Return ResourceManager.GetString("R24520", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24521() As String
            Get
                Return ResourceManager.GetString("R24521", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24522() As String
            Get
                Return ResourceManager.GetString("R24522", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24523() As String
            Get
                Return ResourceManager.GetString("R24523", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24524() As String
            Get
                Return ResourceManager.GetString("R24524", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24525() As String
            Get
                Return ResourceManager.GetString("R24525", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24526() As String
            Get
                Return ResourceManager.GetString("R24526", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24527() As String
            Get
                Return ResourceManager.GetString("R24527", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24528() As String
            Get
                Return ResourceManager.GetString("R24528", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24529() As String
            Get
                Return ResourceManager.GetString("R24529", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24530() As String
            Get
                Return ResourceManager.GetString("R24530", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24531() As String
            Get
                Return ResourceManager.GetString("R24531", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24532() As String
            Get
                Return ResourceManager.GetString("R24532", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24533() As String
            Get
                Return ResourceManager.GetString("R24533", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24534() As String
            Get
                Return ResourceManager.GetString("R24534", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24535() As String
            Get
                Return ResourceManager.GetString("R24535", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24536() As String
            Get
                Return ResourceManager.GetString("R24536", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24537() As String
            Get
                Return ResourceManager.GetString("R24537", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24538() As String
            Get
                Return ResourceManager.GetString("R24538", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24539() As String
            Get
                Return ResourceManager.GetString("R24539", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24540() As String
            Get
                Return ResourceManager.GetString("R24540", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24541() As String
            Get
                Return ResourceManager.GetString("R24541", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24542() As String
            Get
                Return ResourceManager.GetString("R24542", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24543() As String
            Get
                Return ResourceManager.GetString("R24543", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24544() As String
            Get
                Return ResourceManager.GetString("R24544", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24545() As String
            Get
                Return ResourceManager.GetString("R24545", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24546() As String
            Get
                Return ResourceManager.GetString("R24546", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24547() As String
            Get
                Return ResourceManager.GetString("R24547", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24548() As String
            Get
                Return ResourceManager.GetString("R24548", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24549() As String
            Get
                Return ResourceManager.GetString("R24549", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24550() As String
            Get
                Return ResourceManager.GetString("R24550", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24551() As String
            Get
                Return ResourceManager.GetString("R24551", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24552() As String
            Get
                Return ResourceManager.GetString("R24552", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24553() As String
            Get
                Return ResourceManager.GetString("R24553", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24554() As String
            Get
                Return ResourceManager.GetString("R24554", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24555() As String
            Get
                Return ResourceManager.GetString("R24555", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24556() As String
            Get
                Return ResourceManager.GetString("R24556", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24557() As String
            Get
                Return ResourceManager.GetString("R24557", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24558() As String
            Get
                Return ResourceManager.GetString("R24558", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24559() As String
            Get
                Return ResourceManager.GetString("R24559", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24560() As String
            Get
                Return ResourceManager.GetString("R24560", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24561() As String
            Get
                Return ResourceManager.GetString("R24561", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24562() As String
            Get
                Return ResourceManager.GetString("R24562", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24563() As String
            Get
                Return ResourceManager.GetString("R24563", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24564() As String
            Get
                Return ResourceManager.GetString("R24564", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24565() As String
            Get
                Return ResourceManager.GetString("R24565", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24566() As String
            Get
                Return ResourceManager.GetString("R24566", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24567() As String
            Get
                Return ResourceManager.GetString("R24567", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24568() As String
            Get
                Return ResourceManager.GetString("R24568", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24569() As String
            Get
                Return ResourceManager.GetString("R24569", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24570() As String
            Get
                Return ResourceManager.GetString("R24570", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24571() As String
            Get
                Return ResourceManager.GetString("R24571", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24572() As String
            Get
                Return ResourceManager.GetString("R24572", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24573() As String
            Get
                Return ResourceManager.GetString("R24573", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24574() As String
            Get
                Return ResourceManager.GetString("R24574", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24575() As String
            Get
                Return ResourceManager.GetString("R24575", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24576() As String
            Get
                Return ResourceManager.GetString("R24576", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24577() As String
            Get
                Return ResourceManager.GetString("R24577", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24578() As String
            Get
                Return ResourceManager.GetString("R24578", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24579() As String
            Get
                Return ResourceManager.GetString("R24579", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24580() As String
            Get
                Return ResourceManager.GetString("R24580", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24581() As String
            Get
                Return ResourceManager.GetString("R24581", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24582() As String
            Get
                Return ResourceManager.GetString("R24582", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24583() As String
            Get
                Return ResourceManager.GetString("R24583", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24584() As String
            Get
                Return ResourceManager.GetString("R24584", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24585() As String
            Get
                Return ResourceManager.GetString("R24585", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24586() As String
            Get
                Return ResourceManager.GetString("R24586", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24587() As String
            Get
                Return ResourceManager.GetString("R24587", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24588() As String
            Get
                Return ResourceManager.GetString("R24588", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24589() As String
            Get
                Return ResourceManager.GetString("R24589", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24590() As String
            Get
                Return ResourceManager.GetString("R24590", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24591() As String
            Get
                Return ResourceManager.GetString("R24591", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24592() As String
            Get
                Return ResourceManager.GetString("R24592", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24593() As String
            Get
                Return ResourceManager.GetString("R24593", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24594() As String
            Get
                Return ResourceManager.GetString("R24594", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24595() As String
            Get
                Return ResourceManager.GetString("R24595", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24596() As String
            Get
                Return ResourceManager.GetString("R24596", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24597() As String
            Get
                Return ResourceManager.GetString("R24597", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24598() As String
            Get
                Return ResourceManager.GetString("R24598", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R24599() As String
            Get
                Return ResourceManager.GetString("R24599", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R25() As String
            Get
                Return ResourceManager.GetString("R25", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R26() As String
            Get
                Return ResourceManager.GetString("R26", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R27() As String
            Get
                Return ResourceManager.GetString("R27", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28() As String
            Get
                Return ResourceManager.GetString("R28", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28800() As String
            Get
                Return ResourceManager.GetString("R28800", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28801() As String
            Get
                Return ResourceManager.GetString("R28801", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28802() As String
            Get
                Return ResourceManager.GetString("R28802", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28803() As String
            Get
                Return ResourceManager.GetString("R28803", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28804() As String
            Get
                Return ResourceManager.GetString("R28804", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28805() As String
            Get
                Return ResourceManager.GetString("R28805", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28806() As String
            Get
                Return ResourceManager.GetString("R28806", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28807() As String
            Get
                Return ResourceManager.GetString("R28807", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28808() As String
            Get
                Return ResourceManager.GetString("R28808", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28809() As String
            Get
                Return ResourceManager.GetString("R28809", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28810() As String
            Get
                Return ResourceManager.GetString("R28810", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28811() As String
            Get
                Return ResourceManager.GetString("R28811", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28812() As String
            Get
                Return ResourceManager.GetString("R28812", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28813() As String
            Get
                Return ResourceManager.GetString("R28813", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28814() As String
            Get
                Return ResourceManager.GetString("R28814", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28815() As String
            Get
                Return ResourceManager.GetString("R28815", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28816() As String
            Get
                Return ResourceManager.GetString("R28816", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28817() As String
            Get
                Return ResourceManager.GetString("R28817", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28818() As String
            Get
                Return ResourceManager.GetString("R28818", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28819() As String
            Get
                Return ResourceManager.GetString("R28819", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28820() As String
            Get
                Return ResourceManager.GetString("R28820", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28821() As String
            Get
                Return ResourceManager.GetString("R28821", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28822() As String
            Get
                Return ResourceManager.GetString("R28822", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28823() As String
            Get
                Return ResourceManager.GetString("R28823", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28824() As String
            Get
                Return ResourceManager.GetString("R28824", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28825() As String
            Get
                Return ResourceManager.GetString("R28825", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28826() As String
            Get
                Return ResourceManager.GetString("R28826", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28827() As String
            Get
                Return ResourceManager.GetString("R28827", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28828() As String
            Get
                Return ResourceManager.GetString("R28828", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28829() As String
            Get
                Return ResourceManager.GetString("R28829", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28830() As String
            Get
                Return ResourceManager.GetString("R28830", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28831() As String
            Get
                Return ResourceManager.GetString("R28831", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28832() As String
            Get
                Return ResourceManager.GetString("R28832", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28833() As String
            Get
                Return ResourceManager.GetString("R28833", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28834() As String
            Get
                Return ResourceManager.GetString("R28834", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28835() As String
            Get
                Return ResourceManager.GetString("R28835", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28836() As String
            Get
                Return ResourceManager.GetString("R28836", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28837() As String
            Get
                Return ResourceManager.GetString("R28837", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28838() As String
            Get
                Return ResourceManager.GetString("R28838", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28839() As String
            Get
                Return ResourceManager.GetString("R28839", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28840() As String
            Get
                Return ResourceManager.GetString("R28840", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28841() As String
            Get
                Return ResourceManager.GetString("R28841", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28842() As String
            Get
                Return ResourceManager.GetString("R28842", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28843() As String
            Get
                Return ResourceManager.GetString("R28843", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28844() As String
            Get
                Return ResourceManager.GetString("R28844", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28845() As String
            Get
                Return ResourceManager.GetString("R28845", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28846() As String
            Get
                Return ResourceManager.GetString("R28846", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28847() As String
            Get
                Return ResourceManager.GetString("R28847", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28848() As String
            Get
                Return ResourceManager.GetString("R28848", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28849() As String
            Get
                Return ResourceManager.GetString("R28849", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28850() As String
            Get
                Return ResourceManager.GetString("R28850", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28851() As String
            Get
                Return ResourceManager.GetString("R28851", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28852() As String
            Get
                Return ResourceManager.GetString("R28852", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28853() As String
            Get
                Return ResourceManager.GetString("R28853", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28854() As String
            Get
                Return ResourceManager.GetString("R28854", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28855() As String
            Get
                Return ResourceManager.GetString("R28855", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28856() As String
            Get
                Return ResourceManager.GetString("R28856", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28857() As String
            Get
                Return ResourceManager.GetString("R28857", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28858() As String
            Get
                Return ResourceManager.GetString("R28858", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28859() As String
            Get
                Return ResourceManager.GetString("R28859", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28860() As String
            Get
                Return ResourceManager.GetString("R28860", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28861() As String
            Get
                Return ResourceManager.GetString("R28861", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28862() As String
            Get
                Return ResourceManager.GetString("R28862", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28863() As String
            Get
                Return ResourceManager.GetString("R28863", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28864() As String
            Get
                Return ResourceManager.GetString("R28864", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28865() As String
            Get
                Return ResourceManager.GetString("R28865", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28866() As String
            Get
                Return ResourceManager.GetString("R28866", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28867() As String
            Get
                Return ResourceManager.GetString("R28867", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28868() As String
            Get
                Return ResourceManager.GetString("R28868", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28869() As String
            Get
                Return ResourceManager.GetString("R28869", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28870() As String
            Get
                Return ResourceManager.GetString("R28870", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28871() As String
            Get
                Return ResourceManager.GetString("R28871", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28872() As String
            Get
                Return ResourceManager.GetString("R28872", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R28873() As String
            Get
                Return ResourceManager.GetString("R28873", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R29() As String
            Get
                Return ResourceManager.GetString("R29", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3() As String
            Get
                Return ResourceManager.GetString("R3", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R30() As String
            Get
                Return ResourceManager.GetString("R30", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31() As String
            Get
                Return ResourceManager.GetString("R31", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3100() As String
            Get
                Return ResourceManager.GetString("R3100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3101() As String
            Get
                Return ResourceManager.GetString("R3101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3102() As String
            Get
                Return ResourceManager.GetString("R3102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3103() As String
            Get
                Return ResourceManager.GetString("R3103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3104() As String
            Get
                Return ResourceManager.GetString("R3104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3105() As String
            Get
                Return ResourceManager.GetString("R3105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3106() As String
            Get
                Return ResourceManager.GetString("R3106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3107() As String
            Get
                Return ResourceManager.GetString("R3107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3108() As String
            Get
                Return ResourceManager.GetString("R3108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3109() As String
            Get
                Return ResourceManager.GetString("R3109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3110() As String
            Get
                Return ResourceManager.GetString("R3110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31101() As String
            Get
                Return ResourceManager.GetString("R31101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31102() As String
            Get
                Return ResourceManager.GetString("R31102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31103() As String
            Get
                Return ResourceManager.GetString("R31103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31104() As String
            Get
                Return ResourceManager.GetString("R31104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R31105() As String
            Get
                Return ResourceManager.GetString("R31105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3111() As String
            Get
                Return ResourceManager.GetString("R3111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3112() As String
            Get
                Return ResourceManager.GetString("R3112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3113() As String
            Get
                Return ResourceManager.GetString("R3113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3114() As String
            Get
                Return ResourceManager.GetString("R3114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3115() As String
            Get
                Return ResourceManager.GetString("R3115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3116() As String
            Get
                Return ResourceManager.GetString("R3116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3117() As String
            Get
                Return ResourceManager.GetString("R3117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3118() As String
            Get
                Return ResourceManager.GetString("R3118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3119() As String
            Get
                Return ResourceManager.GetString("R3119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3120() As String
            Get
                Return ResourceManager.GetString("R3120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3121() As String
            Get
                Return ResourceManager.GetString("R3121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3122() As String
            Get
                Return ResourceManager.GetString("R3122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3123() As String
            Get
                Return ResourceManager.GetString("R3123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3124() As String
            Get
                Return ResourceManager.GetString("R3124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3125() As String
            Get
                Return ResourceManager.GetString("R3125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R3126() As String
            Get
                Return ResourceManager.GetString("R3126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R32() As String
            Get
                Return ResourceManager.GetString("R32", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R33() As String
            Get
                Return ResourceManager.GetString("R33", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R34() As String
            Get
                Return ResourceManager.GetString("R34", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R35() As String
            Get
                Return ResourceManager.GetString("R35", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R36() As String
            Get
                Return ResourceManager.GetString("R36", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R37() As String
            Get
                Return ResourceManager.GetString("R37", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R38() As String
            Get
                Return ResourceManager.GetString("R38", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R39() As String
            Get
                Return ResourceManager.GetString("R39", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R4() As String
            Get
                Return ResourceManager.GetString("R4", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40() As String
            Get
                Return ResourceManager.GetString("R40", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40700() As String
            Get
                Return ResourceManager.GetString("R40700", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40701() As String
            Get
                Return ResourceManager.GetString("R40701", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40702() As String
            Get
                Return ResourceManager.GetString("R40702", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40703() As String
            Get
                Return ResourceManager.GetString("R40703", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40704() As String
            Get
                Return ResourceManager.GetString("R40704", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40705() As String
            Get
                Return ResourceManager.GetString("R40705", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40706() As String
            Get
                Return ResourceManager.GetString("R40706", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40707() As String
            Get
                Return ResourceManager.GetString("R40707", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40708() As String
            Get
                Return ResourceManager.GetString("R40708", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40709() As String
            Get
                Return ResourceManager.GetString("R40709", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40710() As String
            Get
                Return ResourceManager.GetString("R40710", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40711() As String
            Get
                Return ResourceManager.GetString("R40711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40712() As String
            Get
                Return ResourceManager.GetString("R40712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40713() As String
            Get
                Return ResourceManager.GetString("R40713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40714() As String
            Get
                Return ResourceManager.GetString("R40714", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40715() As String
            Get
                Return ResourceManager.GetString("R40715", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40716() As String
            Get
                Return ResourceManager.GetString("R40716", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40717() As String
            Get
                Return ResourceManager.GetString("R40717", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40718() As String
            Get
                Return ResourceManager.GetString("R40718", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R40719() As String
            Get
                Return ResourceManager.GetString("R40719", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R41() As String
            Get
                Return ResourceManager.GetString("R41", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R42() As String
            Get
                Return ResourceManager.GetString("R42", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R43() As String
            Get
                Return ResourceManager.GetString("R43", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R44() As String
            Get
                Return ResourceManager.GetString("R44", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R45() As String
            Get
                Return ResourceManager.GetString("R45", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R46() As String
            Get
                Return ResourceManager.GetString("R46", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R47() As String
            Get
                Return ResourceManager.GetString("R47", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R48() As String
            Get
                Return ResourceManager.GetString("R48", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R49() As String
            Get
                Return ResourceManager.GetString("R49", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R5() As String
            Get
                Return ResourceManager.GetString("R5", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R50() As String
            Get
                Return ResourceManager.GetString("R50", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R51() As String
            Get
                Return ResourceManager.GetString("R51", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R52() As String
            Get
                Return ResourceManager.GetString("R52", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R53() As String
            Get
                Return ResourceManager.GetString("R53", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R54() As String
            Get
                Return ResourceManager.GetString("R54", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R55() As String
            Get
                Return ResourceManager.GetString("R55", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R56() As String
            Get
                Return ResourceManager.GetString("R56", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R57() As String
            Get
                Return ResourceManager.GetString("R57", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R578() As String
            Get
                Return ResourceManager.GetString("R578", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R58() As String
            Get
                Return ResourceManager.GetString("R58", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R59() As String
            Get
                Return ResourceManager.GetString("R59", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R6() As String
            Get
                Return ResourceManager.GetString("R6", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R60() As String
            Get
                Return ResourceManager.GetString("R60", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R600() As String
            Get
                Return ResourceManager.GetString("R600", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R601() As String
            Get
                Return ResourceManager.GetString("R601", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R602() As String
            Get
                Return ResourceManager.GetString("R602", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R603() As String
            Get
                Return ResourceManager.GetString("R603", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R61() As String
            Get
                Return ResourceManager.GetString("R61", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R62() As String
            Get
                Return ResourceManager.GetString("R62", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R63() As String
            Get
                Return ResourceManager.GetString("R63", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R64() As String
            Get
                Return ResourceManager.GetString("R64", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R65() As String
            Get
                Return ResourceManager.GetString("R65", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R66() As String
            Get
                Return ResourceManager.GetString("R66", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R661() As String
            Get
                Return ResourceManager.GetString("R661", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R664() As String
            Get
                Return ResourceManager.GetString("R664", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R665() As String
            Get
                Return ResourceManager.GetString("R665", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R666() As String
            Get
                Return ResourceManager.GetString("R666", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R667() As String
            Get
                Return ResourceManager.GetString("R667", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R668() As String
            Get
                Return ResourceManager.GetString("R668", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R669() As String
            Get
                Return ResourceManager.GetString("R669", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R67() As String
            Get
                Return ResourceManager.GetString("R67", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R670() As String
            Get
                Return ResourceManager.GetString("R670", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R671() As String
            Get
                Return ResourceManager.GetString("R671", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R672() As String
            Get
                Return ResourceManager.GetString("R672", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R673() As String
            Get
                Return ResourceManager.GetString("R673", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R674() As String
            Get
                Return ResourceManager.GetString("R674", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R675() As String
            Get
                Return ResourceManager.GetString("R675", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R676() As String
            Get
                Return ResourceManager.GetString("R676", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R677() As String
            Get
                Return ResourceManager.GetString("R677", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R678() As String
            Get
                Return ResourceManager.GetString("R678", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R679() As String
            Get
                Return ResourceManager.GetString("R679", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R68() As String
            Get
                Return ResourceManager.GetString("R68", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R680() As String
            Get
                Return ResourceManager.GetString("R680", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R681() As String
            Get
                Return ResourceManager.GetString("R681", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R682() As String
            Get
                Return ResourceManager.GetString("R682", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R683() As String
            Get
                Return ResourceManager.GetString("R683", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R684() As String
            Get
                Return ResourceManager.GetString("R684", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R685() As String
            Get
                Return ResourceManager.GetString("R685", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R686() As String
            Get
                Return ResourceManager.GetString("R686", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R687() As String
            Get
                Return ResourceManager.GetString("R687", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R688() As String
            Get
                Return ResourceManager.GetString("R688", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R689() As String
            Get
                Return ResourceManager.GetString("R689", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R69() As String
            Get
                Return ResourceManager.GetString("R69", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R690() As String
            Get
                Return ResourceManager.GetString("R690", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R691() As String
            Get
                Return ResourceManager.GetString("R691", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R692() As String
            Get
                Return ResourceManager.GetString("R692", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R693() As String
            Get
                Return ResourceManager.GetString("R693", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R694() As String
            Get
                Return ResourceManager.GetString("R694", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R695() As String
            Get
                Return ResourceManager.GetString("R695", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R696() As String
            Get
                Return ResourceManager.GetString("R696", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R697() As String
            Get
                Return ResourceManager.GetString("R697", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R7() As String
            Get
                Return ResourceManager.GetString("R7", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R70() As String
            Get
                Return ResourceManager.GetString("R70", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R71() As String
            Get
                Return ResourceManager.GetString("R71", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R711() As String
            Get
                Return ResourceManager.GetString("R711", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R712() As String
            Get
                Return ResourceManager.GetString("R712", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R713() As String
            Get
                Return ResourceManager.GetString("R713", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R72() As String
            Get
                Return ResourceManager.GetString("R72", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R73() As String
            Get
                Return ResourceManager.GetString("R73", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R74() As String
            Get
                Return ResourceManager.GetString("R74", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R75() As String
            Get
                Return ResourceManager.GetString("R75", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R8() As String
            Get
                Return ResourceManager.GetString("R8", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R8302() As String
            Get
                Return ResourceManager.GetString("R8302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R9() As String
            Get
                Return ResourceManager.GetString("R9", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R98() As String
            Get
                Return ResourceManager.GetString("R98", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property R99() As String
            Get
                Return ResourceManager.GetString("R99", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsMoreRecordsMenu_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RecordsMoreRecordsMenu_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordsMoreRecordsMenu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RecordsMoreRecordsMenu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Redo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Redo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ReviewAllowUsersToEditRanges_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ReviewAllowUsersToEditRanges_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerConnection_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ServerConnection_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerConnection_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ServerConnection_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableColumnsDelete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableColumnsDelete_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableColumnsInsertLeftExcel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableColumnsInsertLeftExcel_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableDesign_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableDesign_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableDesign_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableDesign_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableInsert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableInsert_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableOfContentsUpdate_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableOfContentsUpdate_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableRowsDelete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsDelete_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TableRowsInsertWord_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableRowsInsertWord_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Undo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property UnmergeCells_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UnmergeCells_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowNew_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WindowNew_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowSaveWorkspace_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WindowSaveWorkspace_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Class
End Namespace
