' Runs a modal picker that returns a comma-separated list of report names. The category tree is
' filled on load, each tree selection loads that category's reports into the grid, and ticking
' grid rows updates the list shown in the text box. Callers use ShowAndReturn, which seeds the
' list from the passed string and writes the result back only when the dialog ends with OK. All
' list handling goes through the m_sTmpRtNms field, which RemoveGridNames rebuilds before each
' tick update.
Imports Ocx11
Imports MetroFramework
Namespace FenvaVex
Public Class FrmPub_SelectRts
    ''' <summary>
    ''' Comma-separated selected report names, seeded by ShowAndReturn, rebuilt by grid clicks and
    ''' replaced by the text box contents on OK.
    ''' </summary>
    Private m_sTmpRtNms As String
#Region " 菜单事件控制 "
    
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The text box, not the field, is taken as the result, so names typed by hand into it are
        ' returned too.
        m_sTmpRtNms = txtSeledRt.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    
    Private Sub FrmPub_SelectRts_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
         On Error GoTo ErrHandle
         With grdRt
             .ClearCols()
             ' The id column has width 0, so it stays hidden while SetRow still stores each
             ' report's id in it.
             .AddCol("id", 0)
             .AddCol(ResourceControl.LoadResString(32207), 200)
         End With
      
         ' Shows the incoming names before any category is selected.
         txtSeledRt.Text = m_sTmpRtNms
         Call GetTmpClass()
ExitProc:
         Exit Sub
ErrHandle:
         ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
         Resume ExitProc
    End Sub

    
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel leaves the caller's string unchanged because ShowAndReturn copies back only on
        ' OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GetTmpClass()
         On Error GoTo ErrHandle
         Dim i As Integer, lCount As Integer
         Dim oTmpClass As New ESTmpClasss
         '获取所有报表分类
         oTmpClass = SimpleQry.GetTmpClasses()

         lCount = oTmpClass.Count
         ' The "All" root gets the key "NAll" and is added first, so categories whose SuperId is 0
         ' can hang under it.
         Class_AddToTree("All", ResourceControl.LoadResString(4), "")

         If lCount = 0 Then Exit Sub
         Dim oTmpCls As ESTmpClass

         For i = 0 To lCount - 1
             oTmpCls = oTmpClass.Item(i)
             ' For example, ClassId 5 with SuperId 0 becomes node "N5" under "NAll", and ClassId 7
             ' with SuperId 5 becomes "N7" under "N5".
             Class_AddToTree(IIf(oTmpCls.ClassId = 0, "", oTmpCls.ClassId), oTmpCls.ClassName, IIf(oTmpCls.SuperId = 0, "All", oTmpCls.SuperId))
             oTmpCls = Nothing
         Next
ExitProc:
         oTmpClass = Nothing
         Exit Sub


ErrHandle:
         ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
         Resume ExitProc

    End Sub

    ''' <summary>
    ''' Node keys are "N" plus the id, and a key already in the tree is skipped. An empty superId
    ''' makes a root node.
    ''' </summary>
    Private Sub Class_AddToTree(ByVal id As String, ByVal name_Renamed As String, ByVal superId As String)
         Dim oColor As System.Drawing.Color
         If superId = "" Then
             If tvRtClass.Nodes.Item("N" & id) Is Nothing Then
                 tvRtClass.AddNode("N" & id, name_Renamed, "", "", "", False, False, False, oColor)
             End If
          
         Else
             If tvRtClass.Nodes.Item("N" & id) Is Nothing Then
                 tvRtClass.AddNode("N" & id, name_Renamed, "N" & superId, "", "", False, False, False, oColor)
             End If
         End If
    End Sub

    Private Sub GetTmpRts(ByVal sTmpClassNm As String)
         On Error GoTo ErrHandle
         Dim i As Integer, lCount As Integer
         Dim otmps As New cTmps

         Dim atp As cTmp
         ' CInt turns the node id text into a number, and a conversion error goes to the handler
         ' below.
         otmps = SimpleQry.GetTmps(False, CInt(sTmpClassNm))
          
         lCount = otmps.Count

         ' Clearing the grid here keeps the previous category's rows from remaining after an empty
         ' category is selected.
         If lCount = 0 Then
             grdRt.RowCount = 0
             Exit Sub
         End If
         grdRt.RowCount = lCount

         For i = 0 To lCount - 1
             atp = otmps.Item(i)
             ' A DBNull name is stored as "", so later name comparisons always get a string.
             grdRt.SetRow(i, atp.RtId, IIf(IsDBNull(atp.RtName) = True, "", atp.RtName))
             atp = Nothing
         Next
ExitProc:
         otmps = Nothing
         Exit Sub
ErrHandle:
         ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
         Resume ExitProc
    End Sub

    Private Sub grdRt_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRt.CellContentClick
         Dim i As Integer
         On Error Resume Next
         ' Names of rows in the current grid are replaced by its ticked rows; names ticked under
         ' another category are kept.
         Call RemoveGridNames()
         ' Appends each ticked row's name that the list does not already hold.
         For i = 0 To grdRt.RowCount - 1
             If grdRt.Checked(i) Then
                 If InStr(m_sTmpRtNms, "," & grdRt.Text(i, 2) & ",") = 0 Then
                     Call PubFunc.AppItemToList(grdRt.Text(i, 2), m_sTmpRtNms, ",", False)
                 End If
             End If
         Next
         txtSeledRt.Text = m_sTmpRtNms

    End Sub

    Private Sub tvRtClass_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRtClass.AfterSelect
         Dim i As Integer
         Dim sNdKey As String
         sNdKey = tvRtClass.CurrentNode.Name
         
         If sNdKey = "NAll" Then
             sNdKey = 0
         Else
             ' Substring(Length - (Len - 1)) is Substring(1), so "N12" becomes "12". "NAll"
             ' becomes 0 and is passed on unchanged.
             sNdKey = sNdKey.Substring(sNdKey.Length - (Len(sNdKey) - 1))
         End If
         Call GetTmpRts(sNdKey)
         For i = 0 To grdRt.RowCount - 1
             ' Wrapping both strings in commas matches whole names only, so a list holding "AB"
             ' does not tick a row named "A".
             If InStr("," & m_sTmpRtNms & ",", "," & grdRt.Text(i, 2) & ",") > 0 Then
                 grdRt.Checked(i) = True
             Else
                 grdRt.Checked(i) = False
             End If
         Next
    End Sub
    ''' <summary>
    ''' The caller's names string is both the input and, on OK, the output.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef names As String) As System.Windows.Forms.DialogResult
        m_sTmpRtNms = names
        Me.ShowDialog()
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            names = m_sTmpRtNms
        End If
        Return Me.DialogResult
    End Function


    Private Sub grdRt_CheckBoxHeaderClicked(ByVal sender As Object, ByVal e As Ocx11.DataGridViewCheckBoxHeaderEventArgs) Handles grdRt.CheckBoxHeaderClicked
         Dim i As Integer
         On Error Resume Next
         ' A header click ticks or unticks rows in bulk, then rebuilds the list the same way a
         ' cell click does.
         Call RemoveGridNames()
         For i = 0 To grdRt.RowCount - 1
             If grdRt.Checked(i) Then
                 If InStr(m_sTmpRtNms, "," & grdRt.Text(i, 2) & ",") = 0 Then
                     Call PubFunc.AppItemToList(grdRt.Text(i, 2), m_sTmpRtNms, ",", False)
                 End If
             End If
         Next
         txtSeledRt.Text = m_sTmpRtNms
    End Sub

    Private Sub RemoveGridNames()
         Dim i As Integer
         Dim sItem As String
         Dim sKept As String = ""
         For Each sItem In Split(m_sTmpRtNms, ",")
             If sItem <> "" Then
                 For i = 0 To grdRt.RowCount - 1
                     If grdRt.Text(i, 2) = sItem Then Exit For
                 Next
                 ' When the scan finishes without Exit For, i equals RowCount, which means the
                 ' name is not in the current grid and is kept. For example, with the list "A,B,C"
                 ' and a grid holding only B, A and C are kept.
                 If i = grdRt.RowCount Then Call PubFunc.AppItemToList(sItem, sKept, ",", False)
             End If
         Next
         m_sTmpRtNms = sKept
    End Sub

#End Region

End Class
End Namespace
