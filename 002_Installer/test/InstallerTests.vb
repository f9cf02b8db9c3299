Imports System.IO
Imports Xunit

''' <summary>
''' The Installer's jobs, each played by this test program as a child process (Szenario) in its own
''' program folder with its own registry, windir, temp and event log.
''' </summary>
Public Class InstallerTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own copy of the build
    ''' output. Its registry, event log, windir and temp folders never carry over from another test.
    ''' </summary>
    Private ReadOnly Ordner As String = AusgabeKopieren("installer")

    ''' <summary>Runs the scenario in the program folder and returns its output lines.</summary>
    Private Function Starten(Argumente As String) As String()
        ' MONO_REGISTRY_PATH keeps Mono's emulated HKLM inside the test folder, and
        ' MONO_EVENTLOG_TYPE local: stores event log entries as files there. MONO_IOMAP=all lets
        ' Windows-style backslash paths resolve. windir and temp are created first because the
        ' installer deletes its start and restart files in them.
        Dim Umgebung As New Dictionary(Of String, String) From {
            {"MONO_IOMAP", "all"}, {"MONO_REGISTRY_PATH", Path.Combine(Ordner, "registry")},
            {"MONO_EVENTLOG_TYPE", "local:" & Path.Combine(Ordner, "eventlog")},
            {"windir", Directory.CreateDirectory(Path.Combine(Ordner, "windir")).FullName},
            {"temp", Directory.CreateDirectory(Path.Combine(Ordner, "temp")).FullName}}
        ' Item1 is the child's exit code and Item2 its output. A scenario that throws exits with
        ' 3, so the assert fails and shows that output.
        Dim Ergebnis As Tuple(Of Integer, String) = Kind(Path.Combine(Ordner, "Installer.Tests.exe"), Argumente, Ordner, Umgebung)
        Assert.True(Ergebnis.Item1 = 0, Ergebnis.Item2)
        ' CRLF is folded to LF before splitting. A trailing newline leaves one empty last element,
        ' which Contains ignores.
        Return Ergebnis.Item2.Replace(vbCr, "").Split(CChar(vbLf))
    End Function

    <Fact>
    Public Sub Start_wählt_Sprache_Phase_und_unbeaufsichtigten_Lauf()
        ' The last line of LangUpdate.txt wins and is stored as GUI; Phase none: splash, then welcome.
        File.WriteAllText(Path.Combine(Ordner, "LangUpdate.txt"), "ENU;1033" & vbCrLf & "DEU;1031" & vbCrLf)
        ' "zeigen" prints the first visible welcome or installation window and exits the child
        ' with 0.
        Dim Ausgabe As String() = Starten("zeigen")
        ' The names are joined with ">" in the order the windows opened, so the short-lived splash
        ' appears before the welcome window.
        Assert.Contains("Fenster=frmBegrüßung>frmWillkommen", Ausgabe)
        Assert.Contains("Text=BELSATEC Offline-Installer", Ausgabe)
        Assert.Contains("Passiv=False", Ausgabe)
        ' A separate "lesen" child reads the registry only after the first child has ended.
        Dim Registry As String() = Starten("lesen")
        ' LangUpdate.txt lists ENU;1033 and then DEU;1031; the stored GUI value is the later DEU
        ' line.
        Assert.Contains("GUI=DEU;1031", Registry)
        Assert.Contains("Phase=0", Registry)

        ' Remote.txt and another Phase: unattended, restore point on, RunOnce value and the start
        ' files in windir removed, splash, then the installation window.
        Starten("setzen Phase=2 RunOnce=x Run=y")
        File.WriteAllText(Path.Combine(Ordner, "Remote.txt"), "")
        File.WriteAllText(Path.Combine(Ordner, "windir", "BELSATEC_Start_1.bat"), "")
        ' With Phase 2 and Remote.txt present, the start goes straight from the splash to the
        ' installation window.
        Ausgabe = Starten("zeigen")
        Assert.Contains("Fenster=frmBegrüßung>frmInstallation", Ausgabe)
        Assert.Contains("Passiv=True", Ausgabe)
        Assert.Contains("Wiederherstellungspunkt=True", Ausgabe)
        Assert.False(File.Exists(Path.Combine(Ordner, "windir", "BELSATEC_Start_1.bat")))
        Registry = Starten("lesen")
        ' The RunOnce value is gone, so it reads empty, while the Run value "y" is kept.
        Assert.Contains("RunOnce=", Registry)
        Assert.Contains("Run=y", Registry)
        Assert.Contains("Phase=2", Registry)
    End Sub

    <Fact>
    Public Sub Willkommen_ohne_LangUpdate_englisch_mit_Version_und_schreibt_Pfad_und_Phase()
        ' A fresh start removes the RunOnce autostart value also when there is no Run value.
        Starten("setzen RunOnce=x")
        Dim Ausgabe As String() = Starten("zeigen")
        Assert.Contains("Text=BELSATEC offline installer", Ausgabe)
        Assert.Contains("Label1=Welcome", Ausgabe)
        ' The child runs this same test assembly copied into the folder, so its version is the one
        ' expected after "Version ".
        Assert.Contains("Label3=Version " & GetType(InstallerTests).Assembly.GetName().Version.ToString, Ausgabe)
        Assert.Contains("chkWiederherstellungspunkt=Create a restore point", Ausgabe)
        Assert.Contains("Button1=Next", Ausgabe)
        Assert.Contains("Button2=End", Ausgabe)
        Assert.Contains("Button3=Problems", Ausgabe)
        Assert.Contains("lblÜbersetzer=TranslationOfflineInstaller: Jan Novak and Lena Ford", Ausgabe)
        Dim Registry As String() = Starten("lesen")
        ' With no LangUpdate.txt no language is stored, so GUI reads empty and the texts fall back
        ' to English.
        Assert.Contains("GUI=", Registry)
        Assert.Contains("Phase=0", Registry)
        Assert.Contains("PfadInstallation=" & Ordner, Registry)
        Assert.Contains("RunOnce=", Registry)
    End Sub

    <Fact>
    Public Sub Ohne_Administratorrechte_Hinweis_und_Ende()
        ' The unprivileged user nobody, in an Xvfb of its own, with folders it may write.
        For Each Unterordner As String In {"", "registry", "eventlog", "windir", "temp"}
            ' The empty entry is the test folder itself. Each folder is opened to all users so
            ' that the unprivileged user can write its registry and event log files.
            Process.Start("chmod", "777 """ & Directory.CreateDirectory(Path.Combine(Ordner, Unterordner)).FullName & """").WaitForExit()
        Next
        ' Repeats Starten's variables on one env command line and adds HOME. xvfb-run -a picks a
        ' free display for this user's windows.
        Dim Info As New ProcessStartInfo("runuser", "-u nobody -- env HOME=""" & Ordner & """ MONO_IOMAP=all MONO_REGISTRY_PATH=""" & Path.Combine(Ordner, "registry") &
                                         """ MONO_EVENTLOG_TYPE=local:""" & Path.Combine(Ordner, "eventlog") & """ windir=""" & Path.Combine(Ordner, "windir") &
                                         """ temp=""" & Path.Combine(Ordner, "temp") & """ xvfb-run -a mono Installer.Tests.exe keinadmin") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Ordner}
        Dim Ausgabe As String
        Using Nobody As Process = Process.Start(Info)
            ' The output is read to its end before waiting. A child that fills the redirected pipe
            ' would otherwise block, and the wait would time out.
            Ausgabe = Nobody.StandardOutput.ReadToEnd()
            Assert.True(Nobody.WaitForExit(60000))
            Assert.True(Nobody.ExitCode = 0, Ausgabe)
        End Using
        Assert.Contains("Frage=Please run the installer as administrator.", Ausgabe)
        ' The program ended before the welcome window wrote its folder.
        Assert.Contains("PfadInstallation=", Starten("lesen"))
    End Sub

    <Fact>
    Public Sub Weiter_hält_Wiederherstellungspunkt_fest_und_zeigt_die_Installationslisten()
        File.WriteAllText(Path.Combine(Ordner, "LangUpdate.txt"), "DEU;1031")
        File.WriteAllLines(Path.Combine(Ordner, "SP.csv"), {"sp1.exe;/quiet;de-de;w61"})
        ' Only the first field of each line is listed. The empty parameter and culture columns of
        ' kb2.cab do not matter.
        File.WriteAllLines(Path.Combine(Ordner, "Install.csv"), {"kb1.msu;/quiet;;w61", "kb2.cab;;;w61"})
        ' "weiter" ticks the restore-point box, clicks Next, and on the overview window prints its
        ' entries, counts and last log entry, then clicks End.
        Dim Ausgabe As String() = Starten("weiter")
        Assert.Contains("Wiederherstellungspunkt=True", Ausgabe)
        Assert.Contains("Protokoll=Vor der Installation wird ein Wiederherstellungspunkt angelegt.", Ausgabe)
        Assert.Contains("Text=Übersicht der Installation", Ausgabe)
        ' No Prereq.csv: that phase is empty.
        Assert.Equal({"Service Packs (1)", "    sp1.exe", "Voraussetzungen (0)", "Updates (2)", "    kb1.msu", "    kb2.cab"},
                     Ausgabe.Where(Function(Z) Z.StartsWith("Eintrag=")).Select(Function(Z) Z.Substring(8)))
        ' The order is AnzSP, AnzPrereq, AnzUpdate: 1 service pack, 0 because Prereq.csv is
        ' missing, and 2 updates.
        Assert.Contains("Anzahl=1,0,2", Ausgabe)

        ' "ohne" clears the restore-point box before Next.
        Ausgabe = Starten("weiter ohne")
        Assert.Contains("Wiederherstellungspunkt=False", Ausgabe)
        Assert.Contains("Protokoll=Es wird kein Wiederherstellungspunkt angelegt.", Ausgabe)
    End Sub

    <Fact>
    Public Sub Ende_entfernt_Autostart_und_Neustartdatei()
        ' No C:\Sandbox here: under MONO_IOMAP=all Mono finds such a folder but cannot delete it.
        Directory.CreateDirectory(Path.Combine(Ordner, "temp"))
        ' The restart file in temp must be gone after the End button.
        File.WriteAllText(Path.Combine(Ordner, "temp", "BELSATEC_Neustart.cmd"), "")
        Starten("ende")
        Assert.False(File.Exists(Path.Combine(Ordner, "temp", "BELSATEC_Neustart.cmd")))
        ' The Run value that the scenario wrote while the window was open is removed, so Run reads
        ' empty.
        Assert.Contains("Run=", Starten("lesen"))
    End Sub

    <Fact>
    Public Sub Installationsfenster_deutsch_und_Abbruch_setzt_zurück()
        File.WriteAllText(Path.Combine(Ordner, "LangUpdate.txt"), "DEU;1031")
        ' Phase 3 makes the start open the installation window. Run and RunOnce are set so that
        ' the later cancel has values to remove.
        Starten("setzen Phase=3 Run=x RunOnce=y")
        Dim Ausgabe As String() = Starten("zeigen")
        Assert.Contains("Label2=Installation der Updates", Ausgabe)
        Assert.Contains("Label1=Phase:", Ausgabe)
        Assert.Contains("Label3=Anzahl:", Ausgabe)
        Assert.Contains("Label4=Datei:", Ausgabe)
        Assert.Contains("Label7=Veröffentlicht:", Ausgabe)
        Assert.Contains("Label5=Beschreibung:", Ausgabe)

        ' The scenario clicks the picture and answers its question with Yes. Abbruch then deletes
        ' both autostart values and writes Phase 0.
        Assert.Contains("Frage=Möchten Sie die Installation abbrechen?", Starten("abbruch"))
        Dim Registry As String() = Starten("lesen")
        Assert.Contains("Phase=0", Registry)
        Assert.Contains("Run=", Registry)
        Assert.Contains("RunOnce=", Registry)
    End Sub

    <Fact>
    Public Sub Dritter_Knopf_startet_nach_Ja_Installer2_mit_Phase_4()
        ' Installer2.exe, another program of the install folder: its stand-in (stubs/BELSATEC) records its start in Installer2.log.
        Assert.Contains("Frage=" & New LangInstaller.TranslationOfflineInstaller().GetText("ENU", 111), Starten("problem"))
        ' Answering Yes to the third button's question stores Phase 4.
        Assert.Contains("Phase=4", Starten("lesen"))
        ' The second program starts in its own process, so its log is polled for up to ten
        ' seconds.
        Dim Bis As Date = Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Ordner, "Installer2.log")) OrElse Now > Bis
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(Path.Combine(Ordner, "Installer2.log")))
    End Sub

    <Fact>
    Public Sub Texttabelle_Fehler_für_andere_Sprache_und_Ersatztext()
        Dim Sprache As New LangInstaller.TranslationOfflineInstaller
        Assert.Equal("Weiter", Sprache.GetText("deu", 8))
        ' Index 15 is in neither table, so each language returns its own fallback text.
        Assert.Equal("Keine Angabe", Sprache.GetText("DEU", 15))
        Assert.Equal("Not specified", Sprache.GetText("ENU", 15))
        ' An unsupported language returns "Fehler", not a table's fallback.
        Assert.Equal("Fehler", Sprache.GetText("FRA", 8))
        Assert.Equal("", Sprache.Übersetzer("DEU"))
    End Sub

End Class
