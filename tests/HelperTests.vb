''' <summary>
''' Pins down how the helpers behave: InList splits on each given separator character (comma by
''' default) and compares the pieces exactly, Remove counts positions from one, CharToByte.a turns
''' each character into one byte, and the start-up exceptions carry fixed messages.
''' </summary>
Public Class HelperTests
    <Fact>
    Public Sub InList_MatchesWholePiecesOnly()
        Dim s As New Strings
        Assert.True(s.InList("a,b,c", "b"))
        Assert.False(s.InList("a, b", "b"))
        Assert.False(s.InList("a,b", "B"))
        Assert.True(s.InList("a;b|c", "c", ";|"))
        Assert.False(s.InList("a;b|c", "b|c", ";|"))
    End Sub

    <Fact>
    Public Sub Remove_CountsFromOne_AndThrowsPastTheEnd()
        Dim s As New Strings
        ' Start 2 is the b of abcdef, so removing 3 characters drops bcd and leaves aef; start 2
        ' in abc would need positions 2 to 4 and throws.
        Assert.Equal("aef", s.Remove("abcdef", 2, 3))
        Assert.Equal("", s.Remove("abc", 1, 3))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() s.Remove("abc", 2, 3))
    End Sub

    <Fact>
    Public Sub CharToByte_GivesOneBytePerCharacter_AndOverflowsAbove255()
        Dim c As New CharToByte
        Assert.Equal(New Byte() {97, 0, 255}, c.a("a" & ChrW(0) & ChrW(255)))
        Assert.Empty(c.a(""))
        Assert.Throws(Of OverflowException)(Function() c.a(ChrW(256)))
    End Sub

    <Fact>
    Public Sub StartUpExceptions_HaveTheirFixedMessages()
        Assert.Equal("Can't initialize application.", New TAGApplicationInitializationException("x").Message)
        Assert.Equal("Can't create new DCL", New TAGNewDCLException("x").Message)
        Assert.Equal("Can't check if OK to run - stage 7", New TAGOKToRunException("x", 7).Message)
    End Sub
End Class
