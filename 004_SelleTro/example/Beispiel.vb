Imports System.IO
Imports Microsoft.Win32
Imports SelleTro

''' <summary>
''' Uses the SelleTro library as the main program does: sets the registry values it reads, runs the
''' start tasks, scans this machine on an offline catalog, writes the rows to the info file and builds
''' the install folder for the given KB numbers. The program folder is this program's own folder.
''' </summary>
Module Beispiel

    Sub Main(Argumente As String())
        If Argumente.Length < 7 Then
            Console.WriteLine("SelleTroBeispiel <update folder> <DEU|ENU> <portable 0|1> <desktop folder> <programs folder> <catalog> <KB numbers a;b>")
            Environment.Exit(1)
        End If
        Dim Programmordner As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim Sprache As String = UCase(Argumente(1))
        Setzen("Software\Solvaren\BELSATEC.NET", "Installationspfad", Programmordner)
        Setzen("Software\Solvaren\BELSATEC.NET", "Ziel", Argumente(0))
        Setzen("Software\Solvaren\BELSATEC.NET", "GUI", If(Sprache = "DEU", "DEU;1031", "ENU;1033"))
        Setzen("Software\Solvaren\BELSATEC.NET", "Portable", Argumente(2))
        Setzen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Common Desktop", Argumente(3))
        Setzen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Common Programs", Argumente(4))
        Directory.CreateDirectory(Argumente(3))

        AufgabenBeimStartVB()
        UpdateverzeichnisNeuAnlegen()
        Dim Instanz As New BELSATEC_Instanz
        Dim Ziel As String = Instanz.UpdateverzeichnisMitBackShlash
        ' The update list and the exclusions start empty.
        File.AppendAllText(Instanz.UpdatesCSV, "")
        File.AppendAllText(Instanz.ExcludeTXT, "")

        Dim Zeilen As List(Of String) = ScanSoftware(Environment.MachineName, False, Instanz.UpdatesCSV, True, Sprache, Argumente(5), "", False, True, Sprache, False, New List(Of String), New List(Of String))
        File.WriteAllLines(Instanz.InfosTXT, Zeilen)
        Console.WriteLine(Zeilen.Count & " update file(s) found; rows in " & Instanz.InfosTXT)

        ' No download here: the file of each row's download address (column 5) comes from Daten/Downloads.
        For Each Zeile As String In Zeilen
            Dim Datei As String = Path.GetFileName(Zeile.Split(";"c)(5))
            Dim Quelle As String = Path.Combine(Programmordner, "Daten", "Downloads", Datei)
            If File.Exists(Quelle) AndAlso Not File.Exists(Path.Combine(Ziel, Datei)) Then File.Copy(Quelle, Path.Combine(Ziel, Datei))
        Next

        ' Only KB numbers whose files are in the update folder: DateienKopieren shows a message for a missing one.
        Dim Vorhanden As String() = File.ReadAllLines(Instanz.UpdatesCSV).Select(Function(z) z.Split(";"c)).Where(Function(f) f.Length > 6 AndAlso File.Exists(Path.Combine(Ziel, f(0)))).Select(Function(f) f(6)).ToArray()
        Dim KBNummern As String() = Argumente(6).Split(";"c).Where(Function(k) Vorhanden.Contains(k)).ToArray()
        Console.WriteLine("KB numbers with their files: " & String.Join(";", KBNummern))
        Dim Anzahl As Integer = DateienKopieren(Ziel, String.Join(";", KBNummern))

        Dim Verknüpfung As Object = CreateObject("WScript.Shell").CreateShortcut(Path.Combine(Argumente(3), GetText10(14) & ".lnk"))
        Dim Installationsordner As String = Path.GetDirectoryName(Verknüpfung.TargetPath)
        Console.WriteLine(Anzahl & " update file(s) copied into the install folder " & Installationsordner & " (desktop shortcut to " & Verknüpfung.TargetPath & "):")
        For Each Datei As String In Directory.GetFiles(Installationsordner).OrderBy(Function(d) d)
            Console.WriteLine("  " & Path.GetFileName(Datei))
        Next
        For Each Liste As String In {"SP.csv", "Prereq.csv", "Install.csv", "GUI.txt"}
            If File.Exists(Path.Combine(Installationsordner, Liste)) Then Console.WriteLine(Liste & ": " & String.Join(" | ", File.ReadAllLines(Path.Combine(Installationsordner, Liste))))
        Next
    End Sub

    ''' <summary>Sets an HKLM value under both spellings of the key, as Mono keeps "X" and "X\" apart within one process.</summary>
    Private Sub Setzen(Schlüssel As String, Name As String, Wert As String)
        For Each Form As String In {Schlüssel, Schlüssel & "\"}
            Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(Form)
                Key.SetValue(Name, Wert)
            End Using
        Next
    End Sub

End Module
