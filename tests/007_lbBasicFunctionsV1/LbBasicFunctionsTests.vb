Imports lbBasicFunctions_V1.lbnFuncs

Public Class LbBasicFunctionsTests
    <Fact>
    Public Sub LeftAndRightStringSplitAtTheSeparator()
        Assert.Equal("abc", lbcString.LeftString("abc:def", ":"))
        Assert.Equal("def", lbcString.RightString("abc:def", ":"))
    End Sub
End Class
