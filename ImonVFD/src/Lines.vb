''' <summary>
''' One line of the 16x2 display: the whole text, and the 16 characters shown of it while it scrolls.
''' </summary>
Public Class Lines
    ' Characters in one line of the display.
    Private Const Width As Integer = 16

    Private position As Integer = 0

    '
    ' Property Name.........: Line
    '
    ' Description...........: The whole text of the line.
    '
    Public Property Line As String = ""

    '
    ' Property Name.........: ScrollLine
    '
    ' Description...........: The part of the line the display shows: a line of Width characters or
    '                         fewer whole, a longer one from the current scroll position on.
    '
    Public ReadOnly Property ScrollLine As String
        Get
            If Line.Length <= Width Then Return Line
            Return Mid(Line, position + 1, Width)
        End Get
    End Property

    '
    ' Method Name...........: Scroll
    '
    ' Description...........: Moves a long line one character further; once its end has passed, it
    '                         starts again from the beginning.
    '
    Public Sub Scroll()
        If Line.Length <= Width Then Exit Sub
        position += 1
        If position >= Line.Length Then position = 0
    End Sub

    '
    ' Method Name...........: ResetScroll
    '
    ' Description...........: Back to the start of the line.
    '
    Public Sub ResetScroll()
        position = 0
    End Sub
End Class
