Imports System.IO
Imports Xunit

''' <summary>
''' Jobs 3 to 5: the sequence file, the install folder with its desktop shortcut (WScript.Shell
''' stand-in), the start and setup tasks and the clean-up.
''' </summary>
Public Class UpdateordnerTests

    ''' <summary>
    ''' Lauf.Setzen writes values under this key both with and without the trailing "\".
    ''' </summary>
    Private Const Belsatec As String = "Software\Solvaren\BELSATEC.NET"
    Private Const Ordner As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders"

    Private Shared ReadOnly Laufzeitdateien As String() = {"1031.txt", "1033.txt", "LangUpdate.txt", "Autorun.inf", "Starter.exe", "Installer.exe", "Installer2.exe", "TaskbarLib.dll",
        "Installer.exe.manifest", "Starter.exe.manifest", "Interop.WUApiLib.dll", "Lang.dll", "LangInstaller.dll"}

    ''' <summary>A property of a shortcut file written by the WScript.Shell stand-in.</summary>
    Private Shared Function Verknüpfung(Datei As String, Eigenschaft As String) As String
        ' Reads the shortcut file as "Name=value" lines and returns the text after "=". For
        ' example, "TargetPath=C:\x\Starter.exe" yields "C:\x\Starter.exe". First throws if the
        ' property is absent.
        Return File.ReadAllLines(Datei).First(Function(z) z.StartsWith(Eigenschaft & "=")).Substring(Eigenschaft.Length + 1)
    End Function

    ''' <summary>An update folder with Updates.csv rows "file;parameter;OS folder;culture;phase;description;KB;date;title;link".</summary>
    Private Shared Function Updateordner(ParamArray Zeilen As String()) As String
        ' The trailing "/" lets callers append file names directly.
        Dim Ziel As String = NeuerOrdner("updates") & "/"
        File.WriteAllLines(Path.Combine(Ziel, "Updates.csv"), Zeilen)
        For Each Zeile As String In Zeilen
            ' Each row's file column gets a one-byte file, so the copy steps find every listed
            ' update.
            File.WriteAllText(Path.Combine(Ziel, Zeile.Split(";"c)(0)), "x")
        Next
        Return Ziel
    End Function

    <Fact>
    Public Sub Sequenz_schreiben_legt_die_seq_Datei_an_und_trägt_sie_ein()
        Using Umgebung As New Lauf()
            Dim Ziel As String = Updateordner("a.msu;/quiet /norestart;win1164;DEU;update;A;5034441;09.01.2024;Titel A;l",
                                              "b.msu;/quiet;win1164;DEU;update;B;5034442;09.01.2024;Titel B;l",
                                              "c.msu;/quiet;win1164;DEU;update;C;5034443;09.01.2024;Titel C;l")
            Dim Programm As String = NeuerOrdner("programm")
            Lauf.Setzen(Belsatec, "Ziel", Ziel)
            Lauf.Setzen(Belsatec, "Installationspfad", Programm)
            ' Only the last line of Sequenz.csv counts; its file names are matched with the file column.
            File.WriteAllLines(Path.Combine(Umgebung.Temp, "Sequenz.csv"), {"c.msu", "b.msu;a.msu"})
            ' The seq file takes the names on the last Sequenz.csv line in that line's order, b
            ' then a. Each row is rebuilt as "file;parameter;culture;OS folder", so the a.msu row
            ' becomes "a.msu;/quiet /norestart;DEU;win1164".
            Sequenz_schreiben("Paket.seq", GetText10(5), "Zwei Updates", "9000001", "Paket", "https://support.example/9000001")
            Assert.Equal({"b.msu;/quiet;DEU;win1164", "a.msu;/quiet /norestart;DEU;win1164"}, File.ReadAllLines(Path.Combine(Ziel, "Paket.seq")))
            ' The sequence is added to Updates.csv as its own row, with "seq" in both the
            ' parameter and OS folder columns, phase "prereq" and today's short date.
            Assert.Equal("Paket.seq;seq;seq;DEU;prereq;Zwei Updates;9000001;" & Now.ToShortDateString & ";Paket;https://support.example/9000001", File.ReadAllLines(Path.Combine(Ziel, "Updates.csv")).Last())
            Assert.Equal({"Paket.seq"}, File.ReadAllLines(Path.Combine(Ziel, "Exclude.txt")))
            ' The seq file is also listed in ExcludeKill.txt in the program folder.
            Assert.Equal({"Paket.seq"}, File.ReadAllLines(Path.Combine(Programm, "ExcludeKill.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub DateienKopieren_baut_den_Installationsordner_und_AufgabenBeimStartVB_räumt_ihn_weg()
        Using Umgebung As New Lauf()
            Dim Ziel As String = Updateordner("sp.exe;/q;win1164;DEU;sp;S;111;09.01.2024;S;l",
                                              "pre.msu;/quiet;win1164;DEU;prereq;P;222;09.01.2024;P;l",
                                              "upd.msu;/quiet;win1164;DEU;update;U;333;09.01.2024;U;l",
                                              "Paket.seq;seq;seq;DEU;update;Q;444;09.01.2024;Q;l",
                                              "andere.msu;/quiet;win1164;DEU;update;X;555;09.01.2024;X;l")
            File.WriteAllLines(Path.Combine(Ziel, "Paket.seq"), {"x.msu;/quiet;DEU;win1164"})
            File.WriteAllText(Path.Combine(Ziel, "x.msu"), "x")
            Dim Programm As String = NeuerOrdner("programm")
            For Each Datei As String In Laufzeitdateien
                File.WriteAllText(Path.Combine(Programm, Datei), Datei)
            Next
            Lauf.Setzen(Belsatec, "Ziel", Ziel)
            Lauf.Setzen(Belsatec, "Installationspfad", Programm)
            Lauf.Setzen(Belsatec, "Portable", "0")
            Lauf.Setzen(Ordner, "Common Desktop", Umgebung.Desktop)
            Dim Link As String = Path.Combine(Umgebung.Desktop, GetText10(14) & ".lnk")

            ' Five matches the four rows for KBs 111, 222, 333 and 444 plus the x.msu listed in
            ' Paket.seq.
            Assert.Equal(5, DateienKopieren(Ziel, "111;222;333;444"))
            ' The install folder is found through the desktop shortcut's target, and its parent
            ' must be the temp folder.
            Dim Erster As String = Path.GetDirectoryName(Verknüpfung(Link, "TargetPath"))
            Assert.Equal(Umgebung.Temp, Path.GetDirectoryName(Erster))
            Assert.Equal({"sp.exe;/q;DEU;win1164"}, File.ReadAllLines(Path.Combine(Erster, "SP.csv")))
            Assert.Equal({"pre.msu;/quiet;DEU;win1164"}, File.ReadAllLines(Path.Combine(Erster, "Prereq.csv")))
            ' Update and seq rows both go to Install.csv. The seq row keeps "seq" in its OS folder
            ' column, giving "Paket.seq;seq;DEU;seq".
            Assert.Equal({"upd.msu;/quiet;DEU;win1164", "Paket.seq;seq;DEU;seq"}, File.ReadAllLines(Path.Combine(Erster, "Install.csv")))
            ' GUI.txt holds the GUI value that Lauf writes to the registry.
            Assert.Equal({"DEU;1031"}, File.ReadAllLines(Path.Combine(Erster, "GUI.txt")))
            For Each Datei As String In Laufzeitdateien.Concat({"sp.exe", "pre.msu", "upd.msu", "Paket.seq", "x.msu", "Updates.csv"})
                Assert.True(File.Exists(Path.Combine(Erster, Datei)), Datei)
            Next
            Assert.False(File.Exists(Path.Combine(Erster, "andere.msu")))

            ' A second run removes the folder of the first.
            Assert.Equal(1, DateienKopieren(Ziel, "333"))
            ' The shortcut now points into the second build folder.
            Dim Zweiter As String = Path.GetDirectoryName(Verknüpfung(Link, "TargetPath"))
            Assert.False(Directory.Exists(Erster))
            Assert.True(File.Exists(Path.Combine(Zweiter, "upd.msu")))

            ' The start: LangUpdate.txt in the current folder, Ziel ends with "\", the last build folder goes.
            Lauf.Setzen(Belsatec, "Ziel", Ziel.TrimEnd("/"c))
            AufgabenBeimStartVB()
            Assert.Equal({"DEU;1031"}, File.ReadAllLines(Path.Combine(Umgebung.Arbeitsordner, "LangUpdate.txt")))
            ' Reads through the key spelled with "\" and expects a trailing "\" to have been added
            ' to Ziel.
            Assert.Equal(Ziel.TrimEnd("/"c) & "\", Lauf.Lesen(Belsatec & "\", "Ziel"))
            Assert.False(Directory.Exists(Zweiter))
            ' The start tasks remove the install shortcut together with the last build folder.
            Assert.False(File.Exists(Link))
        End Using
    End Sub

    <Fact>
    Public Sub NichtNotwendigeDateienAufräumen_löscht_Arbeitsdateien_und_die_Verknüpfung_samt_Ziel()
        Using Umgebung As New Lauf()
            For Each Datei As String In {"WimInfo.txt", "Partition.txt", "Sequenz.csv", "Bleibt.txt"}
                File.WriteAllText(Path.Combine(Umgebung.Temp, Datei), "x")
            Next
            Dim Gebaut As String = NeuerOrdner("gebaut")
            Dim Link As String = Path.Combine(Umgebung.Desktop, GetText10(4) & ".lnk")
            ' The cleanup deletes this shortcut and also the folder that holds its target.
            CreateShortcut(Link, Path.Combine(Gebaut, "Starter.exe"))
            NichtNotwendigeDateienAufräumen()
            Assert.Equal({"Bleibt.txt"}, Directory.GetFiles(Umgebung.Temp).Select(Function(d) Path.GetFileName(d)))
            Assert.False(File.Exists(Link))
            Assert.False(Directory.Exists(Gebaut))
        End Using
    End Sub

    <Fact>
    Public Sub AufgabenBeimSetup_legt_Startmenü_und_Desktop_oder_die_portable_Verknüpfung_an()
        Using Umgebung As New Lauf()
            Dim Programme As String = NeuerOrdner("programme")
            Dim Basis As String = NeuerOrdner("basis")
            Dim Installation As String = Basis & "\BELSATEC"
            Lauf.Setzen(Ordner, "Common Programs", Programme)
            Lauf.Setzen(Ordner, "Common Desktop", Umgebung.Desktop)
            Lauf.Setzen(Belsatec, "Installationspfad", Installation)

            Lauf.Setzen(Belsatec, "Portable", "0")
            AufgabenBeimSetup(Installation)
            Dim Startmenü As String = Path.Combine(Programme, "Get WSUS Content.NET")
            ' The non-portable setup creates ten shortcuts in the start-menu folder.
            Assert.Equal(10, Directory.GetFiles(Startmenü, "*.lnk").Length)
            Dim Desktop As String = Path.Combine(Umgebung.Desktop, "Get WSUS Content.NET.lnk")
            Assert.Equal(Installation & "\BELSATEC.exe", Verknüpfung(Desktop, "TargetPath"))
            Assert.Equal(Installation & "\BELSATEC.exe,0", Verknüpfung(Desktop, "IconLocation"))
            Assert.Equal(Installation, Verknüpfung(Desktop, "WorkingDirectory"))
            ' A web address gets the network icon of the install folder.
            Assert.Equal(Installation & "\HP-Network.ico", Verknüpfung(Path.Combine(Startmenü, GetText10(6) & ".lnk"), "IconLocation"))
            ' Without portable mode, no shortcut is written beside the install folder.
            Assert.False(File.Exists(Path.Combine(Basis, "Get WSUS Content.NET Portable.lnk")))

            ' Portable: one shortcut beside the install folder.
            Lauf.Setzen(Belsatec, "Portable", "1")
            ' With Portable "1", a shortcut is placed in the parent of the install folder.
            AufgabenBeimSetup(Installation)
            Assert.Equal(Installation & "\BELSATEC.exe", Verknüpfung(Path.Combine(Basis, "Get WSUS Content.NET Portable.lnk"), "TargetPath"))
        End Using
    End Sub

End Class
