' Checks update file names against semicolon-separated lists and maintains those lists for Windows
' Update and Office setup files. Several checks look up the folder in the HKLM registry value
' "Ziel" under the BELSATEC.NET key and read Exclude.txt or Updates.csv from there. Other methods
' use the paths exposed by the BELSATEC_Instanz field instead. The lists are read line by line
' with TextFieldParser, comparing the first field. AufbereitungInfoDatei rewrites the Infos file
' that DefUpdate later scans. DefUpdateNeuHerunterladen decides from publication and creation
' dates whether a local file must be fetched again.
Imports System.IO
Imports WUApiLib
Imports Microsoft.VisualBasic.FileIO

Public Class WUA
    Private N As Integer = 0
    Private Parameter(9999) As String

    Dim BELSATEC As New BELSATEC_Instanz
    Dim SpracheDiesesSystem As String = "DEU"
    Dim SpracheGUI As New Translation

    Public Function WUVersion() As String
        Try
            Dim aUpdateAgent As WindowsUpdateAgentInfo

            aUpdateAgent = New WindowsUpdateAgentInfo
            ' Asks the installed Windows Update Agent COM object for its version string; any error
            ' goes to the caller.
            Return aUpdateAgent.GetInfo("ProductVersionString")
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Excluded when Exclude.txt in the registry folder has a first field equal to the name,
    ''' ignoring case, or a first field that occurs anywhere in the name. For example, an entry
    ''' "kb123" excludes "windows-kb123456.exe".
    ''' </summary>
    Public Function NichtAnzuzeigendeDateien(ByVal Datei As String) As Boolean
        Dim Updateverzeichnis As String = BELSATEC.UpdateverzeichnisMitBackShlash
        Dim DateiMitSetup As String = Datei
        Dim NichtAusgeben As Boolean = False
        Dim key As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Registry As Microsoft.Win32.RegistryKey
        Dim Zielverzeichnis As String
        Dim DateiExclude As String

        Try
            ' Zielverzeichnis
            Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
            Zielverzeichnis = Registry.GetValue("Ziel")
            Registry.Close()
            DateiExclude = Path.Combine(Zielverzeichnis, "Exclude.txt")
        Catch
        End Try

        Using MyReader As New TextFieldParser(DateiExclude)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(";")
            Do While Not MyReader.EndOfData
                ' Errors on a single line are swallowed so one bad line does not stop the scan.
                Try
                    Dim ReadF() As String = MyReader.ReadFields()
                    If LCase(DateiMitSetup) = LCase(ReadF(0)) Then
                        NichtAusgeben = True
                        Exit Do
                    End If
                Catch ex As Exception
                End Try
            Loop
            MyReader.Close()
        End Using

        Using MyReader As New TextFieldParser(DateiExclude)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(";")
            Do While Not MyReader.EndOfData
                Try
                    Dim ReadF() As String = MyReader.ReadFields()
                    ' Substring pass: InStr with CompareMethod.Text finds the entry inside the
                    ' name regardless of case.
                    If InStr(1, DateiMitSetup, ReadF(0), CompareMethod.Text) > 0 Then
                        NichtAusgeben = True
                        Exit Do
                    End If
                Catch ex As Exception
                End Try
            Loop
            MyReader.Close()
        End Using
        Return NichtAusgeben
    End Function
    ''' <summary>
    ''' True only when Updates.csv in the registry folder has a first field equal to the name,
    ''' ignoring case.
    ''' </summary>
    Public Function ErfassteDateien(ByVal Datei As String) As Boolean
        Dim key As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Registry As Microsoft.Win32.RegistryKey
        Dim Zielverzeichnis As String
        Dim DateiUpdatesCSV As String
        Dim Spaltenueberschrift As String
        Dim DateiMitVorhandeneSetup As String

        Try
            ' Zielverzeichnis
            Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
            Zielverzeichnis = Registry.GetValue("Ziel")
            Registry.Close()
            DateiUpdatesCSV = Path.Combine(Zielverzeichnis, "Updates.csv")
        Catch
        End Try

        DateiMitVorhandeneSetup = Nothing

        Dim AlsUpdaterfasst As Boolean = False
        ' Fails to the caller if the registry lookup above left DateiUpdatesCSV as Nothing.
        Using MyReader As New TextFieldParser(DateiUpdatesCSV)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(";")
            Do While Not MyReader.EndOfData
                Try
                    Dim ReadF() As String = MyReader.ReadFields()
                    If LCase(Datei) = LCase(ReadF(0)) Then
                        AlsUpdaterfasst = True
                        Exit Do
                    End If
                Catch ex As Exception

                End Try
            Loop
            MyReader.Close()
        End Using
        Return AlsUpdaterfasst

    End Function
    Public Function DateienOffice(ByVal ArchivDatei As String) As Boolean
        Dim ExcludierteDatei As Boolean
        Dim key As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Registry As Microsoft.Win32.RegistryKey
        Dim Zielverzeichnis As String
        Dim DateiUpdatesCSV As String

        Dim DateiMitVorhandeneSetup As String


        Try
            ' Zielverzeichnis
            Registry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
            Zielverzeichnis = Registry.GetValue("Ziel")
            Registry.Close()
            DateiUpdatesCSV = Path.Combine(Zielverzeichnis, "Updates.csv")
        Catch
        End Try


        ' Only the file name of ArchivDatei is kept and placed under the registry folder. The
        ' checks below swap its extension, so "x\abc.cab" tests for abc.msp and abc.msi.
        Dim DateiMitPfad As String = Path.Combine(Zielverzeichnis, Path.GetFileName(ArchivDatei))

        If (File.Exists(Path.Combine(Zielverzeichnis, Path.GetFileNameWithoutExtension(DateiMitPfad) + ".msp"))) Then
            ExcludierteDatei = True
        End If
        If (File.Exists(Path.Combine(Zielverzeichnis, Path.GetFileNameWithoutExtension(DateiMitPfad) + ".msi"))) Then
            ExcludierteDatei = True
        End If
        Return ExcludierteDatei
    End Function
    ''' <summary>
    ''' Appends the matching row from BELSATEC.UpdatesCSV to SP.csv, Prereq.csv or Install.csv in
    ''' Ziel, depending on column 4. The row is written in field order 0;1;3;2. No return value is
    ''' assigned, so callers always get False.
    ''' </summary>
    Public Function SkriptFehlendeUpdates(ByVal Datei As String, ByVal Ziel As String) As Boolean
        Dim Zielverzeichnis As String = Ziel
        Dim DGUpdate As String = Datei
        Dim Prereq As String
        Dim SW As StreamWriter
        Dim CSVDatei As String
        Dim Produkt As String
        Dim ReadF() As String

        ' Only .msp and .msi files set Produkt. For other files it stays Nothing, which VB's
        ' string "=" treats as empty, so rows with an empty column 2 match them.
        If Path.GetExtension(DGUpdate) = ".msp" Then
            Produkt = "office"
        End If
        If Path.GetExtension(DGUpdate) = ".msi" Then
            Produkt = "office"
        End If

        Using MyReader As New TextFieldParser(BELSATEC.UpdatesCSV)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(";")
            Do While Not MyReader.EndOfData
                Try
                    ReadF = MyReader.ReadFields()
                    ' The name must match column 0 exactly.
                    If ReadF(0) = DGUpdate Then
                        If ReadF(2) = Produkt Then
                            ' CSVDatei is declared outside the loop, so a matching row with
                            ' another value in column 4 keeps the file chosen for an earlier row.
                            ' If none was chosen yet, the path is just the folder and the error is
                            ' swallowed below.
                            If ReadF(4) = "sp" Then
                                CSVDatei = "SP.csv"
                            End If
                            If ReadF(4) = "prereq" Then
                                CSVDatei = "Prereq.csv"
                            End If
                            If ReadF(4) = "update" Then
                                CSVDatei = "Install.csv"
                            End If
                            ' Opens in append mode and closes after each row, so repeated runs add
                            ' duplicate lines.
                            SW = New StreamWriter(Zielverzeichnis.ToString + "\" + CSVDatei, True)
                            SW.WriteLine(ReadF(0) + ";" + ReadF(1) + ";" + ReadF(3) + ";" + ReadF(2))
                            SW.Close()
                        End If
                    End If
                Catch ex As Exception
                End Try
            Loop
        End Using
    End Function
    ''' <summary>
    ''' Exact, case-insensitive match on the first field of BELSATEC.ExcludeTXT only; no substring pass.
    ''' </summary>
    Public Function AusgeschlosseneDateien(ByVal Datei As String) As Boolean

        Dim Updateverzeichnis As String = BELSATEC.UpdateverzeichnisMitBackShlash
        Dim DateiMitSetup As String = Datei
        Dim NichtAusgeben As Boolean = False
        Dim key As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Registry As Microsoft.Win32.RegistryKey
        Dim Zielverzeichnis As String

        Using MyReader As New TextFieldParser(BELSATEC.ExcludeTXT)
            MyReader.TextFieldType = FieldType.Delimited
            MyReader.SetDelimiters(";")
            Do While Not MyReader.EndOfData
                Try
                    Dim ReadF() As String = MyReader.ReadFields()
                    If LCase(DateiMitSetup) = LCase(ReadF(0)) Then
                        NichtAusgeben = True
                        Exit Do
                    End If
                Catch ex As Exception
                End Try
            Loop
            MyReader.Close()
        End Using
        Return NichtAusgeben
    End Function
    ''' <summary>
    ''' Rewrites BELSATEC.InfosTXT in UTF-8 after passing its lines through Tools.DeleteDoublicates.
    ''' Only the first matching rule is applied to each line: "; " becomes ": ", otherwise
    ''' "&amp;amp;" becomes "&amp;amp-", otherwise double spaces are removed. Any error is shown in
    ''' a message box.
    ''' </summary>
    Public Sub AufbereitungInfoDatei()
        Dim Tool As New Tools
        Try
            Dim Zeilen As New List(Of String)
            Dim Zähler As Int32
            Dim SRaus As StreamReader = New StreamReader(BELSATEC.InfosTXT)
            Do While SRaus.EndOfStream = False
                Zeilen.Add(SRaus.ReadLine)
                Zähler += 1
            Loop
            SRaus.Close()
            SRaus.Dispose()
            ' Output goes to Infos_.txt in the TEMP folder; it replaces the original only after it
            ' is fully written.
            Dim SW As New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Infos_.txt", False, System.Text.Encoding.UTF8)

            Dim Werteliste As List(Of String)
            Dim Zeilentext As String
            Werteliste = Tool.DeleteDoublicates(Zeilen)

            For Each Zeile As String In Werteliste
                If InStr(Zeile, "; ", CompareMethod.Text) > 0 Then
                    Zeilentext = Replace(Zeile, "; ", ": ")
                    SW.WriteLine(Zeilentext)
                Else
                    If InStr(Zeile, "&amp;", CompareMethod.Text) > 0 Then
                        Zeilentext = Replace(Zeile, "&amp;", "&amp-")
                        SW.WriteLine(Zeilentext)
                    Else
                        ' InStr never returns a negative number, so this branch takes every
                        ' remaining line. Double spaces are removed, and a line without them is
                        ' written unchanged.
                        If InStr(Zeile, "  ", CompareMethod.Text) >= 0 Then
                            Zeilentext = Replace(Zeile, "  ", "")
                            SW.WriteLine(Zeilentext)
                        Else
                        End If
                    End If
                End If




            Next
            SW.Flush()
            SW.Dispose()
            SW.Close()
            ' The original is deleted first because File.Move fails when the destination exists.
            IO.File.Delete(BELSATEC.InfosTXT)
            IO.File.Move(Environment.GetEnvironmentVariable("temp").ToString + "\Infos_.txt", BELSATEC.InfosTXT)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
        End Try
    End Sub
    ''' <summary>
    ''' True when a row of BELSATEC.InfosTXT has a column 5 file name equal to Datei, and column 12
    ''' or 13 equals translated text 547. Otherwise the result is False. A row with fewer than 14
    ''' fields throws, which ends the scan and also yields False.
    ''' </summary>
    Public Function DefUpdate(ByVal Datei As String) As Boolean
        Try
            Dim DateiMitSetup As String = Datei
            Using MyReader As New TextFieldParser(BELSATEC.InfosTXT)
                MyReader.TextFieldType = FieldType.Delimited
                MyReader.SetDelimiters(";")
                Do While Not MyReader.EndOfData
                    Dim ReadF() As String = MyReader.ReadFields()
                    If Path.GetFileName(ReadF(5)) = DateiMitSetup Then
                        If ReadF(12) = SpracheGUI.GetText(SpracheDiesesSystem, 547) Or ReadF(13) = SpracheGUI.GetText(SpracheDiesesSystem, 547) Then
                            Return True
                        End If
                    End If

                Loop
            End Using
            Return False
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Returns True when the file must be downloaded again. That is the case if it is missing, if
    ''' reading its data fails, or if VÖDatum falls on a later day than the local file's creation
    ''' date. In the last case the file and any .msp or .msi with the same base name are deleted
    ''' first.
    ''' </summary>
    Public Function DefUpdateNeuHerunterladen(ByVal Datei As String, ByVal VÖDatum As Date) As Boolean
        Dim Updateverzeichnis As String = BELSATEC.UpdateverzeichnisMitBackShlash
        Dim DateiMitSetup As String
        Dim VÖDatumvonnet As Date
        DateiMitSetup = Datei
        ' Assigning the short date string back to a Date drops the time of day, so only calendar
        ' days are compared.
        VÖDatumvonnet = VÖDatum.ToShortDateString

        If (System.IO.File.Exists(Updateverzeichnis + DateiMitSetup)) Then
            Try
                Dim FileInfo As FileInfo = New FileInfo(Updateverzeichnis + DateiMitSetup)
                ' The creation date is also reduced to a short date string; VB converts it back to
                ' a Date for the comparison, using the current culture's date format.
                If (VÖDatumvonnet > FileInfo.CreationTime.ToShortDateString) Then
                    'Auf neuere Version überprüfen, Datei herunterzuladen
                    If System.IO.File.Exists(Updateverzeichnis + DateiMitSetup) Then
                        System.IO.File.Delete(Updateverzeichnis + DateiMitSetup)
                    End If
                    If System.IO.File.Exists(Updateverzeichnis + Path.GetFileNameWithoutExtension(DateiMitSetup) + ".msp") Then
                        System.IO.File.Delete(Updateverzeichnis + Path.GetFileNameWithoutExtension(DateiMitSetup) + ".msp")
                    End If
                    If System.IO.File.Exists(Updateverzeichnis + Path.GetFileNameWithoutExtension(DateiMitSetup) + ".msi") Then
                        System.IO.File.Delete(Updateverzeichnis + Path.GetFileNameWithoutExtension(DateiMitSetup) + ".msi")
                    End If
                    Return True
                End If
                ' Published on the same day as the local copy or earlier, so the existing file is
                ' kept.
                If VÖDatumvonnet <= FileInfo.CreationTime.ToShortDateString Then
                    Return False
                End If
            Catch ex As Exception
                Return True
            End Try
        End If
        If Not (System.IO.File.Exists(Updateverzeichnis + DateiMitSetup)) Then
            Return True
        End If

    End Function
End Class
