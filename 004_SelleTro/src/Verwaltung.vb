Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Checks update files against the exclusion list Exclude_KB.txt, which sits in the folder named by
''' the registry value Ziel.
''' </summary>
Public Class Verwaltung

    Private Zieldatei As String
    Private UpdateDateiName As String

    ''' <summary>
    ''' Überprüft, ob die zu integrierende Datei in der Liste "Nicht anzuzeigende Dateien" () enthalten ist.
    ''' Bei Cab-Datei muss msp und msi-Datei im Quellverzeichnis vorhanden sein
    ''' True = Datei ist in "Nicht anzuzeigende Dateien" vorhanden und kann integriert werden.
    ''' False = Datei ist nicht bekannt und wird daher nicht integriert!
    ''' </summary>
    ''' <param name="Datei">Der Verzeichnisname und der Dateiname, der pürüft werden soll.</param>
    ''' <param name="Quelle">Ist der Inhalt aus dem Updateverzeichnis, welches integriert werden soll.</param>
    Public Function NichtAnzuzeigendeDateien(Datei As String, Quelle As String) As Boolean

        Dim sQuelle As String = Quelle
        Dim sDatei As String = Datei
        Dim UpdateFile As String
        Dim SourceDirectory As String

        ' *****************************************************
        ' Hinweise zum Ermitteln des Downloadverzeichnisses
        ' *****************************************************
        ' Angesteuerter Ordner im Regeditor: "HKEY_LOCAL_MACHINE\Software\Solvaren\BELSATEC.NET\"
        ' Angesteuerter Wert-Name: "Ziel"
        ' Gesuchte Datei innerhalb des ermittelten Verzeichnisses: "Exclude_KB.txt"
        ' Rückgabewert: True, wenn Datei in der "Exclude_KB.txt" vorhanden ist.
        ' Rückgabewert: False, wenn Datei nicht in der "Exclude_KB.txt" vorhanden ist.

        Dim Key As String = "Software\Solvaren\BELSATEC.NET\"
        Dim oReg As RegistryKey
        Dim Ziel As String

        ' ************************************************************************************
        ' Zuweisung von Pfad, Dateiname und Dateisuche ermitteln
        ' ************************************************************************************
        Try

            ' Any failure opening the key or reading Ziel means there is no list, so the file
            ' counts as not found.
            oReg = Registry.LocalMachine.OpenSubKey(Key)
            Ziel = oReg.GetValue("Ziel")
            oReg.Close()

            UpdateFile = Path.Combine(Ziel, "Exclude_KB.txt")
            ' The list lies inside Ziel, and the .msp and .msi partners are looked up in the
            ' source folder Quelle.
            SourceDirectory = sQuelle


        Catch
            Return False
        End Try

        ' *************************************************************************************
        ' Prüfen, ob die Datei in den "Nicht anzuzeigenden Dateien" (Exclude_KB.txt) enthalten ist.
        ' Falls Cab-Datei, muss auch noch eine .msp und .msi-Datei im Verzeichnis vorhanden sein.
        ' *************************************************************************************

        Dim bFund = False

        ' Öffnen der externen Datei mittels Microsoft.VisualBasic.FileIO.TextFieldParser
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(UpdateFile)
            MyReader.TextFieldType = FileIO.FieldType.Delimited
            ' Lines are split at ";". Only the first field is compared and any further fields are
            ' ignored.
            MyReader.SetDelimiters(";")

            While Not MyReader.EndOfData
                ' A line that fails to parse is skipped, and the scan goes on with the next one.
                Try

                    ' aktuelle Datenzeile einlesen und in string-Liste übergeben
                    Dim currentRow = MyReader.ReadFields()

                    ' The whole Datei string, including any directory part, must equal the first
                    ' field. LCase on both sides makes the match case-insensitive.
                    If LCase(sDatei) = LCase(currentRow(0)) Then

                        ' **********************************************************************************************
                        ' Hier soll auch Bücksichtigung finden, ob eine Cab-Datei ihre Ursprungs-Exe (msp und msi) mit dabei hat
                        If InStr(LCase(sDatei), "windows", CompareMethod.Text) = 0 And LCase(Path.GetExtension(sDatei)) = ".cab" Then

                            ' .msp-Datei im Verzeichnis vorhanden
                            If File.Exists(Path.Combine(SourceDirectory, Path.GetFileNameWithoutExtension(sDatei) & ".msp")) = False Then

                                ' msp-Datei im Verzeichnis nicht vorhanden !!!
                                bFund = False
                                ' A listed cab whose name lacks "windows" still counts as not
                                ' found when its .msp or .msi partner is missing.
                                Exit While

                            End If

                            ' .msi-Datei im Verzeichnis vorhanden
                            If File.Exists(Path.Combine(SourceDirectory, Path.GetFileNameWithoutExtension(sDatei) & ".msi")) = False Then

                                ' msi-Datei im Verzeichnis nicht vorhanden !!!
                                bFund = False
                                Exit While

                            End If

                        End If

                        ' Datei wurde in der Liste gefunden. Datei kann integriert werden.
                        bFund = True
                        ' The first matching line decides the result, so later duplicates are
                        ' never read.
                        Exit While

                    End If


                Catch ex As Exception
                    ' Hier können Fehler angezeigt werden.
                End Try
            End While

            MyReader.Close()

        End Using

        ' This is also False when the list is empty or no line matches.
        Return bFund

    End Function

    Public Sub ExcludeKillSchreiben(Art As String, Format As String, Datei As String)

        Dim sArt As String = Art
        Dim sFormat As String = Format
        Dim sDatei As String = Datei

        Select Case sArt

            Case "formate"

                For Each suchFormat As String In {"reg", "bat"}

                    If sFormat = suchFormat Then

                    End If

                Next


        End Select

    End Sub

End Class
