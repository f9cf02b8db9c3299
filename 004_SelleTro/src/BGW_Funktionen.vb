' Drives DISM against a Windows image mounted in a folder: adding update packages and drivers,
' listing installed packages, ending the mount with commit or discard, and exporting between ESD
' and WIM. Most methods write a one-command batch file into %TEMP%, then start it hidden through
' the shell and block until it exits. Only bgw_Integration starts DISM directly. The batch files
' are shared state. WIM.bat is overwritten by nearly every method, and WIM_Problem.bat is written
' only by bgw_Commit, bgw_Discard and bgw_Probleme but is run by other methods' catch blocks, so
' one of those three must have run before. Every image command targets MountDir with /image, so
' the image has to be mounted there before integration, listing or unmounting.
Imports System.IO

Public Module BGW_Funktionen

    ''' <summary>
    ''' Used only in the catch block of bgw_Probleme, where it receives the path of WIM_Problem.bat
    ''' with empty arguments.
    ''' </summary>
    Dim Tool As New Tools
    Dim Zähler As Integer = 0
    Private TempVerzProzedurübergreifend As String
    Private Flag As String
    Private KBNr As String
    Private PhysischeDatei As String
    Private Verfahren As String
    Private Downloads(999) As String
    Private Downloadeinträge(9999) As String
    Private Links(999) As String
    Private Titel(999) As String
    Private ID(999) As String
    Private Beschreibungen(999) As String
    Private Veröffentlicht(999) As String
    Private Produkte As New List(Of String)
    Public SpracheDiesesSystem As String = "DEU"

    ''' <summary>
    ''' Updates integrieren
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="MountDir">Das Server-Core-Image welches bereitsgestellt wurde.</param>
    ''' <param name="Update">Das Ausnahmen in der "Exclude_KB.txt" sind.</param>
    ''' <param name="PfadUpdates">Updates, die integriert werden sollten.</param>
    Public Sub bgw_Integration(ByVal PfadDISM As String, ByVal MountDir As String, ByVal Update As String, ByVal PfadUpdates As String)

        ' Decides whether one package may be added. It reads the exclusion list in PfadUpdates and
        ' runs DISM /add-package only when no entry matches the package path in Update. The
        ' package path is appended to the command as given, so a caller must quote it if it
        ' contains spaces.
        Dim DISM As String = PfadDISM
        Dim sMountverzeichnis As String = MountDir
        Dim bAusnahme As Boolean

        Dim sUpdate As String = Update
        Dim ProzedurVerz As String = PfadUpdates
        Dim Aufruf As String
        Dim Integration As ProcessStartInfo
        Dim Starten As Process

        ' The surrounding quotes keep a mount path with spaces, such as C:\Mount Dir, together as
        ' one DISM argument.
        sMountverzeichnis = """" + sMountverzeichnis + """"

        'Pfade löschen
        If (File.Exists(Environment.GetEnvironmentVariable("temp").ToString & "\Integration.bat")) = True Then
            File.Delete(Environment.GetEnvironmentVariable("temp").ToString & "\Integration.bat")
        End If

        If File.Exists(Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt") = True Then
            File.Delete(Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt")
        End If

        ' ************************************************************
        ' Wenn Update in der txt-Datei "Nicht integrieren" vorhanden ist, 
        ' gibt es kein integrieren
        ' ************************************************************

        ' Öffnen der externen Datei mittels Microsoft.VisualBasic.FileIO.TextFieldParser
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser((Path.Combine(ProzedurVerz, "Exclude_KB.txt")))
            ' Each row is split at semicolons, and only the first field is compared. If
            ' Exclude_KB.txt is missing, opening it throws before DISM is started, and nothing in
            ' this method catches that.
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            MyReader.SetDelimiters(";")

            ' The loop stops at the first matching row. An empty list leaves bAusnahme False, so
            ' the package is added.
            While Not MyReader.EndOfData

                ' aktuelle Datenzeile einlesen und in string-Liste übergeben
                Dim currentRow = MyReader.ReadFields()

                ' This is a case-insensitive test for "kb" plus the entry, not followed by a further
                ' digit. For example, entry "1234567" matches "...\windows10.0-kb1234567-x64.msu",
                ' while entry "12345" does not.
                If Text.RegularExpressions.Regex.IsMatch(sUpdate, "kb" & Text.RegularExpressions.Regex.Escape(currentRow(0)) & "(?!\d)", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    bAusnahme = True
                    Exit While
                End If

            End While
        End Using


        If Not bAusnahme Then

            ' Example: MountDir C:\Mount and Update C:\Upd\windows10.0-kb1234567-x64.msu give
            ' /image:"C:\Mount" /add-package /packagepath:C:\Upd\windows10.0-kb1234567-x64.msu.
            Aufruf = "/image:" & sMountverzeichnis & " /add-package /packagepath:" & sUpdate

            ' DISM runs directly with the arguments here, not through a batch file, in a hidden
            ' window.
            Integration = New ProcessStartInfo With {.FileName = DISM, .Arguments = Aufruf, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Integration)
            ' Blocking here means a caller looping over packages never runs two DISM processes on
            ' the same image at once. The exit code is not read.
            Starten.WaitForExit()

        Else

        End If

    End Sub

    ''' <summary>
    ''' Das geänderte Image wird abgeschlossen. (Schreibgesichert)
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="MountDir">Das Server-Core-Image welches bereitsgestellt wurde.</param>
    Public Sub bgw_Commit(ByVal PfadDISM As String, ByVal MountDir As String)

        ' Unmounts the image and keeps the changes. It writes three batch files into %TEMP%:
        ' WIM.bat with /commit, and WIM_Cleanup.bat and WIM_Problem.bat, both with /cleanup-Wim.
        ' Each writer opens with append False, so any earlier file of the same name is replaced.
        Dim DISM As String = PfadDISM
        Dim sMountverzeichnis As String = MountDir
        Dim Commit As String
        Dim Cleanup As String
        Dim Cleanup_PopUp As String

        Dim datei As System.IO.StreamWriter

        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)
        Dim dateiProblem As System.IO.StreamWriter
        dateiProblem = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat", False, System.Text.Encoding.UTF8)
        Dim dateiCleanup As System.IO.StreamWriter
        dateiCleanup = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Cleanup.bat", False, System.Text.Encoding.UTF8)
        Dim Änderung As New System.Text.StringBuilder
        Dim ÄnderungProblem As New System.Text.StringBuilder
        Dim ÄnderungCleanup As New System.Text.StringBuilder

        sMountverzeichnis = """" + sMountverzeichnis + """"

        ' Example: MountDir C:\Mount gives /Unmount-Wim /Mountdir:"C:\Mount" /commit.
        Commit = "/Unmount-Wim /Mountdir:" & sMountverzeichnis & " /commit"
        Cleanup_PopUp = "/cleanup-Wim"
        Cleanup = "/cleanup-Wim"


        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Commit)
        ' The written line is the quoted DISM path followed by the command, so a DISM path
        ' containing spaces still starts the right executable.
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()
        dateiProblem.WriteLine("@echo off")
        dateiProblem.WriteLine("cls")
        ÄnderungProblem.Append("""" & DISM & """")
        ÄnderungProblem.Append(" " & Cleanup_PopUp)
        dateiProblem.WriteLine(ÄnderungProblem.ToString)
        dateiProblem.Flush()
        dateiProblem.Dispose()
        dateiProblem.Close()
        dateiCleanup.WriteLine("@echo off")
        dateiCleanup.WriteLine("cls")
        ÄnderungCleanup.Append("""" & DISM & """")
        ÄnderungCleanup.Append(" " & Cleanup)
        dateiCleanup.WriteLine(ÄnderungCleanup.ToString)
        dateiCleanup.Flush()
        dateiCleanup.Dispose()
        dateiCleanup.Close()


        ' Order: commit the mount, clear stale mount records, then delete the mount folder with
        ' everything in it. An exception at any step, for example a file in the folder that cannot
        ' be deleted, runs WIM_Problem.bat instead.
        Try
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            ' The batch exit code is not checked, so the cleanup and the folder deletion run
            ' whatever the commit returned.
            Starten.WaitForExit()

            Programm = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Cleanup.bat"
            Argumente = ""
            Ausführen = New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            ' This uses the raw MountDir because sMountverzeichnis now carries quote characters
            ' that only belong on the command line.
            Dim oMountPath As DirectoryInfo = New DirectoryInfo(MountDir)
            If oMountPath.Exists Then
                oMountPath.Delete(True)
                oMountPath = Nothing
            End If

        Catch ex As Exception
            ' WIM_Problem.bat was rewritten earlier in this method, so the catch always runs a
            ' /cleanup-Wim for the current DISM path.
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()
        End Try

    End Sub


    ''' <summary>
    ''' Pakete aus dem WIM auflisten
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="MountDir">Das Server-Core-Image welches bereitsgestellt wurde.</param>
    Public Sub bgw_Pakete(ByVal PfadDISM As String, ByVal MountDir As String)

        ' Writes the table of installed packages to %TEMP%\Integration.txt and opens that file for
        ' viewing. This is done through a generated Integration.bat rather than by starting DISM
        ' directly.
        Dim DISM As String = PfadDISM
        Dim sMountverzeichnis As String = MountDir


        sMountverzeichnis = """" + sMountverzeichnis + """"


        ' The bare dism.exe is found through the pushd into DISM's folder that the batch runs
        ' first. The >> redirect appends, which is why both output files are deleted beforehand.
        ' Example: /image:"C:\Mount" /get-packages /format:table >>"%TEMP%\Integration.txt".
        Dim dism_call As String = "dism.exe /image:" & sMountverzeichnis & " /get-packages /format:table >>""" & Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt"""

        ' Pfade und Datein löschen, wenn vorhanden
        ' ----------------------------------------

        If (File.Exists(Environment.GetEnvironmentVariable("temp").ToString & "\Integration.bat")) = True Then
            File.Delete(Environment.GetEnvironmentVariable("temp").ToString & "\Integration.bat")
        End If

        If File.Exists(Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt") = True Then
            File.Delete(Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt")
        End If


        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\Integration.bat", False, System.Text.Encoding.UTF8)

        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        ' Switches the batch's working folder to DISM's folder so the bare dism.exe on the next
        ' line resolves to PfadDISM's executable.
        datei.WriteLine("pushd " & Path.GetDirectoryName(DISM))
        datei.WriteLine(dism_call)
        ' In cmd's start, the first quoted argument is the window title. The empty "" title is
        ' needed so that the quoted text-file path is taken as the file to open with its
        ' associated program.
        datei.WriteLine("start """" """ & Environment.GetEnvironmentVariable("temp").ToString + "\Integration.txt""")

        ' Closing flushes the writer, so the batch is complete on disk before it is started.
        datei.Close()
        datei = Nothing

        Try

            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\Integration.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            ' This waits only for the batch. start returns without waiting for the viewer it
            ' opened.
            Starten.WaitForExit()

        Catch ex As Exception
            ' This method does not write WIM_Problem.bat. It runs whatever an earlier bgw_Commit,
            ' bgw_Discard or bgw_Probleme left in %TEMP%.
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()
        End Try


    End Sub

    ''' <summary>
    ''' Änderungen im Image verwerfen
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="MountDir">Das Server-Core-Image welches bereitsgestellt wurde.</param>
    Public Sub bgw_Discard(ByVal PfadDISM As String, ByVal MountDir As String)

        ' Unmounts the image and throws away its changes. It uses the same three batch files and
        ' the same run order as bgw_Commit, but with /discard and a retry path in the catch.
        Dim DISM As String = PfadDISM
        Dim sMountverzeichnis As String = MountDir
        Dim Discard As String
        Dim Cleanup As String
        Dim Cleanup_PopUp As String

        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)
        Dim dateiProblem As System.IO.StreamWriter
        dateiProblem = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat", False, System.Text.Encoding.UTF8)
        Dim dateiCleanup As System.IO.StreamWriter
        dateiCleanup = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Cleanup.bat", False, System.Text.Encoding.UTF8)
        Dim Änderung As New System.Text.StringBuilder
        Dim ÄnderungProblem As New System.Text.StringBuilder
        Dim ÄnderungCleanup As New System.Text.StringBuilder

        sMountverzeichnis = """" + sMountverzeichnis + """"
        ' PfadDISM is replaced by the system's own dism.exe under %windir%\system32, so every
        ' batch file this method writes uses that copy whatever the caller passed.
        DISM = Path.Combine(Environment.GetEnvironmentVariable("windir").ToString, "system32\dism.exe")
        ' Example: MountDir C:\Mount gives /Unmount-Wim /Mountdir:"C:\Mount" /discard.
        Discard = "/Unmount-Wim /Mountdir:" & sMountverzeichnis & " /discard"
        Cleanup_PopUp = "/cleanup-Wim"
        Cleanup = "/cleanup-Wim"


        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Discard)
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()
        dateiProblem.WriteLine("@echo off")
        dateiProblem.WriteLine("cls")
        ÄnderungProblem.Append("""" & DISM & """")
        ÄnderungProblem.Append(" " & Cleanup_PopUp)
        dateiProblem.WriteLine(ÄnderungProblem.ToString)
        dateiProblem.Flush()
        datei.Dispose()
        dateiProblem.Close()
        dateiCleanup.WriteLine("@echo off")
        dateiCleanup.WriteLine("cls")
        ÄnderungCleanup.Append("""" & DISM & """")
        ÄnderungCleanup.Append(" " & Cleanup)
        dateiCleanup.WriteLine(ÄnderungCleanup.ToString)
        dateiCleanup.Flush()
        dateiCleanup.Dispose()
        dateiCleanup.Close()

        ' Discard first, then clear stale mount records, then delete the mount folder. Exit codes
        ' are not read, so each step follows the one before regardless of its result.
        Try

            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Programm = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Cleanup.bat"
            Argumente = ""
            Ausführen = New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Dim oMountPath As DirectoryInfo = New DirectoryInfo(MountDir)
            If oMountPath.Exists Then
                oMountPath.Delete(True)
                oMountPath = Nothing
            End If

        Catch ex As Exception
            ' Recovery path: clear mount records, repeat the discard from WIM.bat, and then try
            ' the folder deletion again. An exception thrown inside this catch propagates to the
            ' caller.
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            ' WIM.bat still holds the discard command written above, so this is a second discard
            ' attempt made after the cleanup.
            Programm = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Argumente = ""
            Ausführen = New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Dim oMountPath As DirectoryInfo = New DirectoryInfo(MountDir)
            If oMountPath.Exists Then
                oMountPath.Delete(True)
                oMountPath = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Das Image wird ohne Änderungen ausgehängt und die Mount-Punkte werden bereinigt.
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="MountDir">Das Server-Core-Image welches bereitsgestellt wurde.</param>
    Public Sub bgw_Probleme(ByVal PfadDISM As String, ByVal MountDir As String)

        ' Unmounts with /discard and then runs /cleanup-Wim, for recovering from a failed state.
        ' Unlike bgw_Discard, it writes only WIM.bat and WIM_Problem.bat, and WIM_Problem.bat
        ' serves as the normal cleanup step here.
        Dim DISM As String = PfadDISM
        Dim sMountverzeichnis As String = MountDir

        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)
        Dim dateiProblem As System.IO.StreamWriter
        dateiProblem = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat", False, System.Text.Encoding.UTF8)
        Dim Änderung As New System.Text.StringBuilder
        Dim ÄnderungProblem As New System.Text.StringBuilder

        sMountverzeichnis = """" + sMountverzeichnis + """"
        ' As in bgw_Discard, the system dism.exe under %windir%\system32 replaces PfadDISM.
        DISM = Path.Combine(Environment.GetEnvironmentVariable("windir").ToString, "system32\dism.exe")
        Dim Discard As String = "/Unmount-Wim /Mountdir:" & sMountverzeichnis & " /discard"
        Dim Cleanup As String = "/cleanup-Wim"


        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Discard)
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()
        dateiProblem.WriteLine("@echo off")
        dateiProblem.WriteLine("cls")
        ÄnderungProblem.Append("""" & DISM & """")
        ÄnderungProblem.Append(" " & Cleanup)
        dateiProblem.WriteLine(ÄnderungProblem.ToString)
        dateiProblem.Flush()
        datei.Dispose()
        dateiProblem.Close()


        ' Both batches run in sequence, followed by the recursive deletion of the raw MountDir.
        ' Because sMountverzeichnis is quoted, it is not usable as a folder path here.
        Try
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Programm = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Argumente = ""
            Ausführen = New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Dim oMountPath As DirectoryInfo = New DirectoryInfo(MountDir)
            If oMountPath.Exists Then
                oMountPath.Delete(True)
                oMountPath = Nothing
            End If

        Catch ex As Exception
            ' On any exception, the cleanup batch is handed to Tool.ProgrammAusführen instead of
            ' being started inline.
            Tool.ProgrammAusführen(Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat", "")
        End Try

    End Sub

    ''' <summary>
    ''' Treiber ins Image integrieren
    ''' </summary>
    Public Sub bgw_TreiberIntegrieren(ByVal PfadDISM As String, ByVal MountDir As String, ByVal Index As String, ByVal Treiber As String, ByVal PfadTreiber As String)

        ' Adds the driver in Treiber to the image at MountDir through WIM.bat, allowing unsigned
        ' drivers. PfadTreiber is copied but not used in the command.
        Dim DISM As String = PfadDISM
        Dim Aufruf As String
        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)
        Dim Änderung As New System.Text.StringBuilder
        Dim sMountverzeichnis As String = MountDir
        ' Index must be numeric text. CInt throws for a value such as "abc", and because this
        ' happens outside the Try, the caller receives the exception.
        Dim iIndex As Integer = CInt(Index)
        Dim sTreiber As String = Treiber
        Dim sPfadTreiber As String = PfadTreiber


        ' MountDir and Treiber are written without quotes, so a path containing spaces would split
        ' into separate arguments in the batch. Example: /Image:C:\Mount /add-driver
        ' /driver:C:\Drv\net.inf /forceunsigned.
        Aufruf = "/Image:" & sMountverzeichnis & " /add-driver /driver:" & sTreiber & " /forceunsigned"

        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Aufruf)
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()


        Try

            ' Mount-Verzeichnis erstellen
            Dim oMountPath As DirectoryInfo = New DirectoryInfo(sMountverzeichnis)
            ' The mount folder is created if it is absent, so the folder exists before DISM is
            ' started.
            If Not oMountPath.Exists Then
                oMountPath.Create()
                oMountPath = Nothing
            End If

            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

        Catch ex As Exception
            ' Runs the WIM_Problem.bat that an earlier unmount method left in %TEMP%.
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()
        End Try


    End Sub

    ''' <summary>
    ''' ESD-Datei zu WIM konvertieren
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="PfadWIM">Verzeichnis, wo die WIM-Datei und die ESD-Datei gespeichert ist.</param>
    ''' <param name="IndexImage">Paket das integriert werden soll.</param>
    Public Sub ESD_zu_WIM_konvertieren(ByVal PfadDISM As String, ByVal PfadWIM As String, ByVal PfadESD As String, ByVal IndexImage As String, ByVal Updateverzeichnis As String)

        ' Exports every image in the ESD at PfadESD into a new WIM at PfadWIM. After a successful
        ' export, it deletes the DVD's Install.esd under Updateverzeichnis. Exceptions from
        ' starting the batch are rethrown to the caller.
        If (File.Exists(Environment.GetEnvironmentVariable("temp").ToString & "\WIM.bat")) = True Then
            File.Delete(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat")
        End If

        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)

        Dim Änderung As New System.Text.StringBuilder
        Dim DISM As String = PfadDISM
        Dim Aufruf As String
        Dim WIM As String = PfadWIM
        Dim ESD As String = PfadESD
        Dim Updates As String = Updateverzeichnis

        ' Both paths are quoted for the command line. The raw PfadWIM is kept for the File calls
        ' below.
        WIM = """" + WIM + """"
        ESD = """" + ESD + """"

        ' Siehe PB1107
        Aufruf = "/Export-Image /SourceImageFile:" + ESD + " /All /DestinationImageFile:" + WIM + " /Compress:maximum"
        ' /All exports every index, and /Compress:maximum applies maximum compression. Example:
        ' install.esd and install.wim in C:\DVD\sources give /Export-Image
        ' /SourceImageFile:"C:\DVD\sources\install.esd" /All
        ' /DestinationImageFile:"C:\DVD\sources\install.wim" /Compress:maximum.
        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Aufruf)
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()

        Try
            ' An existing target WIM is removed first, so the export builds a fresh file instead
            ' of adding images to an old one.
            If (File.Exists(PfadWIM)) = True Then File.Delete(PfadWIM)

            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()

            Try

                ' Only DVD\sources\Install.esd under Updateverzeichnis is deleted, whatever
                ' PfadESD named. The deletion follows once the batch has exited with DISM's exit
                ' code 0, and a failed delete is ignored.
                If Starten.ExitCode = 0 Then File.Delete(Path.Combine(Updates, "DVD\sources\Install.esd"))

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Rethrowing with Throw keeps the original stack trace. Only a failure of the ESD
            ' deletion inside the inner Try is swallowed.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' WIM-Datei zu ESD konvertieren
    ''' </summary>
    ''' <param name="PfadDISM">Verzeichnis zur dism.exe </param>
    ''' <param name="PfadWIM">Verzeichnis, wo die WIM-Datei und die ESD-Datei gespeichert ist.</param>
    ''' <param name="IndexImage">Paket das konvertiert werden soll.</param>
    Public Sub WIM_zu_ESD_konvertieren(ByVal PfadDISM As String, ByVal PfadWIM As String, ByVal PfadESD As String, ByVal IndexImage As String)

        ' Exports the single image at IndexImage from the WIM into an ESD, using DISM's recovery
        ' compression. A failure to start the batch runs WIM_Problem.bat.
        Dim datei As System.IO.StreamWriter
        datei = New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)

        Dim Änderung As New System.Text.StringBuilder
        ' The conversion only checks that IndexImage is numeric, throwing outside the Try
        ' otherwise. The original string is what goes into /SourceIndex.
        Dim iIndex As Integer = CInt(IndexImage)
        Dim DISM As String = PfadDISM
        Dim Aufruf As String
        Dim WIM As String = PfadWIM
        Dim ESD As String = PfadESD

        WIM = """" + WIM + """"
        ESD = """" + ESD + """"

        ' Example: PfadWIM C:\img\install.wim, PfadESD C:\img\install.esd and IndexImage "3" give
        ' /Export-Image /SourceImageFile:"C:\img\install.wim" /SourceIndex:3
        ' /DestinationImageFile:"C:\img\install.esd" /Compress:recovery.
        Aufruf = "/Export-Image /SourceImageFile:" + WIM + " /SourceIndex:" + IndexImage + " /DestinationImageFile:" + ESD + " /Compress:recovery"

        datei.WriteLine("@echo off")
        datei.WriteLine("cls")
        Änderung.Append("""" & DISM & """")
        Änderung.Append(" " & Aufruf)
        datei.WriteLine(Änderung.ToString)
        datei.Flush()
        datei.Dispose()
        datei.Close()

        ' *******************************************
        Try
            ' The inner catch only rethrows, so every exception from starting or waiting on the
            ' batch lands in the outer catch.
            Try

                Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
                Dim Argumente As String = ""
                Dim Starten As Process
                Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
                Starten = Process.Start(Ausführen)
                ' The exit code is not read, so a DISM failure inside the batch does not reach the
                ' outer catch. Only exceptions from Process.Start or WaitForExit do.
                Starten.WaitForExit()
            Catch ex As Exception
                Throw
            End Try
        Catch ex As Exception
            ' The WIM_Problem.bat run here comes from an earlier bgw_Commit, bgw_Discard or
            ' bgw_Probleme. This method does not write it.
            Dim Programm As String = Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim Argumente As String = ""
            Dim Starten As Process
            Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
            Starten = Process.Start(Ausführen)
            Starten.WaitForExit()
        End Try


    End Sub

End Module
