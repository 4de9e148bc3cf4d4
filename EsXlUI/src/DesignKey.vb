Public Class DesignKey
    ''' <summary>
    ''' type별 파일명 prefix
    ''' 최종 실제 파일명.파일prefix.확장자
    ''' sample.nav.aimrs
    ''' 1=tmp
    ''' 14=db
    ''' 15=profile
    ''' 16=Table
    ''' 17=TreeNode
    ''' 18=ListView
    ''' 19=view
    ''' 20=ds
    ''' 21=Dataset
    ''' 22=PNIFO
    ''' 23=banner
    ''' 24=cax
    ''' 3=standard
    ''' 31=api
    ''' </summary>
    Friend Shared Function FilePrefix(objType As Integer) As String
        Select Case objType
            Case 1
                Return "tmp"
            Case 14
                Return "db"
            ' Types 15 to 18 share one prefix, so their file names don't show which type they
            ' hold.
            Case 15, 16, 17, 18
                Return "table" 'profile, table.treenode.listview
            Case 19
                Return "view"
            ' Both dataset types share the ds prefix.
            Case 20, 21
                Return "ds"
            Case 22
                Return "nav"
            Case 24
                Return "caxwriter"
            Case 23
                Return "banner"
            Case 3
                Return "std"
            Case 31
                Return "api"
            ' Unlisted values, including zero or negatives, get the generic folder prefix instead
            ' of failing.
            Case Else
                Return "folder"


        End Select
    End Function

End Class
