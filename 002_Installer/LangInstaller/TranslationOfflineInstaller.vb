''' <summary>
''' The texts of the offline installer in German and English, looked up by number.
''' </summary>
Public Class TranslationOfflineInstaller

  ''' <summary>
  ''' The language code is upper-cased before matching, so "enu" and "ENU" give the same credit
  ''' line. Every other code, German included, returns an empty string, as the table test checks
  ''' with "DEU". The argument must not be Nothing, because ToUpper is called on it.
  ''' </summary>
  Function Übersetzer(ThreeLetterWindowsLanguageName As String) As String

    Select Case ThreeLetterWindowsLanguageName.ToUpper
      Case "ENU"
        Return "TranslationOfflineInstaller: Jan Novak and Lena Ford"

      ' Only English has a credit line.
      Case Else
        Return ""
    End Select

  End Function

  ''' <summary>
  ''' Upper-cases the code and hands the index to the DEU or ENU table. An unknown language returns
  ''' "Fehler" whatever the index: ("FRA", 8) gives "Fehler", while ("deu", 8) gives "Weiter". An
  ''' unknown index in a known language gets that table's own fallback text instead.
  ''' </summary>
  Function GetText(ThreeLetterWindowsLanguageName As String, Index As Integer) As String

    Select Case ThreeLetterWindowsLanguageName.ToUpper

      Case "DEU"
        Return DEU(Index)

      Case "ENU"
        Return ENU(Index)

      Case Else
        Return "Fehler"
    End Select

  End Function

  ''' <summary>
  ''' The indexes are sparse (1–12, 25–30, 111 and 113–117), and ENU must use the same numbers so
  ''' that each window text exists in both languages. Any other index, such as 15, falls through the
  ''' Select and returns "Keine Angabe".
  ''' </summary>
  Function DEU(Index As Integer) As String
    Select Case Index
      Case 1
        Return "BELSATEC Offline-Installer"
      Case 2
        Return "Willkommen"
      Case 3
        Return "Version"
      Case 4
        Return "Dieses Programm installiert die Updates aus diesem Ordner"
      Case 5
        Return "ohne Internetverbindung auf diesem Computer."
      Case 6
        Return "Bitte schließen Sie vorher alle anderen Programme."
      Case 7
        Return "Wiederherstellungspunkt anlegen"
      Case 8
        Return "Weiter"
      Case 9
        Return "Ende"
      Case 10
        Return "Bitte führen Sie den Installer als Administrator aus."
      Case 11
        Return "Vor der Installation wird ein Wiederherstellungspunkt angelegt."
      Case 12
        Return "Es wird kein Wiederherstellungspunkt angelegt."
      ' The numbers jump from 12 to 25 and from 30 to 111; an index in a gap gets the fallback
      ' text below.
      Case 25
        Return "Installation der Updates"
      Case 26
        Return "Phase:"
      Case 27
        Return "Anzahl:"
      Case 28
        Return "Datei:"
      Case 29
        Return "Veröffentlicht:"
      Case 30
        Return "Beschreibung:"
      ' This is the question the welcome window's third button asks before the unattended run; the
      ' tests look it up here by number, not by its wording.
      Case 111
        Return "Bei Problemen können die Updates ohne weitere Rückfragen installiert werden. Möchten Sie die unbeaufsichtigte Installation jetzt starten?"
      Case 113
        Return "Probleme"
      Case 114
        Return "Übersicht der Installation"
      Case 115
        Return "Service Packs"
      Case 116
        Return "Voraussetzungen"
      Case 117
        Return "Updates"
    End Select
    ' Reached only when no Case returned, so it is the text for every index missing from the
    ' table.
    Return "Keine Angabe"
  End Function

  ''' <summary>
  ''' Mirrors DEU index for index, so a caller passing, for example, 114 gets the same window title
  ''' in either language.
  ''' </summary>
  Function ENU(Index As Integer) As String
    Select Case Index
      Case 1
        Return "BELSATEC offline installer"
      Case 2
        Return "Welcome"
      Case 3
        Return "Version"
      Case 4
        Return "This program installs the updates from this folder"
      Case 5
        Return "on this computer without an internet connection."
      Case 6
        Return "Please close all other programs first."
      Case 7
        Return "Create a restore point"
      Case 8
        Return "Next"
      Case 9
        Return "End"
      Case 10
        Return "Please run the installer as administrator."
      Case 11
        Return "A restore point will be created before the installation."
      Case 12
        Return "No restore point will be created."
      Case 25
        Return "Installing the updates"
      Case 26
        Return "Phase:"
      Case 27
        Return "Number:"
      Case 28
        Return "File:"
      Case 29
        Return "Published:"
      Case 30
        Return "Description:"
      Case 111
        Return "If problems occur, the updates can be installed without further questions. Do you want to start the unattended installation now?"
      Case 113
        Return "Problems"
      Case 114
        Return "Installation overview"
      Case 115
        Return "Service packs"
      Case 116
        Return "Prerequisites"
      Case 117
        Return "Updates"
    End Select
    ' The English fallback for any index missing above, such as 15.
    Return "Not specified"
  End Function

End Class
