''' <summary>Small helpers the Excel side calls by name: dates as Excel keeps them, and keys sent to Excel.</summary>
Public Module modXlFunc
    ''' <summary>Whether v is a date, or text that reads as one (numbers are not).</summary>
    Public Function MyIsDate(ByVal v As Object) As Boolean
        If v Is Nothing OrElse IsDBNull(v) Then Return False
        If TypeOf v Is Date Then Return True
        If IsNumeric(v) Then Return False
        Return IsDate(v)
    End Function

    ''' <summary>
    ''' Excel's serial number of a date: days since 30 Dec 1899 plus the time as a fraction. Excel
    ''' counts a 29 Feb 1900 that never was, so dates before 1 Mar 1900 are one day lower.
    ''' </summary>
    Public Function F_DateToNum(ByVal v As Object) As Double
        Dim d As Date = CDate(v)
        Dim n As Double = (d - #12/30/1899#).TotalDays
        If d < #3/1/1900# Then n -= 1
        Return n
    End Function

    ''' <summary>Sends keys to the active window; an empty keys sends the key of type.</summary>
    Public Sub SafeSendkeys(ByVal type As Enum_SendKeysType, ByVal keys As String, ByVal wait As Boolean)
        If String.IsNullOrEmpty(keys) Then keys = IIf(type = Enum_SendKeysType.kEnter, "{ENTER}", "{ESC}").ToString
        Try
            If wait Then SendKeys.SendWait(keys) Else SendKeys.Send(keys)
        Catch ex As InvalidOperationException
            ' No window takes keys (no message loop); nothing is sent.
        End Try
    End Sub
End Module

''' <summary>Cell addresses apart.</summary>
Public Class XlFunc
    ''' <summary>
    ''' The bounds of an A1 address ("Sheet1!$B$2:$D$5" gives 2, 2, 5, 4 and "Sheet1"); a single
    ''' cell gives itself twice.
    ''' </summary>
    Public Shared Sub RngBound(ByVal address As String, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer, ByRef sheetName As String)
        Dim p As Integer = address.LastIndexOf("!"c)
        sheetName = If(p >= 0, address.Substring(0, p).Trim("'"c), "")
        Dim cells As String() = address.Substring(p + 1).Replace("$", "").Split(":"c)
        CellOf(cells(0), r1, c1)
        CellOf(cells(cells.Length - 1), r2, c2)
    End Sub

    Private Shared Sub CellOf(ByVal cell As String, ByRef r As Integer, ByRef c As Integer)
        Dim i As Integer = 0
        c = 0
        While i < cell.Length AndAlso Char.IsLetter(cell(i))
            c = c * 26 + (Asc(Char.ToUpper(cell(i))) - 64)
            i += 1
        End While
        r = CInt(cell.Substring(i))
    End Sub
End Class

''' <summary>Arrays with the lower bounds Excel's ranges use.</summary>
Public Class ArrayInstance
    ''' <summary>An Object(low1 To up1, low2 To up2), as a range's Value takes it.</summary>
    Public Shared Function ArrDeclareWithLow(ByVal low1 As Integer, ByVal up1 As Integer, ByVal low2 As Integer, ByVal up2 As Integer) As Object(,)
        Return CType(Array.CreateInstance(GetType(Object), New Integer() {up1 - low1 + 1, up2 - low2 + 1}, New Integer() {low1, low2}), Object(,))
    End Function
End Class

''' <summary>The clipboard's text; another program holding the clipboard is waited for a little.</summary>
Public Class CesClipBoard
    Public Shared Function GetText() As String
        Return Retry(Function() Clipboard.GetText())
    End Function

    Public Shared Sub SetText(ByVal text As String)
        If String.IsNullOrEmpty(text) Then Clear() Else Retry(Function() As String
                                                                  Clipboard.SetText(text)
                                                                  Return ""
                                                              End Function)
    End Sub

    Public Shared Sub Clear()
        Retry(Function() As String
                  Clipboard.Clear()
                  Return ""
              End Function)
    End Sub

    Private Shared Function Retry(ByVal f As Func(Of String)) As String
        For i As Integer = 1 To 5
            Try
                Return f()
            Catch ex As Runtime.InteropServices.ExternalException
                Threading.Thread.Sleep(50)
            End Try
        Next
        Return ""
    End Function
End Class

''' <summary>The add-in's message boxes.</summary>
Public Class MyMessageBox
    Public Shared Sub EchoMsg(ByVal msg As String, ByVal icon As MessageBoxIcon)
        MessageBox.Show(msg, "ESClient10", MessageBoxButtons.OK, icon)
    End Sub

    Public Shared Function EchoMsg(ByVal msg As String, ByVal buttons As MessageBoxButtons, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Return MessageBox.Show(msg, "ESClient10", buttons, MessageBoxIcon.Question, defaultButton)
    End Function
End Class

''' <summary>Delegates the add-in runs on Excel's thread.</summary>
Public Module PubDelegate
    Public Delegate Sub dl_0()
    Public Delegate Sub dl_1(Of T)(ByVal arg As T)
    Public Delegate Sub dl_2(Of T1, T2)(ByVal arg1 As T1, ByVal arg2 As T2)
    Public Delegate Sub dl_3(Of T1, T2, T3)(ByVal arg1 As T1, ByVal arg2 As T2, ByVal arg3 As T3)
End Module
