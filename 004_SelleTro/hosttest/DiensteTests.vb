Imports System.IO
Imports Xunit

''' <summary>Job 6: service and policy jobs, driver export and disk preparation, with the calls the program stand-ins record.</summary>
Public Class DiensteTests

    ''' <summary>
    ''' The exact sequence expected from a service restart: five stops, then five starts in a
    ''' different order, with appidsvc starting first and wuauserv last. Assert.Equal compares
    ''' element by element, so the library must keep this order.
    ''' </summary>
    Private Shared ReadOnly Neustart As String() = {
        "net.exe stop wuauserv", "net.exe stop bits", "net.exe stop applockerfltr", "net.exe stop appidsvc", "net.exe stop cryptsvc",
        "net.exe start appidsvc", "net.exe start applockerfltr", "net.exe start cryptsvc", "net.exe start bits", "net.exe start wuauserv"}

    Private Const Richtlinie As String = "SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\"
    ''' <summary>
    ''' The same policy key in the 32-bit registry view. The tests expect writes to appear in both
    ''' views and removals to affect both.
    ''' </summary>
    Private Const Richtlinie32 As String = "SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\WindowsUpdate\"

    ''' <summary>The recorded calls once Anzahl of them are there (wuauclt is started without waiting).</summary>
    Private Shared Function Warten(Umgebung As Lauf, Anzahl As Integer) As String()
        ' Polls up to 100 times with 100 ms pauses, so it waits about 10 seconds at most. If fewer
        ' than Anzahl calls arrive in that time, it still returns them, and the shortfall appears
        ' as a failed Assert.Equal rather than an exception.
        For i As Integer = 1 To 100
            If Umgebung.Aufrufe().Length >= Anzahl Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return Umgebung.Aufrufe()
    End Function

    <Fact>
    Public Sub UpdatedienstNeustart_hält_die_Dienste_an_löscht_SoftwareDistribution_und_startet_sie()
        Using Umgebung As New Lauf()
            Directory.CreateDirectory(Path.Combine(Umgebung.Windir, "SoftwareDistribution", "Download"))
            Assert.Equal("ok", UpdatedienstNeustart())
            ' Equality with the whole log means the restart may call net.exe and nothing else.
            Assert.Equal(Neustart, Umgebung.Aufrufe())
            Assert.False(Directory.Exists(Path.Combine(Umgebung.Windir, "SoftwareDistribution")))
        End Using
    End Sub

    <Fact>
    Public Sub Temp_WSUS_hinzufügen_und_entfernen_setzen_und_löschen_die_Richtlinie_in_beiden_Ansichten()
        Using Umgebung As New Lauf()
            Assert.Equal("ok", Temp_WSUS_hinzufügen("http://wsus.example:8530", "http://status.example:8530", "http://alt.example", "Gruppe1"))
            For Each Ansicht As String In {Richtlinie, Richtlinie32}
                Assert.Equal("http://wsus.example:8530", Lauf.Lesen(Ansicht, "WUServer"))
                Assert.Equal("http://status.example:8530", Lauf.Lesen(Ansicht, "WUStatusServer"))
                Assert.Equal("http://alt.example", Lauf.Lesen(Ansicht, "UpdateServiceUrlAlternate"))
                Assert.Equal("Gruppe1", Lauf.Lesen(Ansicht, "TargetGroup"))
                Assert.Equal(1, Lauf.Lesen(Ansicht, "TargetGroupEnabled"))
                ' AUOptions and UseWUServer live in the AU subkey, and Lesen returns them as
                ' Integer values 4 and 1.
                Assert.Equal(4, Lauf.Lesen(Ansicht.TrimEnd("\"c) & "\AU", "AUOptions"))
                Assert.Equal(1, Lauf.Lesen(Ansicht.TrimEnd("\"c) & "\AU", "UseWUServer"))
            Next
            ' Expects 12 calls: the ten restart calls plus two wuauclt calls. The wuauclt calls
            ' are not awaited, so they can land after the function returns, which is why Warten
            ' polls.
            Dim Aufrufe As String() = Warten(Umgebung, 12)
            Assert.Equal(Neustart, Aufrufe.Take(10))
            ' The two wuauclt calls may finish in either order, so they are sorted before
            ' comparing; only the first ten calls are compared in order.
            Assert.Equal({"wuauclt.exe /reportnow", "wuauclt.exe /resetauthorization /detectnow"}, Aufrufe.Skip(10).OrderBy(Function(z) z))

            Assert.True(Lauf.Vorhanden(Richtlinie32))
            ' Deleting calls.log empties the record, so the next Warten counts only calls made by
            ' Temp_WSUS_entfernen.
            File.Delete(Path.Combine(Umgebung.Windir, "calls.log"))
            Assert.Equal("ok", Temp_WSUS_entfernen())
            Assert.False(Lauf.Vorhanden(Richtlinie))
            Assert.False(Lauf.Vorhanden(Richtlinie32))
            Aufrufe = Warten(Umgebung, 12)
            Assert.Equal(Neustart, Aufrufe.Take(10))
            ' The removal ends with the settings dialog, where the add ended with reportnow.
            Assert.Equal({"wuauclt.exe /resetauthorization /detectnow", "wuauclt.exe /showsettingsdialog"}, Aufrufe.Skip(10).OrderBy(Function(z) z))
        End Using
    End Sub

    <Fact>
    Public Sub WUA_Einstellungen_schreibt_die_Werte_oder_stellt_die_Vorgaben_wieder_her()
        Using Umgebung As New Lauf()
            ' The values passed third, fourth and sixth (4, 2 and 30) come back as AUOptions,
            ' ScheduledInstallDay and RebootRelaunchTimeout in the 32-bit AU key. The services are
            ' then restarted.
            Assert.Equal("ok", WUA_Einstellungen(0, 0, 4, 2, 5, 30, 1, False, False))
            Assert.Equal(4, Lauf.Lesen(Richtlinie32 & "AU\", "AUOptions"))
            Assert.Equal(2, Lauf.Lesen(Richtlinie32 & "AU\", "ScheduledInstallDay"))
            Assert.Equal(30, Lauf.Lesen(Richtlinie32 & "AU\", "RebootRelaunchTimeout"))
            Assert.Equal(Neustart, Umgebung.Aufrufe())

            ' Special case 1 keeps only NoAutoUpdate.
            Assert.Equal("ok", WUA_Einstellungen(1, 1, 4, 2, 5, 30, 1, False, False))
            ' With 1 as the first two arguments, only NoAutoUpdate=1 is written, and the earlier
            ' AUOptions is removed, so Lesen returns Nothing.
            Assert.Equal(1, Lauf.Lesen(Richtlinie32 & "AU\", "NoAutoUpdate"))
            Assert.Null(Lauf.Lesen(Richtlinie32 & "AU\", "AUOptions"))

            ' The defaults: the policy key of the 32-bit view goes and group policy is refreshed.
            Assert.True(Lauf.Vorhanden(Richtlinie32))
            File.Delete(Path.Combine(Umgebung.Windir, "calls.log"))
            ' With True as the last argument, the function returns Nothing instead of "ok",
            ' deletes the policy key and runs only gpupdate, with no service restart.
            Assert.Null(WUA_Einstellungen(0, 0, 4, 2, 5, 30, 1, False, True))
            Assert.False(Lauf.Vorhanden(Richtlinie32))
            Assert.Equal({"gpupdate.exe /force"}, Umgebung.Aufrufe())
        End Using
    End Sub

    <Fact>
    Public Sub TreiberExtrahieren_legt_das_Ziel_an_und_ruft_dism()
        Using Umgebung As New Lauf()
            Dim Ziel As String = Path.Combine(Umgebung.Temp, "Treiber")
            TreiberExtrahieren(Ziel)
            Assert.True(Directory.Exists(Ziel))
            ' The destination is appended to the dism switch without quotes.
            Assert.Equal({"dism.exe /online /export-driver /destination:" & Ziel}, Umgebung.Aufrufe())
        End Using
    End Sub

    <Fact>
    Public Sub HDDVorbreiten_schreibt_Partition_txt_und_ruft_diskpart()
        Using Umgebung As New Lauf()
            Assert.Equal("ok", HDDVorbreiten("g", "30000", "h:\", 1))
            ' The script is written to the current folder, not to temp.
            Dim Skript As String = Path.Combine(Umgebung.Arbeitsordner, "Partition.txt")
            Assert.Equal({"select disk 1", "clean", "create partition primary size=200", "format fs=FAT32 label=""BELSATEC-Boot"" quick", "active", "assign letter=G",
                          "create partition primary size=30000", "format fs=NTFS label=""BELSATEC-Data"" quick", "active", "assign letter=H"}, File.ReadAllLines(Skript))
            Assert.Equal({"diskpart.exe /s " & Umgebung.Arbeitsordner & "\Partition.txt"}, Umgebung.Aufrufe())

            ' A size that is no number: the old script is gone and diskpart does not run.
            File.Delete(Path.Combine(Umgebung.Windir, "calls.log"))
            ' A size that is not a number still returns "ok". The script from the first call is
            ' deleted and diskpart is not started.
            Assert.Equal("ok", HDDVorbreiten("g", "viel", "h", 1))
            Assert.False(File.Exists(Skript))
            Assert.Empty(Umgebung.Aufrufe())
        End Using
    End Sub

End Class
