' Creates Object arrays whose lower bounds the caller chooses, so callers can index from 1 instead
' of 0. The one- and two-dimensional overloads pack their bounds and lengths into parallel Integer
' arrays. They then hand those arrays to the private overload, which creates the array with
' Array.CreateInstance.
Namespace FenvaVex
Public Class ArrayInstance

    '声明数组，只有一维，下标从1开始， ESB语法为
    'Array = [4 DUP 1]， 注意，纯SERIAL、SERIAL_MEMBER排序方法用的是这种格式
    'VB语法： Array = ArrDeclareWithLow(1, 4)
    Friend Shared Function ArrDeclareWithLow(ByVal low As Integer, ByVal length As Integer) As Array
        Dim arrLow As Integer() = New Integer() {low}
        Dim arrLength As Integer() = New Integer() {length}
        Return ArrDeclareWithLow(arrLow, arrLength)
    End Function

    '声明数组，只有两维，下标从1开始， ESB语法为
    'Array = [4, 5 DUP 1]， 注意，纯SERIAL中二维情况用的是这种格式
    'VB语法： Array = ArrDeclareWithLow(1, 4, 1, 8)
    Friend Shared Function ArrDeclareWithLow(ByVal low As Integer, ByVal length As Integer, _
                                              ByVal low1 As Integer, ByVal length1 As Integer) As Array
        Dim arrLow As Integer() = New Integer() {low, low1}
        Dim arrLength As Integer() = New Integer() {length, length1}
        Return ArrDeclareWithLow(arrLow, arrLength)
    End Function

    '最初是定义成这样的
    Private Shared Function ArrDeclareWithLow(ByVal arrLow As Array, ByVal arrLength As Array) As Array
        ' Lengths and lower bounds pair up by position. For example, low 2 with length 3 gives
        ' indices 2 to 4.
        Return Array.CreateInstance(GetType(System.Object), DirectCast(arrLength, Integer()), DirectCast(arrLow, Integer()))
    End Function
End Class
End Namespace
