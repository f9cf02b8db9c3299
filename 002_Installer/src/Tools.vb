Imports Microsoft.Win32
Imports System.Security.Principal

''' <summary>
''' Registry (HKLM), event log and rights helpers of the installer.
''' </summary>
Public Class Tools

    ''' <summary>
    ''' The value under HKLM\Schlüssel, or Nothing when the key or value is missing. A trailing "\"
    ''' is dropped, so "X\" and "X" reach the same key (Mono keeps them apart within a process).
    ''' </summary>
    Public Function RegLesen(Schlüssel As String, Name As String) As String
        Try
            Return CStr(Registry.LocalMachine.OpenSubKey(Schlüssel.TrimEnd("\"c)).GetValue(Name))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Writes the text Wert under HKLM\Schlüssel (created if missing), as RegLesen reads it.</summary>
    Public Sub RegSchreiben(Schlüssel As String, Name As String, Wert As String)
        Registry.LocalMachine.CreateSubKey(Schlüssel.TrimEnd("\"c)).SetValue(Name, Wert)
    End Sub

    ''' <summary>Writes Text as an information entry to the Application log under the source SelleTro's EventLog10 uses; a failure is ignored.</summary>
    Public Sub EventLog(Text As String)
        Try
            If Not System.Diagnostics.EventLog.SourceExists("Get WSUS Content .NET") Then
                System.Diagnostics.EventLog.CreateEventSource("Get WSUS Content .NET", "Application")
            End If
            System.Diagnostics.EventLog.WriteEntry("Get WSUS Content .NET", Text, EventLogEntryType.Information, 0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>True when the current user is an administrator.</summary>
    Public Function IsAdmin() As Boolean
        Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
    End Function

End Class
