''' <summary>
''' Cancelling a run that is under way (frmInstallation's picture).
''' </summary>
Public Class Installation

    ''' <summary>
    ''' Removes the BELSATEC autostart values (Run and RunOnce), sets Phase back to "0", so the next
    ''' start opens the welcome window, and ends the program.
    ''' </summary>
    Public Sub Abbruch()
        Dim objekt_Tools As New Tools
        For Each Autostart As String In {"Run", "RunOnce"}
            Try
                My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\" & Autostart).DeleteValue("BELSATEC")
            Catch ex As Exception
            End Try
        Next
        objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "Phase", "0")
        End
    End Sub

End Class
