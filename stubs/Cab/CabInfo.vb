' Stand-in for CabInfo of Microsoft.Deployment.Compression.Cab, whose cabinet.dll exists only on
' Windows: Unpack hands on to Debian's cabextract.
Imports System.IO

Public Class CabInfo

    Private ReadOnly Datei As String

    Public Sub New(Pfad As String)
        Datei = Pfad
    End Sub

    ''' <summary>
    ''' Extracts every file of the cabinet into Ordner; throws IOException when cabextract fails.
    ''' </summary>
    Public Sub Unpack(Ordner As String)
        Dim Info As New ProcessStartInfo("cabextract", "-q -d """ & UnixPfad(Ordner) & """ """ & UnixPfad(Datei) & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        Using P As Process = Process.Start(Info)
            Dim Fehler As String = P.StandardError.ReadToEnd()
            P.WaitForExit()
            If P.ExitCode <> 0 Then Throw New IOException(Fehler)
        End Using
    End Sub

    ' Paths from Windows code carry "\", which cabextract takes as part of a name.
    Private Shared Function UnixPfad(Pfad As String) As String
        Return Pfad.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

End Class
