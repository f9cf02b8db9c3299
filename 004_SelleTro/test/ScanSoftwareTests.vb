Imports System.Globalization
Imports System.IO
Imports Xunit

Public Class ScanSoftwareTests

    Private Const Cbs As String = "http://schemas.microsoft.com/msus/2002/12/UpdateHandlers/Cbs"
    Private Const Patch As String = "http://schemas.microsoft.com/msus/2002/12/UpdateHandlers/WindowsPatch"

    ''' <summary>Offline scan of another computer on the catalog: software updates with content only.</summary>
    Private Function Scan(Katalog As String, Ziel As String, Ausblenden As String(), Einblenden As String()) As List(Of String)
        Return ScanSoftware("ANDERER-PC", False, Ziel & "Updates.csv", True, "DEU", Katalog, "WindowsUpdate", True, False, "",
                            Ausblenden.Length + Einblenden.Length > 0, Ausblenden.ToList, Einblenden.ToList)
    End Function

    Private Function KatalogKopie() As String
        Dim Katalog As String = Path.Combine(NeuerOrdner("katalog"), "wsusscn2.cab")
        File.Copy(Path.Combine(AusgabeOrdner(), "ScanKatalog.txt"), Katalog)
        Return Katalog
    End Function

    <Fact>
    Public Sub ScanSoftware_liest_einen_Offline_Katalog_für_einen_anderen_Computer()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        File.WriteAllText(Ziel & "Exclude.txt", "")
        File.WriteAllText(Ziel & "Updates.csv", "")
        Dim Katalog As String = KatalogKopie()
        Dim Datum As String = New Date(2024, 1, 9).ToShortDateString
        Dim Kultur As String = CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName & ";" & CultureInfo.InstalledUICulture.DisplayName
        ' The remote computer's OS folder is unknown, so its fields stay empty and no sister-system row follows.
        Dim Windows As String = "6f1c2a3b-0d4e-4b5f-8a69-7b8c9d0e1f21;5034441;https://support.example/help/5034441?a=1&amp-b=2: lang=de;" &
            "2024-01 Sicherheitsupdate für Windows 10 Version 22H2 für x64-basierte Systeme (KB5034441);Ein Sicherheitsproblem wurde erkannt.;" &
            "http://download.example/d/windows10.0-kb5034441-x64_3e2b81f0.cab;Nein;" & Datum & ";" & 1.5 & ";" & Kultur & ";Important;" &
            "Windows 10, version 1903 and later;" & Cbs & ";Pflichtupdate;{0};Kein Per-User-Update;" &
            "0a1b2c3d-1111-4222-8333-944455566677,0a1b2c3d-2222-4333-8444-955566677788;ANDERER-PC;DEBUG3;3e2b81f0;;;;;;win1064;dpNormal;BELSATEC3"
        ' An empty severity adds the "not specified" field.
        Dim Office As String = "8d2e4f60-3a7b-4c8d-9e0f-1a2b3c4d5e6f;5002520;https://support.example/help/5002520;" &
            "Sicherheitsupdate für Microsoft Word 2016 (KB5002520) 64-Bit-Edition;Ein Sicherheitsproblem in Word wurde behoben.;" &
            "http://download.example/d/word-x-none_4a5b6c7d.cab;Ja;" & Datum & ";50;" & Kultur & ";;Keine Angabe;Office 2016;" &
            Patch & ";Kein Pflichtupdate;Sichtbar;Kein Per-User-Update;Keine Angabe;ANDERER-PC;DEBUG3;4a5b6c7d;;;;;;;dpLow;BELSATEC3"

        ' Hiding by "kb_<number>" shows in the row and stays in the catalog for the next scan.
        Dim Zeilen As List(Of String) = Scan(Katalog, Ziel, {"kb_5034441"}, {})
        Assert.Equal({Office, String.Format(Windows, "Versteckt")}, Zeilen)
        Assert.Contains(String.Join(vbCr, Zeilen), BELSATEC_Instanz.UpdateDaten)

        ' The office update's product category does not carry over: the Windows update after it gets its row.
        Dim Zeile As String = ";" & CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName & ";update;"
        Dim Word As String = Zeile & "Ein Sicherheitsproblem in Word wurde behoben.;5002520;" & Datum & ";" &
            "Sicherheitsupdate für Microsoft Word 2016 (KB5002520) 64-Bit-Edition;https://support.example/help/5002520"
        Assert.Equal({"word-x-none_4a5b6c7d.msp;office;office" & Word, "word-x-none_4a5b6c7d.msi;office;office" & Word,
                      "windows10.0-kb5034441-x64_3e2b81f0.cab;;" & Zeile & "Ein Sicherheitsproblem wurde erkannt.;5034441;" & Datum & ";" &
                        "2024-01 Sicherheitsupdate für Windows 10 Version 22H2 für x64-basierte Systeme (KB5034441);https://support.example/help/5034441?a=1&amp-b=2: lang=de"},
                     File.ReadAllLines(Ziel & "Updates.csv"))

        Assert.Equal(String.Format(Windows, "Versteckt"), Scan(Katalog, Ziel, {}, {})(1))
        ' Without hiding, the scan reaches the update without KB and info link; its row takes neither from the update before.
        Assert.Equal("windows10.0-x64_5e6f7a8b.cab;;" & Zeile & "Ohne KB.;Keine Angabe;" & Datum & ";Ohne KB;Keine Angabe", File.ReadAllLines(Ziel & "Updates.csv").Last)
        ' A KB in both lists ends visible, as unhiding runs after hiding.
        Assert.Equal(String.Format(Windows, "Sichtbar"), Scan(Katalog, Ziel, {"kb_5034441"}, {"kb_5034441"})(1))
        Assert.Equal(String.Format(Windows, "Sichtbar"), Scan(Katalog, Ziel, {}, {})(1))
    End Sub

    <Fact>
    Public Sub ScanSoftware_trägt_erfasste_und_ausgeschlossene_Dateien_nicht_ein()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        File.WriteAllLines(Ziel & "Exclude.txt", {"word-x-none", "windows10.0-x64_5e6f7a8b.cab"})
        File.WriteAllText(Ziel & "Updates.csv", "WINDOWS10.0-KB5034441-X64_3E2B81F0.CAB;win1064" & vbCrLf)

        Assert.Equal(3, Scan(KatalogKopie(), Ziel, {}, {}).Count)
        Assert.Equal({"WINDOWS10.0-KB5034441-X64_3E2B81F0.CAB;win1064"}, File.ReadAllLines(Ziel & "Updates.csv"))
        ' A scan file that cannot be registered ends the scan before the search, and the caller learns it.
        Assert.ThrowsAny(Of Exception)(Function() Scan(Ziel & "fehlt.cab", Ziel, {}, {}))
    End Sub

End Class
