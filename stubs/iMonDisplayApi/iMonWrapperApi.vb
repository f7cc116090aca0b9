' Stand-in for the iMON VFD display and its iMon.DisplayApi wrapper: a device that these machines
' lack. It has only the members the plug-in uses. The display is attached unless the environment
' variable IMON_VFD is "absent"; what it would show is written to standard output.

''' <summary>
''' The wrapper around the display: Initialize connects to it and reports through the events.
''' </summary>
Public Class iMonWrapperApi
    Public Event StateChanged(ByVal sender As Object, ByVal e As iMonStateChangedEventArgs)
    Public Event [Error](ByVal sender As Object, ByVal e As iMonErrorEventArgs)

    Public ReadOnly Property IsInitialized As Boolean
    Public ReadOnly Property VFD As New iMonVfd

    Public Sub Initialize()
        If Environment.GetEnvironmentVariable("IMON_VFD") = "absent" Then
            _IsInitialized = False
            RaiseEvent [Error](Me, New iMonErrorEventArgs(iMonErrorType.DisplayNotFound))
        Else
            _IsInitialized = True
        End If
        RaiseEvent StateChanged(Me, New iMonStateChangedEventArgs(_IsInitialized))
    End Sub
End Class

''' <summary>
''' The 16x2 VFD: SetText shows two lines, written here as one line "VFD: [line1] [line2]".
''' </summary>
Public Class iMonVfd
    Public Sub SetText(ByVal line1 As String, ByVal line2 As String)
        Console.WriteLine("VFD: [" & line1 & "] [" & line2 & "]")
    End Sub
End Class

Public Class iMonStateChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property IsInitialized As Boolean

    Public Sub New(ByVal isInitialized As Boolean)
        _IsInitialized = isInitialized
    End Sub
End Class

Public Enum iMonErrorType
    DisplayNotFound
End Enum

Public Class iMonErrorEventArgs
    Inherits EventArgs

    Public ReadOnly Property Type As iMonErrorType

    Public Sub New(ByVal type As iMonErrorType)
        _Type = type
    End Sub
End Class
