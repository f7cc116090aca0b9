''' <summary>
''' The plug-in as the player joins it: created by its ProgId, shown in a window and started with
''' init on the Media Center stand-in's automation object. What the display shows is read from
''' standard output, the preview and error labels through the control.
''' </summary>
Friend Class Host
    Implements IDisposable

    Public ReadOnly Files As New List(Of IMJFileAutomation)
    Public ReadOnly Automation As Automation
    Public ReadOnly Plugin As MainInterface
    Private ReadOnly window As New Form
    Private ReadOnly output As New StringWriter
    Private ReadOnly standardOutput As TextWriter = Console.Out
    Private linesRead As Integer

    Public Sub New(ParamArray tracks() As String)
        For Each track As String In tracks
            Files.Add(New PlaylistFile(track))
        Next
        Automation = New Automation(Files)
        Console.SetOut(output)
        Plugin = CType(CreateObject("MCPlugin.ImonVFD"), MainInterface)
        window.ClientSize = Plugin.Size
        window.Controls.Add(Plugin)
        window.Show()
        Plugin.init(Automation)
    End Sub

    ''' <summary>A playlist line: the given artist and title, the other fields fixed.</summary>
    Public Shared Function Track(ByVal artist As String, ByVal title As String) As String
        Return String.Join(vbTab, artist, title, "Hits", "2019", "320", "245", "mp3", "2026-11-30 21:15")
    End Function

    ''' <summary>Fires the player's event and lets the window handle it.</summary>
    Public Sub Fire(ByVal notification As String, Optional ByVal type As String = "MJEvent type: MCCommand")
        Automation.Fire(type, notification, "")
        Application.DoEvents()
    End Sub

    ''' <summary>The display's lines written since the last call.</summary>
    Public Function Shown() As String()
        Dim all() As String = output.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Dim result() As String = all.Skip(linesRead).ToArray()
        linesRead = all.Length
        Return result
    End Function

    Public Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(Plugin.Controls.Find(name, True)(0), T)
    End Function

    Public Function Text(ByVal name As String) As String
        Return Find(Of Control)(name).Text
    End Function

    ''' <summary>Selects just these fields in the list of a line.</summary>
    Public Sub Choose(ByVal list As String, ParamArray fields() As String)
        Dim box As ListBox = Find(Of ListBox)(list)
        box.ClearSelected()
        For Each field As String In fields
            box.SetSelected(box.Items.IndexOf(field), True)
        Next
    End Sub

    ''' <summary>Lets the window run until the condition holds, for two seconds at most.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim timeout As Date = Date.Now.AddSeconds(2)
        Do Until condition()
            If Date.Now > timeout Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
        Console.SetOut(standardOutput)
    End Sub
End Class
