' Keeps the uo_Data filter text box sized to its text and aligned accordingly, between a 100-pixel
' minimum and the room left in the grid toolbar. While the alignment is changed,
' m_bOnSetFilterTextAlign is raised, so other code can observe that state. dataGridHeader maps
' reserved system columns of a recordset to their 1-based positions. Its GetHiddenCols returns the
' list of columns the grid should hide, combining those reserved names with a caller-supplied list
' of extra names.
Imports System.Windows.Forms
Imports Ocx11
Imports ESCore3
Imports ESBd
Imports CLDBCommon
Imports ESBasic
Imports ESBasic.ObjectEx
Imports ESBasic.Logger
Imports ESBasic.Security
Imports ESBasic.ObjectEx.IdGenerator


Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

    ''' <summary>
    ''' The text is measured in the box's font. The box grows to the text width only when the text
    ''' is wider than 100 pixels, the dropdown button still ends inside tbGrd, and the text fits
    ''' between txtFilter's left edge and tbGrd's right edge after both button widths. For example,
    ''' left 300, right 600 and buttons of 20 leave 260, so text measuring 150 sets the width to
    ''' 150.
    ''' </summary>
    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        Dim g As Graphics = Me.CreateGraphics()
        Dim sizeText As SizeF = g.MeasureString(txtFilter.Text, txtFilter.Font)
        g.Dispose()
        If sizeText.Width > 100 And btnFilterDown.Bounds.Right <= tbGrd.Bounds.Right _
        And sizeText.Width < tbGrd.Bounds.Right - txtFilter.Bounds.Left - btnFilter.Width - btnFilterDown.Width Then
            txtFilter.Width = CInt(sizeText.Width)
            Me.Invalidate()
            ' The flag is True only for the duration of the alignment change. The change is
            ' skipped when the alignment already matches.
            If txtFilter.TextBoxTextAlign <> HorizontalAlignment.Right Then
                m_bOnSetFilterTextAlign = True
                txtFilter.TextBoxTextAlign = HorizontalAlignment.Right
                m_bOnSetFilterTextAlign = False
            End If
        Else
            If txtFilter.TextBoxTextAlign <> HorizontalAlignment.Left Then
                m_bOnSetFilterTextAlign = True
                txtFilter.TextBoxTextAlign = HorizontalAlignment.Left
                m_bOnSetFilterTextAlign = False
            End If
        End If
        ' Shrinks back to 100 once the text is narrower than that. Text exactly 100 wide neither
        ' grows nor shrinks the box.
        If sizeText.Width < 100 And txtFilter.Width > 100 Then
            txtFilter.Width = 100
        End If
    End Sub

    Private Enum CESEnum_DetailGridLockCacheOperation As Integer
        Clear = 0
        Update = 1
    End Enum

    Public Delegate Sub eventDoubleClickEventHandler(ByVal toType As String, ByVal objId As Integer, ByVal itemId As Integer)

End Class

''' <summary>
''' Each field holds the 1-based column position of one reserved system column. After Init, 0 means
''' that column was not found in the recordset.
''' </summary>
Public Structure dataGridHeader
    Public rcId As Integer
    Public lstFiller As Integer
    Public wiId As Integer
    Public lockState As Integer
    Public dlDate As Integer
    Public state1 As Integer
    Public canUpdate As Integer
    Public CanDelete As Integer
    Public canExport As Integer
    Public canPrint As Integer
    Public isFirst As Integer
    Public noticeState As Integer
    Public canLock As Integer
    Public canUnlock As Integer
    Public lockDeleteState As Integer
    Public Rn As Integer
    Public Cn As Integer
    Public canWatchWfProc As Integer
    Public canPrintDeal As Integer
    Public canPrintRead As Integer
    Public read As Integer
    Public tId As Integer
    Public canReturn As Integer
    Public saveRetData As Integer

    ''' <summary>
    ''' Zeroes all 24 positions, so a header reused for another recordset does not keep stale
    ''' columns. A field added to the structure needs a line here as well.
    ''' </summary>
    Friend Sub Init()
        Me.rcId = 0
        Me.lstFiller = 0
        Me.wiId = 0
        Me.lockState = 0
        Me.lockDeleteState = 0
        Me.dlDate = 0
        Me.state1 = 0
        Me.canUpdate = 0
        Me.CanDelete = 0
        Me.canExport = 0
        Me.canPrint = 0
        Me.isFirst = 0
        Me.noticeState = 0
        Me.canLock = 0
        Me.canUnlock = 0
        Me.Rn = 0
        Me.Cn = 0
        Me.canWatchWfProc = 0
        Me.canPrintDeal = 0
        Me.canPrintRead = 0
        Me.read = 0
        Me.tId = 0
        Me.canReturn = 0
        Me.saveRetData = 0
    End Sub

    ''' <summary>
    ''' Columns are numbered from 1 while fieldName is indexed from 0. Reserved names are always
    ''' hidden, and only with bHead is their position stored. For fields _rcId, Name, _wiId, rcId
    ''' becomes 1, wiId becomes 3, and positions 1 and 3 are appended to the comma-separated result.
    ''' A reserved column missing from rs leaves its field unchanged.
    ''' </summary>
    Friend Function GetHiddenCols(ByRef rs As IESRecordset, Optional ByVal hiddenCols As String = "", Optional ByVal bHead As Boolean = True) As String
        Dim i As Integer, fd As Integer, hd As Boolean
        fd = rs.fieldCount
        Dim s As String = ""
        For i = 1 To fd
            hd = False
            Select Case rs.fieldName(i - 1)
                Case "_rcId"
                    If bHead Then
                        Me.rcId = i
                    End If
                    hd = True
                Case "_lstFiller"
                    If bHead Then
                        Me.lstFiller = i
                    End If
                    hd = True
                Case "_wiId"
                    If bHead Then
                        Me.wiId = i
                    End If
                    hd = True
                Case "_lockState"
                    If bHead Then
                        Me.lockState = i
                    End If
                    hd = True
                Case "_dlDate"
                    If bHead Then
                        Me.dlDate = i
                    End If
                    hd = True
                Case "_state1"
                    If bHead Then
                        Me.state1 = i
                    End If
                    hd = True
                Case "_upd"
                    If bHead Then
                        Me.canUpdate = i
                    End If
                    hd = True
                Case "_del"
                    If bHead Then
                        Me.CanDelete = i
                    End If
                    hd = True
                Case "_exp"
                    If bHead Then
                        Me.canExport = i
                    End If
                    hd = True
                Case "_prt"
                    If bHead Then
                        Me.canPrint = i
                    End If
                    hd = True
                Case "_First"
                    If bHead Then
                        Me.isFirst = i
                    End If
                    hd = True
                Case "_noticeState"
                    If bHead Then
                        Me.noticeState = i
                    End If
                    hd = True
                Case "_lock"
                    If bHead Then
                        Me.canLock = i
                    End If
                    hd = True
                Case "_unlock"
                    If bHead Then
                        Me.canUnlock = i
                    End If
                    hd = True
                ' These names are hidden without storing a position.
                Case "_rowNum"
                    hd = True
                Case "_creDate"
                    hd = True
                Case "_comDate"
                    hd = True
                Case "_rn"
                    If bHead Then
                        Me.Rn = i
                    End If
                    hd = True
                Case "_cn"
                    If bHead Then
                        Me.Cn = i
                    End If
                    hd = True
                Case "_lockDeleteState"
                    If bHead Then
                        Me.lockDeleteState = i
                    End If
                    hd = True
                Case "_canWatchWfProc"
                    If bHead Then
                        Me.canWatchWfProc = i
                    End If
                    hd = True
                Case "_canWatchWfProc1"
                    hd = True
                Case "_dealPrt"
                    If bHead Then
                        Me.canPrintDeal = i
                    End If
                    hd = True
                Case "_readPrt"
                    If bHead Then
                        Me.canPrintRead = i
                    End If
                    hd = True
                Case "_read"
                    If bHead Then
                        Me.read = i
                    End If
                    hd = True

                Case "_tId"
                    If bHead Then
                        Me.tId = i
                    End If
                    hd = True
                Case "_canReturn"
                    If bHead Then
                        Me.canReturn = i
                    End If
                    hd = True
                Case "_saveRetData"
                    If bHead Then
                        Me.saveRetData = i
                    End If
                    hd = True
                ' These ordinary-looking names are hidden whatever hiddenCols contains.
                Case "FillDate"
                    hd = True
                Case "LstFillDate"
                    hd = True
                Case "PrintTime"
                    hd = True
                Case Else
                    ' Any other column is hidden only when named in hiddenCols. Wrapping both
                    ' sides in commas forces a whole-name match: ",Name,Age," contains ",Age," but
                    ' not ",Ag,". An empty hiddenCols matches nothing.
                    If InStr(1, "," & hiddenCols & ",", "," & rs.fieldName(i - 1) & ",") > 0 Then
                        hd = True
                    End If
            End Select
            If hd Then
                PubFunc.AppItemToList(CStr(i), s, ",", False)
            End If
        Next
        GetHiddenCols = s
    End Function

End Structure
End Namespace
