Imports System.Globalization
Imports System.IO
Imports Xunit

''' <summary>
''' Every case builds the update folder Ziel and the install folder Installationspfad as fresh
''' folders through Vorbereiten.
''' </summary>
Public Class UpdateverzeichnisTests

    <Fact>
    Public Sub Erfassung_zusätzlicher_Dateien_kopiert_und_trägt_zwei_Zeilen_ein()
        Dim Ziel As String = Updateordner()
        ' A second folder serves as Installationspfad, which holds ExcludeKill.txt, the template
        ' files and Portable.txt.
        Dim Programm As String = Updateordner()
        Vorbereiten("Ziel", Ziel, "Installationspfad", Programm)
        Dim Quelle As String = NeuerOrdner("quelle")
        File.WriteAllText(Path.Combine(Quelle, "tool.exe"), "x")
        Dim Kultur As String = CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName

        ' The file is copied into Ziel; "Windows 7 64bit" becomes win764 and the phase
        ' Vorbereitung becomes prereq; the language is that of the installed UI culture.
        Assert.Equal("ok", Erfassung_zusätzlicher_Dateien(Path.Combine(Quelle, "tool.exe"), Ziel, "Windows 7 64bit", "/q", "Vorbereitung", "Werkzeug", "123", "01.01.2024", "http://x", "Titel"))
        Assert.Equal("x", File.ReadAllText(Ziel & "tool.exe"))
        ' Two rows are written, the second carrying the sister system w2k8R264 in column 3.
        Assert.Equal({"tool.exe;win764;win764;" & Kultur & ";prereq;Werkzeug;123;01.01.2024;Titel;http://x",
                      "tool.exe;win764;w2k8R264;" & Kultur & ";prereq;Werkzeug;123;01.01.2024;Titel;http://x"}, File.ReadAllLines(Ziel & "Updates.csv"))
        ' The copied name is also added to ExcludeKill.txt in the install folder.
        Assert.Equal({"tool.exe"}, File.ReadAllLines(Programm & "ExcludeKill.txt"))

        ' A sequence file is filed under "seq", which has no sister system; an unknown phase stays empty.
        File.WriteAllText(Path.Combine(Quelle, "Paket.seq"), "tool.exe")
        Erfassung_zusätzlicher_Dateien(Path.Combine(Quelle, "Paket.seq"), Ziel, "Windows 7 64bit", "", "Sonstiges", "Paket", "", "", "", "")
        ' The second row takes the sister of "seq", which is "Keine Angabe"; the unknown phase
        ' Sonstiges leaves column 5 empty.
        Assert.Equal({"Paket.seq;seq;seq;" & Kultur & ";;Paket;;;;", "Paket.seq;Keine Angabe;Keine Angabe;" & Kultur & ";;Paket;;;;"},
                     File.ReadAllLines(Ziel & "Updates.csv").Skip(2))
    End Sub

    <Fact>
    Public Sub VeralteteDateienLöschen_behält_nur_gelistete_Dateien()
        Dim Ziel As String = Updateordner()
        Dim Programm As String = Updateordner()
        Dim Temp As String = Vorbereiten("Ziel", Ziel, "Installationspfad", Programm)
        File.WriteAllLines(Programm & "ExcludeKill.txt", {"eigen.exe"})
        ' A scanned row, and a row "UpdateID;file name" as DateienErmitteln writes it.
        File.WriteAllLines(Path.Combine(Temp, "Infos.txt"), {"id;1;l;t;d;http://download.example/office-kb1.cab;Nein", "id2;ndp48.exe"})
        For Each Name As String In {"eigen.exe", "office-kb1.cab", "office-kb1.msp", "office-kb1.msi", "alt.exe", "windows6.1-kb9-x64.cab", "ndp48.exe"}
            File.WriteAllText(Ziel & Name, "")
        Next

        ' The count is that of deleted files: alt.exe and windows6.1-kb9-x64.cab; eigen.exe is
        ' kept by ExcludeKill.txt, and the .msp and .msi of the listed office cab are kept with
        ' it.
        Assert.Equal(2, VeralteteDateienLöschen())
        Assert.Equal({"eigen.exe", "ndp48.exe", "office-kb1.cab", "office-kb1.msi", "office-kb1.msp"},
                     Directory.GetFiles(Ziel).Select(Function(Datei) Path.GetFileName(Datei)).OrderBy(Function(Name) Name, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub VerzeichnisAufbereiten_entpackt_Office_Cabs_neben_sich()
        Dim Ziel As String = Updateordner()
        Vorbereiten("Ziel", Ziel)
        File.WriteAllText(Ziel & "Exclude_KB.txt", "")
        File.WriteAllText(Ziel & "Updates.csv", "")
        Dim Inhalt As String = Path.Combine(NeuerOrdner("inhalt"), "patch.msp")
        File.WriteAllText(Inhalt, "msp")
        For Each Cab As String In {"office-kb1.cab", "windows6.1-kb2-x64.cab"}
            ' gcab -c -n packs patch.msp into each cab without its folder path; both cabs hold the
            ' same file.
            Using Packer As Process = Process.Start(New ProcessStartInfo("gcab", "-c -n """ & Ziel & Cab & """ """ & Inhalt & """") With {.UseShellExecute = False})
                Packer.WaitForExit()
            End Using
        Next

        Assert.Equal("ok", VerzeichnisAufbereiten())
        ' The unpacked file takes the cab's name, so patch.msp lands as office-kb1.msp beside the
        ' cab; the Windows cab is not unpacked.
        Assert.Equal("msp", File.ReadAllText(Ziel & "office-kb1.msp"))
        Assert.False(File.Exists(Ziel & "windows6.1-kb2-x64.msp"))
        ' Each unpacked office cab is appended to Exclude_KB.txt.
        Assert.Equal({"office-kb1.cab"}, File.ReadAllLines(Ziel & "Exclude_KB.txt"))
        ' Without an .msi beside it the cab is not done: a second run unpacks it again over the .msp.
        VerzeichnisAufbereiten()
        ' The second run appends the name again, so the list now holds it twice.
        Assert.Equal({"office-kb1.cab", "office-kb1.cab"}, File.ReadAllLines(Ziel & "Exclude_KB.txt"))
    End Sub

    <Fact>
    Public Sub UpdateverzeichnisNeuAnlegen_legt_an_und_ergänzt_nur_fehlende_Dateien()
        Dim Programm As String = Updateordner()
        ' Ziel does not exist yet, so UpdateverzeichnisNeuAnlegen must create it.
        Dim Ziel As String = Path.Combine(NeuerOrdner("daten"), "Updates") & Path.DirectorySeparatorChar
        Vorbereiten("Ziel", Ziel, "Installationspfad", Programm)
        ' These templates sit in the install folder and are copied into Ziel.
        Dim Dateien As String() = {"Exclude.txt", "msvcp60.dll", "Updates.csv", "Exclude_KB.txt", "Windows_11_2025-03_Update.seq", "Windows_11_2025-04_x64.seq"}
        For Each Name As String In Dateien
            File.WriteAllText(Programm & Name, "neu")
        Next

        Assert.Equal("ok", UpdateverzeichnisNeuAnlegen())
        Assert.All(Dateien, Sub(Name) Assert.Equal("neu", File.ReadAllText(Ziel & Name)))
        File.WriteAllText(Ziel & "Updates.csv", "eigene Zeile")
        File.Delete(Ziel & "Exclude.txt")
        ' Only missing files are copied: the edited Updates.csv stays, and the deleted Exclude.txt
        ' comes back.
        UpdateverzeichnisNeuAnlegen()
        Assert.Equal("eigene Zeile", File.ReadAllText(Ziel & "Updates.csv"))
        Assert.Equal("neu", File.ReadAllText(Ziel & "Exclude.txt"))

        ' Portable: the update folder "Updates" in the install folder is made and filled, whatever Ziel says.
        File.WriteAllText(Programm & "Portable.txt", "")
        ' Portable.txt in the install folder sends the copy to its "Updates" subfolder instead of
        ' Ziel.
        UpdateverzeichnisNeuAnlegen()
        Assert.All(Dateien, Sub(Name) Assert.Equal("neu", File.ReadAllText(Path.Combine(Programm, "Updates", Name))))
    End Sub

End Class
