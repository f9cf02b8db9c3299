' Welcome form of the installer, plus the Shared Main entry point that prepares shared state
' before any form opens. Main clears autostart entries when the "Phase" registry value is "0" or
' missing, and picks the GUI language from LangUpdate.txt, falling back to ENU/1033. It then loads
' SpracheGuiArray, detects an unattended run through Remote.txt, and chooses the first form from
' Phase. The Load handler depends on that array already being filled, checks for admin rights, and
' resets Phase to "0". Each button either ends the process, moves on to frmÜbersicht, or hands
' over to Installer2.exe.
Option Strict On
Public Class frmWillkommen

    Dim SpracheGUI As New LangInstaller.TranslationOfflineInstaller
    ''' <summary>
    ''' Cancel path: removes the Run autostart value, the Sandbox folder and the restart script,
    ''' swallowing every failure, then ends the process.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Try
                Using SchlüsselRun As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\")
                    ' Without the False argument DeleteValue throws when the value is missing, and
                    ' the empty Catch then lets the remaining cleanup continue.
                    SchlüsselRun.DeleteValue("BELSATEC")
                End Using
            Catch ex As Exception

            End Try
            ' The Sandbox folder is deleted recursively, and only when VerwendungDISM is False.
            If VerwendungDISM = False Then
                Dim DirInfo As New System.IO.DirectoryInfo("C:\Sandbox")
                If DirInfo.Exists = True Then
                    DirInfo.Delete(True)
                End If
            End If
            ' InStr with CompareMethod.Text is case-insensitive and returns 0 when "Server" is
            ' absent. The two checks are complementary, so exactly one location is tried: %temp%
            ' on client systems, the program folder on servers.
            If InStr(My.Computer.Info.OSFullName, "Server", CompareMethod.Text) = 0 Then
                Try
                    System.IO.File.Delete(System.Environment.GetEnvironmentVariable("temp").ToString + "\BELSATEC_Neustart.cmd")
                Catch ex As Exception

                End Try
            End If
            If InStr(My.Computer.Info.OSFullName, "Server", CompareMethod.Text) > 0 Then
                Try
                    System.IO.File.Delete(My.Application.Info.DirectoryPath + "\BELSATEC_Neustart.cmd")
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' End after Close terminates the whole process, including any other open forms.
        Me.Dispose()
        Me.Close()
        End
    End Sub

    Public Shared Sub Main()
        Dim objekt_Tools As New Tools
        Dim SpracheInstaller As New LangInstaller.TranslationOfflineInstaller
        ' ThreeLetterWindowsLanguageName gives codes such as "ENU" or "DEU" for the installed UI
        ' culture.
        SpracheDiesesOS = My.Computer.Info.InstalledUICulture.ThreeLetterWindowsLanguageName.ToUpper
        Dim Daten_Lesen As Sprache_GUI
        Try
            ' Phase 0 or a missing value means a fresh start, so the Run and RunOnce autostart
            ' entries are removed. A missing Run value is skipped; DeleteValue throws when the
            ' RunOnce value does not exist.
            If objekt_Tools.RegLesen("Software\Solvaren\BELSATEC.NET\", "Phase") = "0" Or
                objekt_Tools.RegLesen("Software\Solvaren\BELSATEC.NET\", "Phase") = Nothing Then
                Try
                    Using SchlüsselRun As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\")
                        SchlüsselRun.DeleteValue("BELSATEC", False)
                    End Using
                    Using SchlüsselRunOnce As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce\")
                        SchlüsselRunOnce.DeleteValue("BELSATEC")
                    End Using
                Catch ex As Exception
                    ' Trace for a missing RunOnce value: the first Try removes Run, then the
                    ' RunOnce delete throws. This retry's Run delete then throws because the value
                    ' is already gone, so control reaches the outer Catch, which writes Phase "0".
                    Using SchlüsselRun As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\")
                        SchlüsselRun.DeleteValue("BELSATEC")
                    End Using
                    Using SchlüsselRunOnce As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce\")
                        SchlüsselRunOnce.DeleteValue("BELSATEC")
                    End Using
                End Try
            End If
        Catch ex As Exception
            ' Phase "0" is written whenever the read or the cleanup above fails.
            objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "Phase", "0")
        End Try
        Try
            ' This compares the version as numbers, so "10.0.19045.0" counts as 6.0 and higher.
            If New Version(My.Computer.Info.OSVersion) >= New Version(6, 0) Then VistaUndHöher = True
            ' Each line's first comma field is split on ";" into code and LCID. For example,
            ' "DEU;1031" gives GUI "DEU;1031", SpracheDiesesSystem "DEU" and LCIDSprache "1031".
            ' Every line overwrites the previous one, so the last line wins. A missing file or a
            ' field without ";" throws, and the Catch falls back to ENU.
            Using parser As New FileIO.TextFieldParser(My.Application.Info.DirectoryPath + "\LangUpdate.txt")
                parser.TextFieldType = FileIO.FieldType.Delimited
                parser.SetDelimiters(",")
                Dim Felder As String()
                Dim Sprachangabe As String()
                While Not parser.EndOfData
                    Felder = parser.ReadFields()
                    Sprachangabe = Split(Felder(0), ";")
                    objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "GUI", Sprachangabe(0) + ";" + Sprachangabe(1))
                    SpracheDiesesSystem = Sprachangabe(0)
                    LCIDSprache = Sprachangabe(1)
                    KürzelSprache = Sprachangabe(0)
                End While
            End Using
            ' An empty file skips the loop and leaves the language unset, so ENU/1033 is used.
            If SpracheDiesesSystem = "" Or SpracheDiesesSystem = Nothing Then
                SpracheDiesesSystem = "ENU"
                LCIDSprache = "1033"
                KürzelSprache = "ENU"
            End If
            SpracheDiesesSystemVorher = SpracheDiesesSystem
        Catch ex As Exception
            objekt_Tools.EventLog(ex.Message)
            objekt_Tools.EventLog("Selected language: ENU")
            SpracheDiesesSystem = "ENU"
            LCIDSprache = "1033"
            KürzelSprache = "ENU"
            SpracheDiesesSystemVorher = SpracheDiesesSystem
        End Try
        IsPassiveInstallation = False
        ' The GUI strings are read only after the language is fixed, and must be loaded before any
        ' form's Load indexes SpracheGuiArray.
        Daten_Lesen = New Sprache_GUI
        Daten_Lesen.SpracheGUIinArrayEinlesen()
        Try
            ' Remote.txt marks an unattended run. It forces a restore point and removes the
            ' RunOnce value and the BELSATEC_Start_*.bat files in windir.
            If System.IO.File.Exists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Remote.txt")) Then
                IsPassiveInstallation = True
                Austausch_Modulübergreifend.WiederherstellungspunktAnlegen = True
                Try
                    Dim Zielordner As New System.IO.DirectoryInfo(Environment.GetEnvironmentVariable("windir").ToString)
                    Dim RunOnce_Files As System.IO.FileInfo()
                    ' The file list is taken before the registry step. If the RunOnce value is
                    ' missing, Exit Try leaves only the inner Try, so the files are still deleted.
                    RunOnce_Files = Zielordner.GetFiles("BELSATEC_Start_*.bat", System.IO.SearchOption.TopDirectoryOnly)
                    Try
                        Using SchlüsselRunOnce As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce\")
                            SchlüsselRunOnce.DeleteValue("BELSATEC")
                        End Using
                    Catch ex As Exception
                        Exit Try
                    End Try
                    For Each FilesRunOnce In RunOnce_Files
                        ' A failing delete stops the remaining deletions, and the empty outer
                        ' Catch hides the error.
                        System.IO.File.Delete(FilesRunOnce.FullName)
                    Next
                    RunOnce_Files = Nothing
                    Zielordner = Nothing
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            objekt_Tools.EventLog(ex.Message)
        End Try
        Try
            Dim Lese_Reg_Key_Pfad = "Software\Solvaren\BELSATEC.NET\"
            ' When the key is missing, OpenSubKey returns Nothing and GetValue throws, so the
            ' Catch creates the key with Phase "0". A missing value inside an existing key does
            ' not throw.
            Using Reg_Key As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey(Lese_Reg_Key_Pfad)
                Dim Reg_Wert As String
                Reg_Wert = CStr(Reg_Key.GetValue("Phase"))
            End Using
        Catch ex As Exception
            objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET\", "Phase", "0")
        End Try
        Try
            ' Phase "0" or missing opens frmWillkommen after frmBegrüßung. A Phase other than "0"
            ' resumes with frmInstallation.
            If objekt_Tools.RegLesen("Software\Solvaren\BELSATEC.NET\", "Phase") = "0" Or
                 objekt_Tools.RegLesen("Software\Solvaren\BELSATEC.NET\", "Phase") = Nothing Then
                Dim starter As MyPrograminitialization = New MyPrograminitialization(New frmBegrüßung(), New frmWillkommen())
            End If
            If objekt_Tools.RegLesen("Software\Solvaren\BELSATEC.NET\", "Phase") <> "0" Then
                Dim starter As MyPrograminitialization = New MyPrograminitialization(New frmBegrüßung(), New frmInstallation())
            End If
        Catch ex As Exception
            ' Failures in choosing or starting the first form are shown to the user instead of
            ' being logged.
            MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Information")
        End Try
    End Sub

    ''' <summary>
    ''' The two complementary checks copy the checkbox into the shared restore-point flag and log
    ''' text 11 or 12 in the chosen language. The form is then hidden, not closed, and the default
    ''' frmÜbersicht instance is shown.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim objekt_Tools As New Tools
        Dim SpracheInstaller As New LangInstaller.TranslationOfflineInstaller
        If chkWiederherstellungspunkt.Checked = True Then
            Austausch_Modulübergreifend.WiederherstellungspunktAnlegen = True
            objekt_Tools.EventLog(SpracheInstaller.GetText(SpracheDiesesSystem, 11))
        End If
        If chkWiederherstellungspunkt.Checked = False Then
            Austausch_Modulübergreifend.WiederherstellungspunktAnlegen = False
            objekt_Tools.EventLog(SpracheInstaller.GetText(SpracheDiesesSystem, 12))
        End If
        Me.Hide()
        frmÜbersicht.Show()
    End Sub

    Private Sub frmWillkommen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Indices 20–29 and 37 must exist in SpracheGuiArray, which Main fills before this form
        ' loads. Label3 also gets the application version appended.
        Me.Text = SpracheGuiArray(20)
        Label1.Text = SpracheGuiArray(21)
        Label3.Text = SpracheGuiArray(22) & " " & My.Application.Info.Version.ToString
        Label2.Text = SpracheGuiArray(23)
        Label4.Text = SpracheGuiArray(24)
        Label5.Text = SpracheGuiArray(25)
        chkWiederherstellungspunkt.Text = SpracheGuiArray(26)
        Button1.Text = SpracheGuiArray(27)
        Button2.Text = SpracheGuiArray(28)
        lblÜbersetzer.Text = SpracheGuiArray(29)
        Button3.Text = SpracheGuiArray(37)

        Dim objekt_Tools As New Tools

        Try
            ' A non-admin user sees text 10 and the process ends. If IsAdmin itself throws, setup
            ' continues as though the user were an administrator.
            If objekt_Tools.IsAdmin = False Then
                MsgBox(SpracheGUI.GetText(SpracheDiesesSystem, 10), MsgBoxStyle.OkOnly Or MsgBoxStyle.Information Or
                                                    MsgBoxStyle.SystemModal, "Information")
                End
            End If
        Catch ex As Exception

        End Try
        Try
            ' Only Windows 7 (6.1) and later have the taskbar progress interface, and HrInit must
            ' precede its other calls. Reading frmInstallation.Handle forces the default
            ' instance's window handle to exist so its progress display can be cleared.
            If New Version(My.Computer.Info.OSVersion) >= New Version(6, 1) Then
                Dim taskbar As TaskbarLib.TaskbarList
                taskbar = CType(Activator.CreateInstance(Runtime.InteropServices.Marshal.GetTypeFromCLSID(New Guid("56FDF344-FD6D-11D0-958A-006097C9A090"))), TaskbarLib.TaskbarList)
                taskbar.HrInit()
                taskbar.SetProgressState(CInt(frmInstallation.Handle), TaskbarLib.TBPFLAG.TBPF_NOPROGRESS)
            End If
        Catch ex As Exception

        End Try
        ' Each load records the program folder and resets Phase to "0", so a restarted Main begins
        ' fresh unless a later stage changes Phase.
        objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "PfadInstallation", My.Application.Info.DirectoryPath)
        objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "Phase", "0")
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' On Yes, Phase "4" is stored, so a later Main resumes with frmInstallation. The passive flag
    ''' is set, Installer2.exe is started from the program folder, and this process ends.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Ausgabe As MsgBoxResult
        Dim objekt_Tools As New Tools
        Ausgabe = MsgBox(SpracheGUI.GetText(SpracheDiesesSystem, 111), MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or
                                                      MsgBoxStyle.SystemModal, "Information")
        If Ausgabe = vbYes Then
            objekt_Tools.RegSchreiben("Software\Solvaren\BELSATEC.NET", "Phase", "4")
            IsPassiveInstallation = True
            Process.Start(My.Application.Info.DirectoryPath & "\Installer2.exe")
            End
        End If
    End Sub
End Class
