Imports lbBasicFunctions_V1.lbnFuncs

Public Class LbBasicFunctionsTests
    <Fact>
    Public Sub LeftAndRightStringSplitAtTheSeparator()
        Assert.Equal("abc", lbcString.LeftString("abc:def", ":"))
        Assert.Equal("def", lbcString.RightString("abc:def", ":"))
    End Sub

    ''' <summary>Letters on both sides of a one-character separator do not make up a word separator.</summary>
    <Fact>
    Public Sub MultiParseStartsAWordAfreshAfterAOneCharacterSeparator()
        Assert.Equal({"a", "b c"}, lbcString.MultiParse("a,b c", {",", "ab"}))
    End Sub
End Class
