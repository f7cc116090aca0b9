''' <summary>
''' Drives the MainInterface control through Host: each test builds a playlist, chooses fields in
''' the two line lists, fires player notifications and compares the display writes and preview
''' labels with what is expected. Host.Shown returns only the lines written since its last call, so
''' tests call it once to discard what init wrote before the step under test. The settings test
''' changes stored settings and restores them in Finally. The error test sets IMON_VFD so that the
''' wrapper's Initialize reports DisplayNotFound.
''' </summary>
Public Class MainInterfaceTests
    Private Const StateChange As String = "MCC: NOTIFY_PLAYER_STATE_CHANGE"
    Private Const TrackChange As String = "MCC: NOTIFY_TRACK_CHANGE"
    Private Const Welcome As String = "VFD: [   Welcome to] [IMON VFD Plugin]"

    <Fact>
    Public Sub InitShowsTheWelcomeTextThenThePlayersState()
        Using host As New Host(Host.Track("Ann", "Song"))
            ' With nothing played yet, init's second write is the stopped text with an empty
            ' second line.
            Assert.Equal({Welcome, "VFD: [- STOPPED - ] []"}, host.Shown())
        End Using
    End Sub

    <Fact>
    Public Sub StateChangesShowTheFieldsPausedOrStopped()
        Using host As New Host(Host.Track("Ann", "Song"))
            host.Choose("lstLine1", "Artist")
            host.Choose("lstLine2", "Title")
            ' Discards the welcome and stopped lines from init, so the later Shown call holds only
            ' the three writes below.
            host.Shown()
            Dim playback As IMJPlaybackAutomation = host.Automation.GetPlayback()

            playback.Play()
            host.Fire(StateChange)
            Assert.Equal("Ann", host.Text("lblLine1"))
            playback.Pause()
            host.Fire(StateChange)
            playback.Stop()
            ' A volume notification also redraws, and after Stop it gives the third, stopped line.
            host.Fire("MCC: NOTIFY_VOLUME_CHANGED")

            Assert.Equal({"VFD: [Ann] [Song]", "VFD: [Player is] [paused]", "VFD: [- STOPPED - ] []"}, host.Shown())
            Assert.Equal("- STOPPED - ", host.Text("lblLine1"))
        End Using
    End Sub

    <Fact>
    Public Sub TrackChangeRedrawsTheFieldsEvenWhenPaused()
        Using host As New Host(Host.Track("Ann", "Song"), Host.Track("Bob", "Tune"))
            host.Choose("lstLine1", "Artist")
            host.Choose("lstLine2", "Title")
            ' Pausing before Next shows that a track change writes the new current track's fields
            ' even though the player is paused.
            host.Automation.GetPlayback().Pause()
            host.Automation.GetPlayback().Next()
            host.Shown()

            host.Fire(TrackChange)

            Assert.Equal({"VFD: [Bob] [Tune]"}, host.Shown())
        End Using
    End Sub

    <Fact>
    Public Sub OtherEventTypesAndNoCurrentTrackSendNothing()
        Using host As New Host(Host.Track("Ann", "Song"))
            host.Shown()
            host.Automation.GetPlayback().Play()
            ' The same notification under another event type writes nothing.
            host.Fire(StateChange, "MJEvent type: MCPlayback")
            Assert.Empty(host.Shown())
        End Using
        ' With an empty playlist, init writes the welcome but no state line, and neither
        ' notification writes anything without a current track.
        Using host As New Host()
            Assert.Equal({Welcome}, host.Shown())
            host.Fire(StateChange)
            host.Fire(TrackChange)
            Assert.Empty(host.Shown())
        End Using
    End Sub

    <Fact>
    Public Sub LinesJoinTheChosenFieldsInListOrderWithTheirPrefixes()
        Using host As New Host(Host.Track("Ann", "Song"))
            host.Automation.GetPlayback().Play()
            host.Shown()

            ' Artist comes first in the expected line although it is chosen second, so fields
            ' follow the list's own order, joined by " - ".
            host.Choose("lstLine1", "Title", "Artist")
            host.Choose("lstLine2", "Album")
            host.Fire(StateChange)
            host.Choose("lstLine1", "Year")
            host.Choose("lstLine2", "Bitrate")
            host.Fire(StateChange)
            host.Choose("lstLine1", "Duration")
            host.Choose("lstLine2", "File type")
            host.Fire(StateChange)
            host.Choose("lstLine1", "Last played")
            host.Choose("lstLine2")
            host.Fire(StateChange)

            ' Each field carries its own prefix; the duration field 245 appears as 4:05, that is 4
            ' minutes and 5 seconds, and an empty second list gives an empty second line.
            Assert.Equal({"VFD: [Ann - Song] [Hits]", "VFD: [Recorded 2019] [Bitrate: 320]",
                          "VFD: [Duration: 4:05] [Filetype: mp3]", "VFD: [last 11/30/2026 ] []"}, host.Shown())
            Assert.Equal("last 11/30/2026 ", host.Text("lblLine1"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateSavesTheSettingsThatANewControlLoads()
        ' The stored values are read first from a fresh control so that Finally can put them back,
        ' since Update stores settings that a later control loads.
        Dim line1, line2 As String()
        Dim speed As Decimal
        Dim scrolling As Boolean
        Using host As New Host()
            line1 = Selected(host, "lstLine1")
            line2 = Selected(host, "lstLine2")
            speed = host.Find(Of NumericUpDown)("nudScrollSpeed").Value
            scrolling = host.Find(Of CheckBox)("chkScrolling").Checked
        End Using
        Try
            Using host As New Host()
                Save(host, {"Album", "Year"}, {"Duration"}, 700, True)
            End Using
            ' As at a restart, the settings are read again from where Update saved them.
            Dim settings As Object = GetType(MainInterface).Assembly.GetType("ImonVFD.My.MySettings").GetProperty("Default").GetValue(Nothing)
            ' Reload is late-bound through Object, because the settings type is reached only by
            ' reflection.
            settings.Reload()
            Using host As New Host()
                Assert.Equal({"Album", "Year"}, Selected(host, "lstLine1"))
                Assert.Equal({"Duration"}, Selected(host, "lstLine2"))
                Assert.Equal(700D, host.Find(Of NumericUpDown)("nudScrollSpeed").Value)
                Assert.True(host.Find(Of CheckBox)("chkScrolling").Checked)
            End Using
        Finally
            Using host As New Host()
                ' Saving the values read at the start undoes the test's change to the stored
                ' settings, even when an assertion above failed.
                Save(host, line1, line2, speed, scrolling)
            End Using
        End Try
    End Sub

    Private Shared Function Selected(ByVal host As Host, ByVal list As String) As String()
        ' Returns the selected items in the list's order, which is the order the assertions
        ' compare.
        Return host.Find(Of ListBox)(list).SelectedItems.Cast(Of String)().ToArray()
    End Function

    Private Shared Sub Save(ByVal host As Host, ByVal line1() As String, ByVal line2() As String, ByVal speed As Decimal, ByVal scrolling As Boolean)
        host.Choose("lstLine1", line1)
        host.Choose("lstLine2", line2)
        host.Find(Of NumericUpDown)("nudScrollSpeed").Value = speed
        host.Find(Of CheckBox)("chkScrolling").Checked = scrolling
        ' Clicking Update stores the chosen fields, speed and scrolling flag.
        host.Find(Of Button)("btnUpdate").PerformClick()
    End Sub

    <Fact>
    Public Sub ScrollingMovesBothLinesAtTheChosenSpeedUntilUnchecked()
        Using host As New Host(Host.Track("ABCDEFGHIJKLMNOPQRST", "abcdefghijklmnopqrst"))
            host.Choose("lstLine1", "Artist")
            host.Choose("lstLine2", "Title")
            host.Automation.GetPlayback().Play()
            host.Fire(StateChange)
            host.Shown()
            Dim speed As NumericUpDown = host.Find(Of NumericUpDown)("nudScrollSpeed")
            Dim scrolling As CheckBox = host.Find(Of CheckBox)("chkScrolling")
            ' The scrolling timer is a non-public property, so reflection reads it in order to
            ' check its interval and enabled state.
            Dim timer As Timer = GetType(MainInterface).GetProperty("timScrolling", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(host.Plugin)

            speed.Value = 100
            scrolling.Checked = True
            Assert.True(host.WaitFor(Function() host.Text("lblLine1") <> "ABCDEFGHIJKLMNOP"))
            Assert.Equal({"VFD: [BCDEFGHIJKLMNOPQ] [bcdefghijklmnopq]"}, host.Shown())
            Assert.Equal("bcdefghijklmnopq", host.Text("lblLine2"))

            speed.Value = 300
            ' The spin box value becomes the timer interval unchanged, in milliseconds.
            Assert.Equal(300, timer.Interval)

            ' Unchecking stops the timer and redraws both lines from their starts.
            scrolling.Checked = False
            Assert.False(timer.Enabled)
            Assert.Equal({"VFD: [ABCDEFGHIJKLMNOP] [abcdefghijklmnop]"}, host.Shown())
            Assert.Equal("ABCDEFGHIJKLMNOP", host.Text("lblLine1"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutADisplayTheErrorLabelsSaySo()
        ' Finally clears the variable so that later tests find the display attached.
        Environment.SetEnvironmentVariable("IMON_VFD", "absent")
        Try
            Using host As New Host()
                Assert.Equal("wrapperAPI_Eror", host.Text("lblErrtitle"))
                Assert.Equal("DisplayNotFound", host.Text("lblErrText"))

                ' Adding a track after init gives the player a current track for the state change
                ' below.
                host.Files.Add(New PlaylistFile(Host.Track("Ann", "Song")))
                host.Fire(StateChange)
                ' Without the display, a state change reports through the error label but still
                ' fills the preview labels.
                Assert.Equal("IMON is not initialized", host.Text("lblErrText"))
                Assert.Equal("- STOPPED - ", host.Text("lblLine1"))

                host.Find(Of NumericUpDown)("nudScrollSpeed").Value = 100
                host.Find(Of CheckBox)("chkScrolling").Checked = True
                ' Each scroll tick also finds the display missing and reports it with its own
                ' prefix, and nothing reaches standard output.
                Assert.True(host.WaitFor(Function() host.Text("lblErrText") = "TicK: IMON is not initialized"))
                Assert.Empty(host.Shown())
            End Using
        Finally
            Environment.SetEnvironmentVariable("IMON_VFD", Nothing)
        End Try
    End Sub
End Class
