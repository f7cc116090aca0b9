''' <summary>
''' Checks which sixteen characters Lines shows: a line that fits never moves, and a longer one
''' moves one place per scroll and starts again after its last character.
''' </summary>
Public Class LinesTests

    <Fact>
    Public Sub ShortLineShowsWholeAndStays()
        Dim line As New Lines With {.Line = "Sixteen chars ok"}
        line.Scroll()
        Assert.Equal("Sixteen chars ok", line.ScrollLine)
    End Sub

    <Fact>
    Public Sub LongLineMovesOneCharacterAScrollAndStartsAgainAfterItsEnd()
        Dim line As New Lines With {.Line = "0123456789ABCDEFGHIJ"}
        Assert.Equal("0123456789ABCDEF", line.ScrollLine)

        line.Scroll()
        Assert.Equal("123456789ABCDEFG", line.ScrollLine)

        ' Eighteen more scrolls bring the position to 19 of a 20-character line, so Mid starts at
        ' the last character and shows only J; the next scroll reaches 20 and wraps to 0.
        For i As Integer = 2 To 19
            line.Scroll()
        Next
        Assert.Equal("J", line.ScrollLine)
        line.Scroll()
        Assert.Equal("0123456789ABCDEF", line.ScrollLine)

        line.Scroll()
        line.Scroll()
        line.ResetScroll()
        Assert.Equal("0123456789ABCDEF", line.ScrollLine)
    End Sub
End Class
