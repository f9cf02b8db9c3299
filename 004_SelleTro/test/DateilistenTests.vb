Imports System.IO
Imports Xunit

''' <summary>
''' WUA, Verwaltung and the module helpers read Exclude.txt, Exclude_KB.txt and Updates.csv in the
''' folder named by the value Ziel, and Infos.txt in temp; each case calls Vorbereiten first, so the
''' key holds only the values that case sets.
''' </summary>
Public Class DateilistenTests

    <Fact>
    Public Sub Ausschlusslisten_blenden_Dateien_aus()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        ' Only the part before ";" counts as the entry, and it is matched ignoring case, so
        ' "Setup.exe;Kommentar" still catches setup.EXE.
        File.WriteAllLines(Ziel & "Exclude.txt", {"Setup.exe;Kommentar", "kb12"})
        ' Exclude_KB.txt mixes bare KB numbers with whole cab names; KBAusgeschlossen and
        ' Verwaltung read the same list.
        File.WriteAllLines(Ziel & "Exclude_KB.txt", {"4567", "office-kb1.cab", "windows6.1-kb2-x64.cab"})

        Dim Liste As New WUA
        Assert.True(Liste.NichtAnzuzeigendeDateien("setup.EXE"))
        ' "kb12" is found inside "x-KB123.exe" here, but AusgeschlosseneDateien below does not
        ' match the same pair, so only NichtAnzuzeigendeDateien matches an entry as part of a
        ' name.
        Assert.True(Liste.NichtAnzuzeigendeDateien("x-KB123.exe"))
        Assert.False(Liste.NichtAnzuzeigendeDateien("tool.exe"))
        Assert.True(Liste.AusgeschlosseneDateien("setup.EXE"))
        Assert.False(Liste.AusgeschlosseneDateien("x-KB123.exe"))

        ' The bare number "4567" matches the KB inside a longer .msu name, ignoring case; "kb999"
        ' is not listed, so it gives False.
        Assert.True(KBAusgeschlossen("Windows-KB4567-x64.msu"))
        Assert.False(KBAusgeschlossen("windows-kb999-x64.msu"))

        ' A listed office cab counts only with its .msp and .msi in the source folder.
        Dim Verwaltung As New Verwaltung
        Dim Quelle As String = NeuerOrdner("quelle")
        ' A listed Windows cab counts at once, with no companion files in the source folder.
        Assert.True(Verwaltung.NichtAnzuzeigendeDateien("windows6.1-kb2-x64.cab", Quelle))
        Assert.False(Verwaltung.NichtAnzuzeigendeDateien("office-kb1.cab", Quelle))
        File.WriteAllText(Path.Combine(Quelle, "office-kb1.msp"), "")
        File.WriteAllText(Path.Combine(Quelle, "office-kb1.msi"), "")
        ' The office cab turns True only after both office-kb1.msp and office-kb1.msi exist in
        ' Quelle.
        Assert.True(Verwaltung.NichtAnzuzeigendeDateien("office-kb1.cab", Quelle))
        Assert.False(Verwaltung.NichtAnzuzeigendeDateien("tool.exe", Quelle))
        ' Without the value Ziel there is no list: no file is found.
        Vorbereiten()
        ' Quelle still holds the .msp and .msi, so the False comes from the missing value Ziel
        ' alone.
        Assert.False(Verwaltung.NichtAnzuzeigendeDateien("office-kb1.cab", Quelle))
    End Sub

    <Fact>
    Public Sub Updates_csv_nennt_erfasste_Dateien_und_füllt_die_Installationslisten()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        File.WriteAllLines(Ziel & "Updates.csv", {
            "office-kb1.msp;office;office;DEU;update;Text;1;01.01.2024;Titel;Link",
            "ndp48.exe;/q;;DEU;prereq;Text;2;01.01.2024;Titel;Link",
            "ndp48.exe;/q;win764;DEU;prereq;Text;2;01.01.2024;Titel;Link"})

        Dim Liste As New WUA
        ' The file name in column 1 is compared ignoring case.
        Assert.True(Liste.ErfassteDateien("NDP48.EXE"))
        Assert.False(Liste.ErfassteDateien("ndp47.exe"))

        ' .msp and .msi take the office rows, any other file the rows without an OS folder.
        Dim Skripte As String = NeuerOrdner("skripte")
        Liste.SkriptFehlendeUpdates("office-kb1.msp", Skripte)
        Liste.SkriptFehlendeUpdates("ndp48.exe", Skripte)
        ' Trace: the office row "office-kb1.msp;office;office;DEU;…" becomes "name;column
        ' 2;language;column 3" in Install.csv.
        Assert.Equal({"office-kb1.msp;office;DEU;office"}, File.ReadAllLines(Path.Combine(Skripte, "Install.csv")))
        ' Of the two ndp48 rows, only the one with an empty OS folder gives the Prereq.csv row;
        ' the win764 row is skipped.
        Assert.Equal({"ndp48.exe;/q;DEU;"}, File.ReadAllLines(Path.Combine(Skripte, "Prereq.csv")))

        File.WriteAllText(Ziel & "office-kb1.msp", "")
        ' A full path is accepted; True once office-kb1.msp lies in Ziel, while office-kb2.cab has
        ' no .msp there.
        Assert.True(Liste.DateienOffice("/srv/downloads/office-kb1.cab"))
        Assert.False(Liste.DateienOffice("office-kb2.cab"))
    End Sub

    <Fact>
    Public Sub Infodatei_wird_bereinigt_und_Definitionsupdates_erkannt()
        ' Vorbereiten returns the fresh temp folder, where Infos.txt is expected.
        Dim Infos As String = Path.Combine(Vorbereiten(), "Infos.txt")
        File.WriteAllLines(Infos, {"b;x  y", "a;Link; mehr", "a;Link; mehr", "c;&amp;d"})
        Dim Liste As New WUA
        Liste.AufbereitungInfoDatei()
        ' Rows come back sorted with the duplicate dropped; a double space vanishes, "; " becomes
        ' ": " and "&amp;" becomes "&amp-".
        Assert.Equal({"a;Link: mehr", "b;xy", "c;&amp-d"}, File.ReadAllLines(Infos))

        ' Rows as ScanSoftware writes them: column 5 the download address, the category in column
        ' 12, or in 13 after an empty severity.
        File.WriteAllLines(Infos, {
            "id;1;l;t;d;http://download.example/tool.exe;Nein;01.01.2024;1;DEU;Deutsch;Critical;Security Updates;h",
            "id;2;l;t;d;http://download.example/mpam-fe.exe;Nein;01.01.2024;1;DEU;Deutsch;Critical;Definition Updates;h",
            "id;3;l;t;d;http://download.example/mpas-fe.exe;Nein;01.01.2024;1;DEU;Deutsch;;Keine Angabe;Definition Updates;h"})
        ' The third row has an empty severity, so "Definition Updates" sits one column later and
        ' is still found.
        Assert.True(Liste.DefUpdate("mpam-fe.exe"))
        Assert.True(Liste.DefUpdate("mpas-fe.exe"))
        Assert.False(Liste.DefUpdate("tool.exe"))
    End Sub

    <Fact>
    Public Sub DefUpdateNeuHerunterladen_vergleicht_Veröffentlichung_und_Anlage()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        Dim Liste As New WUA
        ' No file in Ziel yet, so the download is always needed.
        Assert.True(Liste.DefUpdateNeuHerunterladen("mpam-fe.exe", Date.Today))
        For Each Name As String In {"mpam-fe.exe", "mpam-fe.msp", "mpam-fe.msi"}
            File.WriteAllText(Ziel & Name, "")
        Next
        ' The files were made today and the publication was yesterday, so nothing is fetched again
        ' and the files stay.
        Assert.False(Liste.DefUpdateNeuHerunterladen("mpam-fe.exe", Date.Today.AddDays(-1)))
        Assert.True(File.Exists(Ziel & "mpam-fe.exe"))
        ' A publication after the files were made asks for a new download and removes the .exe
        ' together with its .msp and .msi, leaving Ziel empty.
        Assert.True(Liste.DefUpdateNeuHerunterladen("mpam-fe.exe", Date.Today.AddDays(1)))
        Assert.Empty(Directory.GetFiles(Ziel))
    End Sub

    <Fact>
    Public Sub Doppelte_werden_entfernt_und_SHA1_berechnet()
        Dim Liste As New List(Of String) From {"b", "a", "b"}
        Assert.Equal({"a", "b"}, DeleteDoublicates(Liste))
        Assert.Equal({"a", "b"}, DeleteDoublicates2(Liste))
        ' Both helpers return a new sorted list without repeats and leave the given list as it
        ' was.
        Assert.Equal({"b", "a", "b"}, Liste)

        Dim Datei As String = Path.Combine(NeuerOrdner(), "abc.txt")
        File.WriteAllText(Datei, "abc")
        ' The expected value is the standard SHA-1 digest of "abc", in lower-case hex.
        Assert.Equal("a9993e364706816aba3e25717850c26c9cd0d89d", SHA1(Datei))
        ' A missing file does not throw; the result is just not a 40-digit digest.
        Assert.DoesNotMatch("^[0-9a-f]{40}$", SHA1(Datei & ".fehlt"))
    End Sub

End Class
