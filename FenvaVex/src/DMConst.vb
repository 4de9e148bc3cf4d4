' Holds document-management limits, a forbidden-character pattern for folder names, localized CAD
' type names and Pro/Engineer file extensions. It also has helpers for CAD support.
' SupportedCADsStr turns the comma-separated list of supported CAD numbers into display names by
' indexing cstCaxDocType. CADEnabled checks a CAD type against the client's available list.
Imports ESDm

Namespace FenvaVex
Module DMConst
    Public Const cstDMNameLength As Integer = 256
    Public Const cstDMDescLength As Integer = 256
    ''' <summary>
    ''' Matches one or more backslashes, slashes, asterisks, question marks, angle brackets, pipes,
    ''' single quotes or double quotes.
    ''' </summary>
    Public Const cstDMFolderReg As String = "[\\/\*\?<>\|'""]+"

    ''' <summary>
    ''' Position is the CAD type number: 0 not CAD, 1 AutoCAD, 2 Pro/Engineer, 3 SolidWorks.
    ''' </summary>
    Public cstCaxDocType() As String = {ResourceControl.LoadResString("R57737", "Not CAD Doc"), ResourceControl.LoadResString("R57738", "AutoCAD"), _
                        ResourceControl.LoadResString("R57739", "Pro/Engineer"), ResourceControl.LoadResString("57740", "SolidWorks")}

    Public cstCaxDocType2() As String = {ResourceControl.LoadResString("R57737", "Not CAD Doc"), ResourceControl.LoadResString("R57738", "AutoCAD"), _
                      ResourceControl.LoadResString("R57739", "Pro/Engineer"), ResourceControl.LoadResString("R57740", "SolidWorks")}

    Public Const cstProFileTypeExts As String = ".prt|.asm|.drw|.frm|.lay|.sec|.dgm|.rep|.mrk|.igs|.des|.stl|.wrl|.set|.vda|.stp|.stl|.obj|.PRT|.ASM|.DRW|.FRM|.LAY|.SEC|.DGM|.REP|.MRK|.IGS|.DES|.STL|.WRL|.SET|.VDA|.STP|.STL|.OBJ"

    Public g_oDmsetting As New DmSetting
    Public Function SupportedCADsStr() As String
        Dim aCAD() As String
        Dim i As Integer
        Dim [cstr] As String

        SupportedCADsStr = ""
        [cstr] = CMControlPubFunc.SupportedCADs
        If [cstr] = "" Then Exit Function

        aCAD = [cstr].Split(Chr(44))
        [cstr] = ""
        ' For example, "1,3" builds "AutoCAD,SolidWorks,". A non-numeric or out-of-range entry
        ' throws.
        For i = 0 To UBound(aCAD)
            [cstr] = [cstr] & cstCaxDocType(CInt(aCAD(i))) & ","
        Next
        ' Removes the comma added after the last name.
        SupportedCADsStr = [cstr].Substring(0, [cstr].Length - 1)
    End Function


    Public Function CADEnabled(ByVal caxType As Integer) As Boolean
        ' Passes the type as text, the client's caxAvailable value and a comma separator to
        ' PubFunc.ItemExists.
        CADEnabled = PubFunc.ItemExists(CStr(caxType), g_newConnState.clientInfo.caxAvailable, ",")
    End Function
End Module
End Namespace
