' Hosts an iMon VFD display inside a Media Center plug-in form: Media Center events reach the
' form, the current track is read, two text lines are built and sent to the device and mirrored on
' two labels. Events from the automation object are posted onto the form's thread, then dispatched
' by MyRelayEvent to UpdateOnPlayerStateChange or Display. Display builds each line through
' SetLine from the fields selected in lstLine1 and lstLine2, and stores the lines in vfd, which
' the scrolling timer then advances. The list selections, scroll speed and scrolling flag are kept
' in My.Settings as two bit masks, a number and a flag. init must run first, because CurrentTrack
' reads mediaCenterRef.
Imports iMon.DisplayApi
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' The ProgId attribute gives COM the name by which the host can create this class.
''' </summary>
<ProgId("MCPlugin.ImonVFD")> _
Public Class MainInterface
    '
    ' Method Name...........: MainInterface (Constructor)
    '
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    '
    ' Property Name.........: mediaCenterRef
    '
    ' Description...........: Internal reference to the Media Center Automation object.
    '
    Private WithEvents mediaCenterRef As mediacenter.MCAutomation
    '
    ' Property Name.........: RelayEvent
    '
    ' Description...........: Delegate for Event Listener. Handle all events from 
    '                         Media Center -- not just mjEvent's like other plug-ins.

    Public Delegate Sub RelayEvent(ByVal EventData1 As String, ByVal EventData2 As String, ByVal EventData3 As String)

    ''' <summary>
    ''' Declared WithEvents so the StateChanged and Error handlers below attach to this instance.
    ''' </summary>
    Private WithEvents imon As New iMonWrapperApi


    ''' <summary>
    ''' Stores the reference before the first update, because UpdateOnPlayerStateChange reaches
    ''' mediaCenterRef through CurrentTrack. Any failure, including device initialization, is shown
    ''' in a message box and not rethrown.
    ''' </summary>
    Public Sub init(ByVal mediaCenterRef As mediacenter.MCAutomation)
        Try
            ' Save the reference
            Me.mediaCenterRef = mediaCenterRef

            'initialize the LED display
            imon.Initialize()

            ' trigger events when media center has already been initialized
            UpdateOnPlayerStateChange()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the form's thread. A track change redraws only when a current track exists. Every
    ''' other MCCommand goes through the player-state update, and events of any other type are
    ''' ignored.
    ''' </summary>
    Private Sub MyRelayEvent(ByVal EventData1 As String, ByVal EventData2 As String, ByVal EventData3 As String)
        Select Case EventData1
            Case "MJEvent type: MCCommand"
                Select Case EventData2
                    Case "MCC: NOTIFY_TRACK_CHANGE"
                        If CurrentTrack IsNot Nothing Then
                            Display()
                        End If
                    Case "MCC: NOTIFY_PLAYER_STATE_CHANGE"
                        UpdateOnPlayerStateChange()
                    Case Else
                        UpdateOnPlayerStateChange()
                End Select
            Case Else
        End Select
        ' Processes pending window messages so the label refreshes and device updates are not held
        ' back behind queued events.
        Application.DoEvents()
    End Sub

    Public Sub MC_FireMJEvent(ByVal EventData1 As String, ByVal EventData2 As String, ByVal EventData3 As String) Handles mediaCenterRef.FireMJEvent
        ' Posts the event to the form's thread, where the controls live, and returns without
        ' waiting for the redraw. This needs the form's window handle to exist.
        Me.BeginInvoke(New RelayEvent(AddressOf MyRelayEvent), New Object() {EventData1, EventData2, EventData3})
    End Sub

    '
    ' Method Name...........: UpdateOnPlayerStateChange
    '
    ' Description...........: Called when the player state changes.
    '
    Private Sub UpdateOnPlayerStateChange()
        ' With no current track nothing is redrawn, so the device keeps its last text.
        Dim track As mediacenter.IMJFileAutomation = CurrentTrack
        If track IsNot Nothing Then

            Select Case mediaCenterRef.GetPlayback.State
                Case mediacenter.MJPlaybackStates.PLAYSTATE_STOPPED
                    Display("- STOPPED - ", "")
                Case mediacenter.MJPlaybackStates.PLAYSTATE_PLAYING
                    Display()
                Case mediacenter.MJPlaybackStates.PLAYSTATE_PAUSED
                    Display("Player is", "paused")
                ' Unknown states are shown as stopped. The non-empty first line makes Display use
                ' the literal text instead of the list selections.
                Case Else
                    Display("- STOPPED - ", "")
            End Select
        End If

    End Sub
    '
    ' Property Name.........: CurrentTrack
    '
    ' Description...........: Return information about the track that is currently playing
    '                         or is paused.
    '
    Public ReadOnly Property CurrentTrack() As mediacenter.IMJFileAutomation
        Get
            ' Takes the file at the playlist's current position, so a paused track is returned as
            ' well as a playing one.
            Dim playlist As mediacenter.IMJCurPlaylistAutomation = mediaCenterRef.GetCurPlaylist
            If playlist IsNot Nothing Then
                Return playlist.GetFile(playlist.Position)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Upper bound 1 gives two slots: index 0 for the top line and 1 for the bottom. Both stay
    ''' Nothing until the first Display.
    ''' </summary>
    Private vfd() As Lines = New Lines(1) {}


    Private Sub wrapperApi_StateChanged(ByVal sender As Object, ByVal e As iMonStateChangedEventArgs) Handles imon.StateChanged

        Try
            If e.IsInitialized Then
                ' Written straight to the device, bypassing vfd, so the next Display or timer tick
                ' replaces it.
                imon.VFD.SetText("   Welcome to", "IMON VFD Plugin")
            Else
                'do nothing here
            End If
        Catch ex As Exception
            ' Errors here go to the status labels and are not shown in a message box.
            lblErrtitle.Text = "wrapperAPI_StateChanged"
            lblErrText.Text = ex.Message

        End Try

    End Sub

    Private Sub wrapperApi_Error(ByVal sender As Object, ByVal e As iMonErrorEventArgs) Handles imon.Error
        Try

            lblErrtitle.Text = "wrapperAPI_Eror"
            ' Shows the error kind reported by the wrapper. The wrapper's own message is not used.
            lblErrText.Text = e.Type.ToString

        Catch ex As Exception
            lblErrtitle.Text = "wrapperAPI_Eror"
            lblErrText.Text = ex.Message
        End Try

    End Sub

    Private Sub MainInterface_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'get the setting for line1
        Dim lookupValue As Integer
        lookupValue = My.Settings.LB1

        ' Bit n selects list item n. The weights match btnUpdate_Click only while the items keep
        ' their designer order, Album (1) through Year (128). For example, 66 = 2 + 64 selects
        ' Artist and Title.
        If (lookupValue And 1) <> 0 Then lstLine1.SetSelected(0, True)
        If (lookupValue And 2) <> 0 Then lstLine1.SetSelected(1, True)
        If (lookupValue And 4) <> 0 Then lstLine1.SetSelected(2, True)
        If (lookupValue And 8) <> 0 Then lstLine1.SetSelected(3, True)
        If (lookupValue And 16) <> 0 Then lstLine1.SetSelected(4, True)
        If (lookupValue And 32) <> 0 Then lstLine1.SetSelected(5, True)
        If (lookupValue And 64) <> 0 Then lstLine1.SetSelected(6, True)
        If (lookupValue And 128) <> 0 Then lstLine1.SetSelected(7, True)

        'get the setting for line 2
        lookupValue = My.Settings.LB2
        If (lookupValue And 1) <> 0 Then lstLine2.SetSelected(0, True)
        If (lookupValue And 2) <> 0 Then lstLine2.SetSelected(1, True)
        If (lookupValue And 4) <> 0 Then lstLine2.SetSelected(2, True)
        If (lookupValue And 8) <> 0 Then lstLine2.SetSelected(3, True)
        If (lookupValue And 16) <> 0 Then lstLine2.SetSelected(4, True)
        If (lookupValue And 32) <> 0 Then lstLine2.SetSelected(5, True)
        If (lookupValue And 64) <> 0 Then lstLine2.SetSelected(6, True)
        If (lookupValue And 128) <> 0 Then lstLine2.SetSelected(7, True)


        'get the scrollingspeed 
        nudScrollSpeed.Value = My.Settings.Speed

        ' The speed is set first because setting Checked to True raises CheckedChanged, which
        ' copies nudScrollSpeed into the timer interval and starts it.
        chkScrolling.Checked = My.Settings.Scrolling

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        'write all settings for line 1
        Dim lookupValue As String
        Dim conversion As Integer = 0
        ' Each selected item adds its own power of two once, so the sum equals a bitwise OR in the
        ' range 0 to 255. Selecting Artist and Title gives 2 + 64 = 66. Text not listed in the
        ' cases adds nothing.
        For Each lookupValue In lstLine1.SelectedItems
            Select Case lookupValue
                Case "Album"
                    conversion += 1
                Case "Artist"
                    conversion += 2
                Case "Bitrate"
                    conversion += 4
                Case "Duration"
                    conversion += 8
                Case "File type"
                    conversion += 16
                Case "Last played"
                    conversion += 32
                Case "Title"
                    conversion += 64
                Case "Year"
                    conversion += 128
            End Select

        Next
        My.Settings.LB1 = conversion

        'write all settings for line 2
        conversion = 0
        For Each lookupValue In lstLine2.SelectedItems
            Select Case lookupValue
                Case "Album"
                    conversion += 1
                Case "Artist"
                    conversion += 2
                Case "Bitrate"
                    conversion += 4
                Case "Duration"
                    conversion += 8
                Case "File type"
                    conversion += 16
                Case "Last played"
                    conversion += 32
                Case "Title"
                    conversion += 64
                Case "Year"
                    conversion += 128
            End Select

        Next
        My.Settings.LB2 = conversion

        'write scollingspeed
        My.Settings.Speed = nudScrollSpeed.Value

        'write if scolling is enabled
        My.Settings.Scrolling = chkScrolling.Checked

        ' Persists the values so that MainInterface_Load restores them next time. The following
        ' update redraws with the new selection.
        My.Settings.Save()
        'if a song is playing then send the new content to the ledscreen
        UpdateOnPlayerStateChange()
    End Sub

    ''' <summary>
    ''' When either argument is non-empty, both are shown as given. For example, ("Player is",
    ''' "paused") shows exactly that. Only with both empty are the lines built from the list
    ''' selections, and both lines are then empty if nothing is selected.
    ''' </summary>
    Private Sub Display(Optional ByVal pLine1 As String = "", Optional ByVal pLine2 As String = "")

        Dim line1 As String = "init"
        Dim line2 As String = "init"
        If pLine1 <> "" Or pLine2 <> "" Then
            line1 = pLine1
            line2 = pLine2
        Else
            SetLine(line1, lstLine1)
            SetLine(line2, lstLine2)
        End If


        ' New Lines objects are created on every call, so scrolling restarts from the start of the
        ' new text.
        vfd(0) = New Lines()
        vfd(0).Line = line1

        vfd(1) = New Lines()
        vfd(1).Line = line2

        Try
            If imon.IsInitialized Then
                ' ScrollLine is the text's current scroll window, the same value the timer sends
                ' after each Scroll.
                imon.VFD.SetText(vfd(0).ScrollLine, vfd(1).ScrollLine)
                lblErrtitle.Text = ""
                lblErrText.Text = ""
            Else

                lblErrtitle.Text = "Sub Display"
                lblErrText.Text = "IMON is not initialized"
            End If


        Catch ex As Exception
            lblErrtitle.Text = "imon.VFD.SetText"
            lblErrText.Text = ex.Message
        End Try

        'update local display
        lblLine1.Text = vfd(0).ScrollLine
        lblLine1.Refresh()
        lblLine2.Text = vfd(1).ScrollLine
        lblLine2.Refresh()
    End Sub

    ''' <summary>
    ''' Sets line from the current track, joining the selected fields in list order with " - ". For
    ''' example, with Artist and Title selected the result is the artist, then " - ", then the track
    ''' name. If the track is Nothing, the first field access raises, a message box shows the error,
    ''' and line keeps what was built so far.
    ''' </summary>
    Private Sub SetLine(ByRef line As String, ByRef lst As ListBox)
        Dim track As mediacenter.IMJFileAutomation
        Try
            track = CurrentTrack
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Counts the fields already added, starting at zero, so the separator goes only between
        ' fields.
        Dim Counter As Integer
        Dim lookupValue As String
        line = ""
        Try


            For Each lookupValue In lst.SelectedItems
                Select Case lookupValue


                    Case "Artist"
                        If Counter >= 1 Then line += " - "
                        line += track.Artist
                        Counter += 1
                    Case "Title"
                        If Counter >= 1 Then line += " - "
                        line += track.Name
                        Counter += 1

                    Case "Album"
                        If Counter >= 1 Then line += " - "
                        line += track.Album
                        Counter += 1

                    Case "Year"
                        If Counter >= 1 Then line += " - "
                        line += "Recorded " & track.Year
                        Counter += 1

                    Case "Last played"
                        If Counter >= 1 Then line += " - "
                        line += "last " & track.GetFormattedLastPlayed
                        Counter += 1

                    Case "Bitrate"
                        If Counter >= 1 Then line += " - "
                        line += "Bitrate: " & track.Bitrate
                        Counter += 1

                    Case "Duration"
                        If Counter >= 1 Then line += " - "
                        line += "Duration: " & track.GetFormattedDuration
                        Counter += 1

                    Case "File type"
                        If Counter >= 1 Then line += " - "
                        line += "Filetype: " & track.Filetype
                        Counter += 1


                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Sub timScrolling_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timScrolling.Tick

        ' The timer may run before any Display has filled vfd, so it does nothing until both lines
        ' exist.
        If vfd(0) Is Nothing OrElse vfd(1) Is Nothing Then Exit Sub

        ' Each tick advances both lines by one step, then pushes the result to the labels and the
        ' device.
        vfd(0).Scroll()
        vfd(1).Scroll()

        lblLine1.Text = vfd(0).ScrollLine
        lblLine1.Refresh()
        lblLine2.Text = vfd(1).ScrollLine
        lblLine2.Refresh()

        Try
            If imon.IsInitialized Then
                imon.VFD.SetText(vfd(0).ScrollLine, vfd(1).ScrollLine)
                lblErrtitle.Text = ""
                lblErrText.Text = ""
            Else

                lblErrtitle.Text = "Sub Display"
                lblErrText.Text = "TicK: IMON is not initialized"
            End If
        Catch ex As Exception
            lblErrtitle.Text = "imon.VFD.SetText"
            lblErrText.Text = ex.Message
        End Try


    End Sub

    Private Sub chkScrolling_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkScrolling.CheckedChanged
        If chkScrolling.Checked = True Then

            ' The up-down value is used as the timer interval in milliseconds.
            timScrolling.Interval = nudScrollSpeed.Value
            timScrolling.Start()
            nudScrollSpeed.Enabled = True

        Else
            'reset textpositions and stop scrolling.

            timScrolling.Stop()
            ' vfd entries exist only after a Display. The device and labels then show the lines
            ' from their start again.
            If vfd(0) IsNot Nothing Then vfd(0).ResetScroll()
            If vfd(1) IsNot Nothing Then vfd(1).ResetScroll()
            ' Redraws unscrolled text for the current player state.
            UpdateOnPlayerStateChange()
            nudScrollSpeed.Enabled = False


        End If
    End Sub

    Private Sub nudScrollSpeed_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudScrollSpeed.ValueChanged
        ' Updating the interval while the timer is stopped is harmless. The value takes effect
        ' when scrolling is next started.
        timScrolling.Interval = nudScrollSpeed.Value
    End Sub


End Class
