''' <summary>
''' Values the caller hands to the classes of this library. Shared, so every instance sees what
''' the caller set.
''' </summary>
Public Class BGW_Austausch

    ''' <summary>
    ''' Password of the administrator account that WMIQuery uses on a remote computer.
    ''' </summary>
    Public Shared Property PasswortFürRemoteWMI As String

End Class
