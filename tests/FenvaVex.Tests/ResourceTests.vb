' Checks ResourceControl: LoadResString returns the given default or else the key itself, and
' GetErrMsg fills each @ in turn with its value in brackets, leaving a surplus @ and any @ inside
' a value untouched.
Imports FenvaVex

Public Class ResourceTests
    <Fact>
    Public Sub MessageTakesDefaultTextAndFillsPlaceholdersInOrder()
        Dim msg As String = ResourceControl.GetErrMsg(ResourceControl.LoadResString("85626", "名称 @ 的长度不能大于 @"), "A", 200)
        Assert.Equal("名称 [A] 的长度不能大于 [200]", msg)
    End Sub

    <Fact>
    Public Sub KeyWithoutDefaultGivesKeyAndSurplusPlaceholderStays()
        Assert.Equal("R99999", ResourceControl.LoadResString("R99999"))
        Assert.Equal("14", ResourceControl.LoadResString(14))
        Assert.Equal("[a] @", ResourceControl.GetErrMsg("@ @", "a"))
    End Sub

    <Fact>
    Public Sub AtSignInAValueStaysAndTheNextValueFillsTheNextPlaceholder()
        Assert.Equal("用户 [a@b.c] 的手机 [139]", ResourceControl.GetErrMsg("用户 @ 的手机 @", "a@b.c", "139"))
    End Sub
End Class
