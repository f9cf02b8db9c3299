Imports System.IO
Imports Xunit

''' <summary>Job 1: the WMI readings of OS_Erkennung, WMIQuery and PrüfungHDD, answered from Daten/WMI.</summary>
Public Class WMITests

    <Fact>
    Public Sub OSLokalBestimmen_und_OSRemoteBestimmen_lesen_das_Betriebssystem()
        Using New Lauf()
            Dim Lokal As String() = New OS_Erkennung().OSLokalBestimmen(Environment.MachineName).Split(";"c)
            Assert.Equal({"win1164", "DEU", "10.0.22631"}, Lokal.Take(3))
            Assert.Equal("64", Lokal(4))
            ' SERVER2 answers from its own folder; the remote result has the architecture, no OS code, but the caption.
            Dim Entfernt As String() = New OS_Erkennung().OSRemoteBestimmen("SERVER2").Split(";"c)
            Assert.Equal({"64", "ENU", "6.1.7601"}, Entfernt.Take(3))
            Assert.Equal("Microsoft Windows Server 2008 R2 Standard", Entfernt(4))

            ' A 64-bit Windows 7 stays win764.
            Dim Windows7 As String = NeuerOrdner("wmi")
            File.WriteAllLines(Path.Combine(Windows7, "Win32_OperatingSystem.txt"), {"Version=6.1.7601", "OSLanguage=1031", "OSArchitecture=64-bit"})
            Environment.SetEnvironmentVariable("WMI_DATA", Windows7)
            Assert.Equal("win764", New OS_Erkennung().OSLokalBestimmen(Environment.MachineName).Split(";"c)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Ohne_WMI_Dienst_gibt_die_Abfrage_Nothing_und_OSLokalBestimmen_wirft()
        Using New Lauf()
            Environment.SetEnvironmentVariable("WMI_DATA", Nothing)
            Assert.Null(New WMIQuery().LokaleWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "Version"))
            Assert.Null(LokaleWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "Version"))
            Assert.ThrowsAny(Of Exception)(Function() New OS_Erkennung().OSLokalBestimmen(Environment.MachineName))
        End Using
    End Sub

    <Fact>
    Public Sub WMIQuery_beantwortet_die_vier_Abfragen()
        Using New Lauf()
            Dim Abfrage As New WMIQuery()
            Assert.Equal("1031", Abfrage.LokaleWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "OSLanguage"))
            Assert.Equal("6.1.7601", Abfrage.RemoteWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "SERVER2", "Version"))
            ' A property the class lacks gives text 0.
            Assert.Equal(New Translation().GetText("DEU", 0), Abfrage.RemoteWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "SERVER2", "Farbe"))
            Assert.Equal("""G:""", Abfrage.PrüfungDisknummerWMI(1))
            Assert.Null(Abfrage.PrüfungDisknummerWMI(7))
            ' "c" becomes name ="C:"; Size is in bytes.
            Assert.Equal("256060514304", Abfrage.GrößeLaufwerkWMI("c"))
            Assert.Null(Abfrage.GrößeLaufwerkWMI("x"))
        End Using
    End Sub

    <Fact>
    Public Sub PrüfungHDD_findet_die_Platte_eines_Laufwerks()
        Using New Lauf()
            Assert.Equal(CByte(1), PrüfungHDD("G"))
            Assert.Equal(CByte(0), PrüfungHDD("C"))
            ' No partition holds X: the result is 0 as for disk 0.
            Assert.Equal(CByte(0), PrüfungHDD("X"))
        End Using
    End Sub

End Class
