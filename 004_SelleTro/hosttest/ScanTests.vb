Imports System.IO
Imports Xunit

''' <summary>Job 2: ScanSoftware of this machine on an offline catalog (WUA stand-in), with the OS readings of the WMI stand-in.</summary>
Public Class ScanTests

    Private Shared Function Scan(Ziel As String) As List(Of String)
        Return ScanSoftware(Environment.MachineName, False, Path.Combine(Ziel, "Updates.csv"), True, "DEU", Path.Combine(AusgabeOrdner(), "Daten", "Katalog.txt"), "", False, True, "DEU", False, New List(Of String), New List(Of String))
    End Function

    <Fact>
    Public Sub ScanSoftware_dieses_Rechners_füllt_Ordner_Beschreibung_Parameter_und_Architektur()
        Using Umgebung As New Lauf()
            Dim Ziel As String = NeuerOrdner("updates") & "/"
            Lauf.Setzen("Software\Solvaren\BELSATEC.NET", "Ziel", Ziel)
            File.WriteAllText(Path.Combine(Ziel, "Updates.csv"), "")
            File.WriteAllText(Path.Combine(Ziel, "Exclude.txt"), "")
            Dim Lokal As String = New Translation().GetText("DEU", 819)

            Dim Zeile As String = Assert.Single(Scan(Ziel))
            Assert.StartsWith("5d2f6a10-0b1c-4c2d-9e3f-a1b2c3d4e5f6;5034441;", Zeile)
            Assert.EndsWith(";" & Environment.MachineName & ";DEBUG3;5a1b2c3d;" & Lokal & ";" & Lokal & ";" & Lokal & ";64;win1164;win1164;dpNormal;BELSATEC3", Zeile)
            ' The list gets the row of this machine's OS folder and one for its sister system.
            Assert.Equal({"windows11.0-kb5034441-x64_5a1b2c3d.msu;win1164;win1164;", "windows11.0-kb5034441-x64_5a1b2c3d.msu;win11s;win11s;"},
                         File.ReadAllLines(Path.Combine(Ziel, "Updates.csv")).Select(Function(z) String.Join(";", z.Split(";"c).Take(3)) & ";"))

            ' Without the WMI service the OS reading fails, and the scan of this machine throws to the caller.
            Environment.SetEnvironmentVariable("WMI_DATA", Nothing)
            Assert.ThrowsAny(Of Exception)(Function() Scan(Ziel))
        End Using
    End Sub

End Class
