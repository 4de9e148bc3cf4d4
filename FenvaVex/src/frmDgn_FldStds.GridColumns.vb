' Declares four private enumerations that name consecutive integer positions starting at 1, for
' use elsewhere in this partial dialog class.
Namespace FenvaVex
Partial Class frmDgn_FldStds
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Values run 1 to 5 without gaps, so position 0 has no name.
    ''' </summary>
    Private Enum gh_grdList
        eColListFld = 1
        eColEqual = 2
        eColThisRtfName = 3
        eColThisRtfid = 4
        eColLocked = 5
    End Enum


    ''' <summary>
    ''' Members cover 1 through 19 with no repeats, and StdMia = 19 is the highest.
    ''' </summary>
    Private Enum CESEnum_GrdDynamic
        StdName = 1
        StdTypeName = 2
        StdFilter = 3
        OpCond = 4
        StdId = 5
        StdType = 6
        DtName = 7
        StdFilterSpec = 8
        StdFilterListGrp = 9
        TreeSeparateFill = 10
        MultiSel = 11
        ListFill = 12
        OpCondSpec = 13
        DefaultListFill = 14
        FilterNoMatch = 15
        TreeRtnType = 16
        DistinctFromSelf = 17
        CheckDescendant = 18
        StdMia = 19
    End Enum

    Private Enum CESEnum_InfoCollection
        PartName = 1
        FldName = 2
        PartId = 3
        RtfId = 4
    End Enum

    ''' <summary>
    ''' PartId here is 5, while the enumeration above gives PartId the value 3.
    ''' </summary>
    Private Enum CESEnum_GrdAutoId
        TypeName = 1
        Content = 2
        BindRtfName = 3
        PartType = 4
        PartId = 5
        BindRtfId = 6
    End Enum


End Class
End Namespace
