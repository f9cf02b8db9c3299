Partial Public Module TranslationNET6
    ''' <summary>
    ''' Returns the German text stored under a message number. Any number with no Case below,
    ''' including 0, negative numbers and the unused ranges, gives "Keine Angabe", so a caller
    ''' cannot tell an unknown number from a real entry by the text alone. Umlauts, "ß", "•" and
    ''' typographic quotes are written directly in the literals, so the file must stay in an
    ''' encoding the compiler reads correctly, or these characters come out garbled.
    ''' </summary>
    Public Function DEU(Index As Integer) As String
        ' The Try makes the function always return a String. If something throws, the caller gets
        ' the exception message in place of a label, and it is shown wherever the label would have
        ' gone.
        Try
            ' Select Case stops at the first matching Case. A second Case with a number already
            ' used above would never be reached, so every new entry needs a number that appears
            ' nowhere else in this block.
            Select Case Index
                ' The numbers are grouped by the screen or task their texts belong to. A new text
                ' therefore takes the next free number instead of sitting beside similar wording.
                ' The ascending order of the Cases only makes the block easier to read, because
                ' Select Case finds a match whatever the order.
                Case 0
                    ' Same text as the fallback at the end. An entry with no real text and an
                    ' unknown number look identical to a caller.
                    Return "Keine Angabe"
                ' Cases 1 to 23 hold the texts of the update program. They cover the greeting, the
                ' version lines, the two installation kinds, and the messages shown when the
                ' update cannot go ahead or needs a path.
                Case 1
                    Return "Das folgende Programm wird Sie bei der Aktualisierung unterstützen."
                ' Ends in ':' with no space after it, so appending a value directly gives
                ' "Aktualisiert wird:X". Labels such as Case 444 end in ': ' and supply the gap
                ' themselves.
                Case 2
                    Return "Aktualisiert wird:"
                ' Cases 3 and 4 label the installed version and the new version. Like Case 2,
                ' neither carries a trailing space, so whatever is shown next to them has to bring
                ' its own separator.
                Case 3
                    Return "Vorhandene Version:"
                Case 4
                    Return "Neue Version:"
                Case 5
                    Return "Verwendung:"
                ' Worded as an option rather than a sentence, so it has no closing period. The
                ' messages in Cases 12 to 17 are full sentences and end in '.'.
                Case 6
                    Return "Bereits gespeicherte Updateinformationen nicht überschreiben"
                ' Cases 7 and 8 are button captions of the update program. Cases 38, 84 and 1176
                ' to 1178 supply the back, cancel and arrowed variants used elsewhere, each under
                ' its own number.
                Case 7
                    ' Cases 7 and 30 both return "Weiter", and Cases 8, 31 and 1178 return "Ende".
                    ' Each number is looked up separately, so editing one copy leaves the others
                    ' unchanged.
                    Return "Weiter"
                Case 8
                    Return "Ende"
                ' Greeting title of the update program. The literal keeps a space before the vbCr,
                ' so the first line of the result ends in a trailing space. Case 25 is the
                ' greeting without the word after the break, and Cases 365 and 737 repeat Case 25
                ' exactly.
                Case 9
                    ' The break is a lone vbCr, not vbCrLf. Keep this separator when editing,
                    ' because controls that break lines only on CRLF show both parts on one line.
                    Return "Willkommen zu Get WSUS Content .NET " & vbCr & "Update"
                ' Cases 10 and 11 name the two installation kinds, portable and fixed. Case 530 is
                ' the portable name with a leading space, for appending after the program name.
                Case 10
                    Return "Portable"
                Case 11
                    Return "Stationär"
                ' Cases 12 and 32 make the same administrator request, once for the update program
                ' and once for setup. Only the program word differs, so they are two separate
                ' literals and each must be edited on its own.
                Case 12
                    Return "Bitte führen Sie Update als Administrator aus."
                ' Cases 13 and 14 are two different refusals. Case 13 says the installed version
                ' cannot be updated in place and asks for uninstall plus setup. Case 14 says no
                ' update is needed.
                Case 13
                    ' Two bare vbCr produce the paragraph gap. Cases 526, 746, 808, 832 and 1356
                    ' use the same separator for their second paragraph.
                    Return "Update kann die vorhandene Version nicht aktualisieren. " & vbCr & vbCr & _
                        "Bitte deinstallieren Sie die aktuelle Version, richten die neue Version mittels Setup ein und übernehmen den Datenbestand der Vorgängerversion."
                Case 14
                    Return "Es ist keine Aktualisierung notwendig."
                ' The program name is written out as plain text here and in many other literals.
                ' Renaming the program means editing every Case that spells the name, because
                ' nothing in this function inserts it.
                Case 15
                    Return "Bitte beenden Sie zunächst Get WSUS Content .NET."
                ' Cases 16 and 17 are the path prompts of the update program. Case 16 is used when
                ' no path was given, and Case 17 when the given path is not the portable
                ' installation. Cases 20 and 21 hold the same two texts.
                Case 16
                    Return "Bitte geben Sie einen Pfad an."
                Case 17
                    Return "Bitte geben Sie den korrekten Pfad zur Portable-Version an."
                Case 18
                    ' Ends with a space so a version can be appended directly, e.g. 18 & "2.0"
                    ' gives "Aktualisiere auf Version 2.0".
                    Return "Aktualisiere auf Version "
                ' A folder prompt that ends in a period, not a colon. Like Case 17 it names the
                ' portable installation.
                Case 19
                    Return "Bitte geben Sie den Ordner an, in dem Get WSUS Content .NET portable eingerichtet wurde."
                Case 20
                    ' Same text as Case 16; Case 21 repeats Case 17 in the same way. Each is a
                    ' separate entry, and both copies need changing if the text changes.
                    Return "Bitte geben Sie einen Pfad an."
                Case 21
                    Return "Bitte geben Sie den korrekten Pfad zur Portable-Version an."
                ' Short label ending in ':'. Cases 315, 1206, 1221 and 1276 return the same
                ' "Datei:" under other numbers, while Cases 495 and 662 end in ': ' for a value
                ' appended directly.
                Case 22
                    Return "Datei:"
                ' Title text for the running update. Case 744 follows the same pattern with a
                ' removal verb for the uninstall program.
                Case 23
                    Return "Aktualisiere Get WSUS Content .NET"
                ' Cases 24 to 31 make up the first setup screen: heading, greeting, explanation,
                ' the three source choices in Cases 27 to 29, and the two buttons in Cases 30 and
                ' 31.
                Case 24
                    Return "Willkommen"
                Case 25
                    Return "Willkommen zu Get WSUS Content .NET"
                ' The first line contains two spaces after the program name and ends in a space
                ' before the vbCrLf. Both are returned exactly as written, so trimming them
                ' changes the visible text.
                Case 26
                    ' The vbCrLf breaks are placed by hand to fit the wizard layout. Nothing here
                    ' wraps the text, so reworded text has to be re-broken by hand. The same holds
                    ' for the other multi-line wizard texts.
                    Return "Das Setupprogramm wird Get WSUS Content .NET  einrichten " & vbCrLf & _
                    "und die grundlegenden Einstellungen vornehmen. Sie können " & vbCrLf & _
                    "die Einstellungen später durch das Programm ändern."
                ' The hand-placed break falls inside the service name, so widening the control
                ' alone does not join the two parts. The literal itself has to be rejoined.
                Case 27
                    Return "Auf diesem Computer werden die Windows Server Update " & vbCrLf & _
                    "Services ausgeführt"
                ' One of three alternative choices with Cases 27 and 29. Cases 28 and 29 are
                ' single lines, while Case 27 has a forced break.
                Case 28
                    Return "Ich nutze den Windows Update Agent"
                Case 29
                    Return "Ich möchte das Programm als Portable-Version nutzen"
                ' Setup's forward caption. It matches Case 7 word for word but is looked up under
                ' its own number.
                Case 30
                    Return "Weiter"
                Case 31
                    Return "Ende"
                Case 32
                    Return "Bitte führen Sie Setup als Administrator aus."
                ' Cases 33 to 37 form the package choice screen: title, heading, explanation, and
                ' the two portable options in Cases 36 and 37, both broken into two lines by hand.
                Case 33
                    Return "Paket auswählen"
                Case 34
                    Return "Bitte wählen Sie einen Bestandteil aus"
                ' Each of the first two lines ends in a space before its vbCrLf, so the returned
                ' text carries a trailing space on those lines. The third line has none.
                Case 35
                    Return "Bitte wählen Sie den Bestandteil aus, den Sie portalbe " & vbCrLf & _
                    "nutzen möchten. Sie können das Programm mit sämtlichen " & vbCrLf & _
                    "Einstellungen auf verschiedenen Rechnern einsetzen."
                Case 36
                    Return "Ich möchte Get WSUS Content .NET für Windows Server " & vbCrLf & _
                    "Update Services portable nutzen"
                Case 37
                    Return "Ich möchte Get WSUS Content .NET für den " & vbCrLf & _
                    "Windows Update Agent portable nutzen"
                ' The back caption without an arrow. Case 1176 is the arrowed form of the same
                ' word.
                Case 38
                    Return "Zurück"
                ' An instruction line for the version choice. It ends with a period, unlike
                ' headings such as Case 33.
                Case 39
                    Return "Bitte geben Sie an, welche Version Sie einsetzen."
                ' Wizard step counter, the first of five. The others are Cases 48, 54, 58 and 64,
                ' which are not evenly spaced, so no step text can be reached by adding a fixed
                ' offset to this number.
                Case 40
                    ' The total "5" is written into each of Cases 40, 48, 54, 58 and 64. Changing
                    ' the number of wizard steps means editing all five texts, because nothing
                    ' here counts the steps.
                    Return "Schritt 1 von 5"
                ' Cases 41 to 47 belong to step 1: heading, explanation, the two folder labels,
                ' the browse caption, a shortcut option, and the error for a folder that already
                ' exists.
                Case 41
                    Return "Speicherort angeben"
                ' The first line ends right after the program name with no space before the
                ' vbCrLf. The second line ends in a space, so trailing spaces differ from line to
                ' line.
                Case 42
                    Return "Bitte geben Sie den Zielordner an, in den Get WSUS Content .NET" & vbCrLf & _
                    "installiert werden soll und den Ordner, in dem die Updates " & vbCrLf & _
                    "gespeichert werden."
                ' Cases 43 and 44 label the program folder and the update folder. Cases 1168 and
                ' 1169 return the same two texts under later numbers.
                Case 43
                    Return "Programmverzeichnis"
                Case 44
                    Return "Speicherort Updates"
                ' Browse caption. Case 1170 returns the same text.
                Case 45
                    Return "Durchsuchen"
                ' The key combination is only part of the wording; nothing in this function
                ' defines a shortcut. Case 1172 returns the same words.
                Case 46
                    Return "Get WSUS Content .NET mit STRG+G starten"
                ' Error text for a program folder that already exists. Case 1143 is the parallel
                ' text for the update folder.
                Case 47
                    Return "Der Programmordner existiert bereits. Bitte geben Sie einen anderen Ordner an."
                Case 48
                    Return "Schritt 2 von 5"
                ' Cases 49 to 53 belong to step 2: heading, the question about where shortcuts go,
                ' two places, and the option to restart later.
                Case 49
                    Return "Weitere Einstellungen vornehmen"
                Case 50
                    Return "Bitte geben Sie an, wo Setup die Verknüpfungen anlegen soll"
                Case 51
                    Return "Desktop"
                ' The restart requirement is written into the option text itself. Case 1174
                ' carries the same note in first-person wording.
                Case 52
                    Return "Systemsteuerung (erfordert Neustart)"
                ' Case 1175 repeats this text word for word.
                Case 53
                    Return "Ich möchte den Computer später neu starten"
                Case 54
                    Return "Schritt 3 von 5"
                ' Cases 55 to 57 belong to step 3, the optional components needed on older target
                ' systems.
                Case 55
                    Return "Zusätzliche Komponenten auswählen"
                Case 56
                    Return "Bei der späteren Installation der Updates sind auf älteren " & vbCrLf & _
                    "Zielsystemen weitere Komponenten erforderlich. Bitte setzen Sie " & vbCrLf & _
                    "den Haken, wenn Sie eines der unten genannten Zielsysteme " & vbCrLf & _
                    "einsetzen und dort die Installation vornehmen wollen."
                ' Lists the older systems by name. Case 1180 names the same systems in
                ' first-person wording, so both texts need changing if the list changes.
                Case 57
                    Return "Windows 2000, Server 2000, Windows XP oder Server 2003"
                Case 58
                    Return "Schritt 4 von 5"
                ' Cases 59 to 63 belong to step 4: the download explanation, the proxy checkbox
                ' text and the two proxy field labels.
                Case 59
                    Return "Zusätzliche Komponenten herunterladen"
                ' The second line asks for a proxy, which matches the checkbox text of Case 61 and
                ' the field labels of Cases 62 and 63.
                Case 60
                    Return "Die für die Ausführung benötigten Dateien werden heruntergeladen. " & vbCrLf & _
                    "Sofern sie einen Proxyserver benutzen geben sie diesen an."
                Case 61
                    Return "Ich verwende einen Proxyserver"
                ' Cases 62 and 63 are the proxy address and port labels. Cases 1184 and 1185
                ' return the same pair, and Cases 86 and 87 are the matching messages for empty
                ' fields.
                Case 62
                    Return "Adresse:"
                Case 63
                    Return "Port:"
                Case 64
                    Return "Schritt 5 von 5"
                ' Cases 65 and 66 close the wizard with a thanks line and a two-line summary
                ' sentence.
                Case 65
                    Return "Vielen Dank!"
                Case 66
                    Return "Setup hat alle Informationen gesammelt, um das Programm nach " & vbCrLf & _
                    "Ihren Vorgaben einzurichten."
                ' Cases 67 to 73 make up the mode choice: title, heading, instruction, and for
                ' each of the two modes an option followed by its description.
                Case 67
                    Return "Modus"
                Case 68
                    Return "Modus wählen"
                Case 69
                    Return "Bitte geben Sie an, welchen Modus Sie wünschen."
                ' Cases 70 and 72 are the two mode options. Each is followed by its description,
                ' Case 71 and Case 73.
                Case 70
                    Return "Ich möchte den Expressmodus"
                ' Four hand-broken lines. One break follows a comma with no space before the
                ' vbCrLf, so that line ends in the comma, while the other lines end in a space.
                Case 71
                    Return "Mit nur einem Klick wird der Computer völlig " & vbCrLf & _
                    "automatisch untersucht. Updates werden heruntergeladen," & vbCrLf & _
                    "erfasst, auf einem Stick zusammengefasst und eine " & vbCrLf & _
                    "Verknüpfung wird auf dem Desktop angelegt."
                Case 72
                    Return "Ich möchte den Expertenmodus"
                Case 73
                    Return "Sie müssen alle oben genannten Schritte manuell vornehmen " & vbCrLf & _
                    "und haben die volle Kontrolle."
                ' Cases 74 to 76 title a product selection and give its two list captions. Cases
                ' 1188/1189 and 1282/1283 repeat the two captions.
                Case 74
                    Return "Auswahl Produkte"
                Case 75
                    Return "Unterstützte Produkte"
                Case 76
                    Return "Meine Auswahl"
                ' Cases 77 to 83 form the summary screen: title, heading, explanation, the three
                ' value labels and the finish caption.
                Case 77
                    Return "Ersteinrichtung"
                Case 78
                    Return "Zusammenfassung"
                ' Four lines. The first ends right after its period with no space before the
                ' break, and the next two end in a space, so trailing spaces are not uniform
                ' across the lines.
                Case 79
                    Return "Nachfolgend sehen Sie die von Ihnen gewählten Einstellungen." & vbCrLf & _
                    "Den Updateordner können Sie in den allgemeinen Optionen " & vbCrLf & _
                    "verändern. Setup wird nun die Verzeichnisse anlegen und das " & vbCrLf & _
                    "Programm starten oder den Computer neu starten."
                ' Cases 80 to 82 are value labels ending in ':' with no trailing space. A value
                ' appended directly would touch the colon.
                Case 80
                    Return "Updateordner:"
                Case 81
                    Return "Programmordner:"
                Case 82
                    Return "Updatequelle:"
                ' Finish caption. It is a different word from the end caption of Case 8.
                Case 83
                    Return "Fertig"
                ' Cancel caption. Case 1426 returns the same word.
                Case 84
                    Return "Abbrechen"
                ' Two sentences in one literal, ending with a period. Any rewording keeps both
                ' sentences in this single entry.
                Case 85
                    Return "Es konnte keine Internetverbindung gefunden werden. Bitte stellen sie sicher, dass eine Internetverbindung verfügbar ist."
                ' Cases 86 and 87 are the empty-field messages for the proxy address and port
                ' labelled by Cases 62 and 63.
                Case 86
                    Return "Bitte geben Sie einen Proxyserver an."
                Case 87
                    Return "Bitte geben Sie einen Port an."
                ' Cases 88 and 89 pair a progress message ending in '...' with a short title. The
                ' same message-then-title pattern repeats in Cases 92/93, 95/96 and many later
                ' pairs.
                Case 88
                    Return "Lade Komponenten, bitte warten..."
                Case 89
                    Return "Komponenten laden"
                Case 90
                    ' Cases 90 and 91 are the two halves of one sentence with a path placed
                    ' between them. The trailing space in 90 and the leading space in 91 give the
                    ' gaps, e.g. 90 & "D:\Updates" & 91 gives "Die Verwaltungsdatei wurde bereits
                    ' unter D:\Updates gefunden. Sie wird nicht überschrieben."
                    Return "Die Verwaltungsdatei wurde bereits unter "
                Case 91
                    Return " gefunden. Sie wird nicht überschrieben."
                ' Progress text ending in '...'. Case 671 returns the same words, and Case 93 is
                ' its title.
                Case 92
                    Return "Kopiere Dateien, bitte warten..."
                Case 93
                    Return "Dateien kopieren"
                ' A yes/no question about updating a component. Cases 426 and 531 hold the same
                ' question word for word, and Case 855 is a variant that asks for a download
                ' instead.
                Case 94
                    Return "Es wurde festgestellt, dass der Windows Update Agent nicht aktuell ist. Möchten Sie diesen jetzt aktualisieren?"
                ' Progress text whose title is Case 96.
                Case 95
                    Return "Bearbeite Auswahl, bitte warten..."
                Case 96
                    Return "Auswahl"
                ' General error title. Case 511 returns the same word.
                Case 97
                    Return "Fehler"
                ' Cases 98 and 99 name the catch-all category, capitalised as a heading and in
                ' lower case for use inside running text. Case 748 repeats Case 98, and Case 519
                ' is the short capitalised form.
                Case 98
                    Return "Sonstige Anwendungen"
                Case 99
                    Return "sonstige"
                ' Has no colon, unlike the labels in Cases 80 to 82. A version number appended
                ' directly would need its own separator, e.g. 100 & " 3.0".
                Case 100
                    Return "Windows Server Update Services Version"
                Case 101
                    Return "Bitte wählen Sie Produkte aus, die Sie verwenden möchten"
                ' Cases 102 to 109 are the archive-management choice screen: title, heading,
                ' three-line explanation and five action names.
                Case 102
                    Return "Updatearchiv verwalten"
                Case 103
                    Return "Bitte wählen Sie eine der Optionen"
                Case 104
                    Return "Diese Auswahlmöglichkeiten erlauben es ihnen, ihr persönliches " & vbCrLf & _
                    "Updatearchiv zu verwalten und Updates für die spätere Installation " & vbCrLf & _
                    "auszuwählen."
                ' Cases 105 to 109 are the five action names listed under the explanation of Case
                ' 104.
                Case 105
                    Return "Archiv verwalten"
                Case 106
                    Return "Veraltete Updates entfernen"
                Case 107
                    Return "Fehlende Updates zur Installation auswählen"
                Case 108
                    Return "Updates zur Installation auswählen"
                Case 109
                    Return "Updates integrieren"
                ' Cases 110 to 123 label a download selection view: title, two list captions, and
                ' value labels for the selected entry.
                Case 110
                    Return "Auswahl der Dateien"
                Case 111
                    Return "Gefundene Dateien:"
                ' Caption for the list still to be downloaded. Case 892 returns the same words
                ' without the colon.
                Case 112
                    Return "Herunterzuladene Dateien:"
                Case 113
                    Return "Information:"
                Case 114
                    Return "Knowledgebase-Nummer:"
                Case 115
                    Return "Weitere Informationen und Beschreibung:"
                Case 116
                    Return "Installiert:"
                Case 117
                    Return "Veröffentlichungsdatum:"
                ' The unit is written into the label, so the number shown next to it has to be in
                ' megabytes for the label to read correctly. Case 500 is the same label ending in
                ' ': '.
                Case 118
                    Return "Maximale Größe in MB:"
                Case 119
                    Return "Anzahl ausgewählter Dateien:"
                Case 120
                    Return "Ziel:"
                Case 121
                    Return "Noch nicht im Zielordner vorhandene Dateien:"
                Case 122
                    Return "Maximal zu übertragendes Volumen in MB:"
                Case 123
                    Return "Computer:"

                ' Cases 124 to 134 label the copy counterpart of the download view in Cases 110 to
                ' 123. Cases 124 and 125 return the same texts as 110 and 111.
                Case 124
                    Return "Auswahl der Dateien"
                Case 125
                    Return "Gefundene Dateien:"
                Case 126
                    Return "Zu kopierende Dateien:"
                ' Cases 127 to 131 are file detail labels. Cases 128 to 130 reappear as Cases 164,
                ' 168 and 169.
                Case 127
                    Return "Ursprünglicher Dateiname:"
                Case 128
                    Return "Pfad:"
                Case 129
                    Return "Größe in MB:"
                Case 130
                    Return "Erstellt am:"
                ' Plural label with a bare colon. Case 496 is a singular form ending in ': '.
                Case 131
                    Return "UpdateIDs:"
                Case 132
                    Return "Zu übertragendes Volumen in MB:"
                Case 133
                    Return "Installationstyp:"
                Case 134
                    Return "WSUS-Server:"
                ' Cases 135 to 139 form a credentials hint dialog: title, heading, instruction,
                ' the expected name pattern, and an option to stop showing it.
                Case 135
                    Return "Benutzerkennung"
                Case 136
                    Return "Benutzername und Passwort eingeben"
                Case 137
                    Return "Bitte geben Sie im nachfolgenden Dialog den Benutzernamen nach folgendem Muster und das dazugehörige Kennwort ein."
                Case 138
                    ' VB string literals have no backslash escapes, so "\" appears as written. The
                    ' same applies to the paths in Cases 454 and 1085 and the names in Cases 1304
                    ' and 1310.
                    Return "Benutzername: Computername\Administrator"
                Case 139
                    Return "Diesen Dialog nicht mehr anzeigen"
                ' OK caption. Cases 223, 227, 229, 231 and 1425 return the same text, each under
                ' its own number.
                Case 140
                    Return "OK"
                Case 141
                    Return "Übersicht"
                Case 142
                    Return "Informationen"
                ' Cases 143 to 145 are three view choices in first-person wording, from missing
                ' updates through this month's new updates to all updates.
                Case 143
                    Return "Ich möchte mir die fehlenden Updates anzeigen lassen"
                Case 144
                    Return "Ich möchte mir alle neuen Updates aus diesem Monat anzeigen lassen"
                Case 145
                    Return "Ich möchte mir alle Updates anzeigen lassen"
                ' Export caption. Cases 339 and 618 return the same word.
                Case 146
                    Return "Exportieren"
                ' Cases 147 to 152 form the report screen: title, heading, two-line explanation,
                ' two options and the name hint.
                Case 147
                    Return "Bericht erstellen"
                Case 148
                    Return "Bericht für Computer erstellen"
                Case 149
                    Return "Sie können einen Bericht für diesen Computer oder für einen Computer " & vbCrLf & _
                    "im Netzwerk erstellen."
                Case 150
                    Return "Bericht für diesen Computer erstellen"
                Case 151
                    Return "Bericht für einen anderen Computer erstellen"
                ' Hint text. Case 238 returns the same words, and Cases 1200, 1219 and 1271 are a
                ' longer variant with articles.
                Case 152
                    Return "Verwenden Sie Name oder IP-Adresse"
                ' Cases 153 to 162 cover the computer selection on the server and the detail
                ' labels for the chosen computer.
                Case 153
                    Return "Vorhandene Computer"
                Case 154
                    Return "Bitte wählen Sie einen Computer aus"
                Case 155
                    Return "Bitte wählen Sie einen der auf diesem WSUS-Server vorhandenen Computer aus. Die dazugehörigen Updates werden ermittelt."
                ' Cases 156 and 157 repeat the labels of Cases 123 and 134 under new numbers.
                Case 156
                    Return "Computer:"
                Case 157
                    Return "WSUS-Server:"
                Case 158
                    Return "Betriebssystem:"
                Case 159
                    Return "Version:"
                Case 160
                    Return "Architektur:"
                Case 161
                    Return "Servicepack:"
                Case 162
                    Return "IP-Adresse:"
                ' Cases 163 to 172 belong to a download detail view. Cases 165 and 170 return the
                ' same heading.
                Case 163
                    Return "Download"
                Case 164
                    Return "Pfad:"
                Case 165
                    Return "Informationen zum aktuellen Download"
                Case 166
                    Return "Quelldatei:"
                Case 167
                    Return "Zieldatei:"
                Case 168
                    Return "Größe in MB:"
                Case 169
                    Return "Erstellt am:"
                Case 170
                    Return "Informationen zum aktuellen Download"
                Case 171
                    Return "Beschreibung:"
                ' Has no colon and no trailing space. A link or address placed after it needs its
                ' own leading space.
                Case 172
                    Return "Weitere Informationen unter"
                ' Cases 173 to 215 cover the settings screen: its headings, the tab names in Cases
                ' 177 to 183, and the labels on the individual tabs.
                Case 173
                    Return "Einstellungen"
                Case 174
                    Return "Bitte wählen Sie Ihre Einstellungen"
                Case 175
                    Return "Diese gelten für das gesamte Programm und können nur von " & vbCrLf & _
                    "Administratoren geändert werden."
                Case 176
                    Return "Sie können allgemeine und spezielle Einstellungen vornehmen und " & vbCrLf & _
                    "allgemeine Aufgaben durchführen. Diese finden Sie unter den" & vbCrLf & _
                    "jeweiligen Registerreitern."
                ' Cases 177 to 183 are seven short tab names. Cases 884 to 890 are a separate set
                ' of category names, so editing one set leaves the other as it was.
                Case 177
                    Return "Allgemein"
                Case 178
                    Return "WSUS"
                Case 179
                    Return "WUA"
                Case 180
                    Return "Sprachen"
                Case 181
                    Return "Umgebung"
                Case 182
                    Return "Stick"
                Case 183
                    Return "Experte"
                Case 184
                    Return "Speicherort"
                Case 185
                    Return "Zielordner:"
                Case 186
                    Return "Updateverzeichnis einer anderen Version übernehmen"
                Case 187
                    Return "Weitere Einstellungen"
                Case 188
                    Return "Nach Download Updates verwalten"
                Case 189
                    Return "Die Installation der Updates erfolgt von der Festplatte"
                Case 190
                    Return "Expertenmodus verwenden"
                ' Cases 191 and 192 label the database server and database name. The sentence
                ' built from Cases 405 and 406 reports the same two values.
                Case 191
                    Return "SQL-Servername:"
                Case 192
                    Return "Datenbank:"
                ' Cases 193 to 195, 199 and 200 all start with the same click prompt, and Case 774
                ' follows the pattern. The short tool names in Cases 1008 to 1011 match the
                ' wording of several of them.
                Case 193
                    Return "Klicken Sie hier, um das Update zu einer Datei zu bestimmen"
                Case 194
                    Return "Klicken Sie hier, um eine Liste aller Dateien auf dem WSUS-Server zu erstellen."
                Case 195
                    Return "Klicken Sie hier, um Computer mit einem WSUS-Server zu verbinden"
                Case 196
                    Return "Weitere Einstellungen"
                Case 197
                    Return "Updatequelle"
                Case 198
                    Return "Windows Update Agent Version:"
                Case 199
                    Return "Klicken Sie hier, um Updates für Office, Visual Studio und mehr herunterzuladen"
                Case 200
                    Return "Klicken Sie hier, um den Updatedienst neu zu starten"
                ' Cases 201 to 206 form the language selection: two list headings, each with a
                ' hand-broken description, and the add and remove captions.
                Case 201
                    Return "Verfügbare Sprachen"
                ' Five lines. The last line is the caption of Case 203, written out again here
                ' rather than looked up, so renaming the add caption leaves this text with the old
                ' word.
                Case 202
                    Return "In dieser Liste finden Sie alle Sprachen, " & vbCrLf & _
                    "die zur Verfügung stehen. Wählen Sie " & vbCrLf & _
                    "die gewünschten Sprachen aus und " & vbCrLf & _
                    "klicken Sie anschließend auf " & vbCrLf & _
                    "Hinzufügen"
                ' Add caption. It has to stay the same as the last line of Case 202, which names
                ' it.
                Case 203
                    Return "Hinzufügen"
                Case 204
                    Return "Ausgewählte und zugehörige Sprachen"
                ' Five hand-broken lines. One break splits a compound word after its hyphen, so
                ' that line ends in the hyphen.
                Case 205
                    Return "Hier finden Sie die Sprachen, die Sie " & vbCrLf & _
                    "bisher ausgewählt haben. Diese " & vbCrLf & _
                    "werden von Get WSUS Content .NET " & vbCrLf & _
                    "in verschiedenen Dialogen für Sprach-" & vbCrLf & _
                    "abhängige Produkte ausgewertet." & vbCr
                ' The text ends with a trailing vbCr, so it ends in a line break.
                Case 206
                    ' Remove caption, the partner of the add caption in Case 203.
                    Return "Entfernen"
                ' Cases 207 to 215 are environment labels describing this computer and the running
                ' program. Cases 207 and 208 repeat Cases 156 and 162.
                Case 207
                    Return "Computer:"
                Case 208
                    Return "IP-Adresse:"
                Case 209
                    Return "System:"
                Case 210
                    Return "Systemtyp:"
                Case 211
                    Return "Version:"
                Case 212
                    Return "Benutzer:"
                Case 213
                    Return "Framework:"
                Case 214
                    Return "Anwendung:"
                Case 215
                    Return "Kompiliert:"
                ' Cases 216 to 223 belong to the drive tab: drive labels, the bootable stick
                ' action, and the partition size fields.
                Case 216
                    Return "Laufwerke festlegen"
                Case 217
                    Return "Laufwerk:"
                Case 218
                    Return "Bootfähigen USB-Stick erstellen"
                Case 219
                    Return "USB-Stick:"
                Case 220
                    Return "Im Explorer anzeigen"
                Case 221
                    ' The "%" is plain text here; this function does not format or substitute
                    ' anything. The same holds for Case 1335.
                    Return "Primärpartition in %:"
                ' Cases 221 and 222 give the primary partition size in percent or in megabytes.
                ' Cases 1335 and 1336 return the same pair.
                Case 222
                    Return "Primärpartition in MB:"
                Case 223
                    Return "OK"
                Case 224
                    Return "Einstellungen"
                Case 225
                    Return "Im Verwaltungsdialog Vorschlagswerte anbieten"
                Case 226
                    Return "Weitere Werkzeuge"
                Case 227
                    Return "OK"
                Case 228
                    Return "Informationen"
                Case 229
                    Return "OK"
                Case 230
                    Return "Unterstützte Microsoft-Produkte"
                Case 231
                    Return "OK"
                ' About caption. Case 1689 returns the same word.
                Case 232
                    Return "Über"
                ' Cases 233 to 238 form the missing-updates choice: title, heading, three-line
                ' explanation, two options and the name hint.
                Case 233
                    Return "Fehlende Updates"
                Case 234
                    Return "Fehlende Updates auswählen"
                Case 235
                    Return "Bitte geben Sie an, für welchen Computer Sie fehlende Updates " & vbCrLf & _
                    "auswählen möchten. Sie können zwischen diesem Computer " & vbCrLf & _
                    "und einem Netzwerkrechner wählen."
                Case 236
                    Return "Fehlende Updates auf diesem Computer"
                Case 237
                    Return "Fehlende Updates auf Netzwerkcomputer"
                Case 238
                    Return "Verwenden Sie Name oder IP-Adresse"
                ' Cases 239 to 242 form a product selection. Case 242 matches Case 76 word for
                ' word.
                Case 239
                    Return "Zu installierende Komponenten auswählen"
                Case 240
                    Return "Bitte wählen Sie die zu installierenden Produkte aus"
                Case 241
                    Return "Unterstütze Produkte"
                Case 242
                    Return "Meine Auswahl"
                ' Cases 243 to 248 form the integration category choice: title, heading,
                ' three-line explanation, the two categories and a 64-bit option.
                Case 243
                    Return "Auswahl Integration"
                Case 244
                    Return "Bitte wählen Sie eine Produkt-Kategorie"
                Case 245
                    Return "Einige Microsoft-Produkte lassen es zu, dass Updates in die " & vbCrLf & _
                    "Produkt-DVD integriert werden. Damit sind diese bereits nach der " & vbCrLf & _
                    "erstmaligen Installation des Produktes verfügbar."
                Case 246
                    Return "Windows"
                Case 247
                    Return "Office"
                ' Case 1263 repeats this option text word for word.
                Case 248
                    Return "Ich nutze die 64bit-Version"
                ' Cases 249 to 268 belong to the image tool: configuration labels, sources, and a
                ' list of actions from opening an image to writing an ISO file.
                Case 249
                    Return "Image verwalten"
                Case 250
                    Return "Konfiguration"
                Case 251
                    Return "System:"
                Case 252
                    Return "WADK:"
                Case 253
                    Return "Wo kann ich das WADK herunterladen?"
                Case 254
                    Return "Quellen"
                Case 255
                    Return "Image:"
                ' Index label. Case 257 is the help question about it, and Cases 1245 and 1448 are
                ' later labels for the same kind of field.
                Case 256
                    Return "Index:"
                Case 257
                    Return "Welchen Index muss ich angeben?"
                Case 258
                    Return "Updates:"
                Case 259
                    Return "Dateien:"
                ' Cases 261 to 268 are the action captions under this heading. Cases 949 to 958
                ' restate most of them as first-person options.
                Case 260
                    Return "Aktionen"
                Case 261
                    Return "Image öffnen"
                Case 262
                    Return "Integrierte Pakete ermitteln"
                Case 263
                    Return "Updates integrieren"
                Case 264
                    Return "Weitere Dateien integrieren"
                Case 265
                    Return "Image schließen und Änderungen speichern"
                Case 266
                    Return "Image schließen und Änderungen verwerfen"
                Case 267
                    Return "Änderungen verwerfen (bei Problemen)"
                Case 268
                    Return "ISO-Datei erzeugen"
                ' Cases 269 to 272 ask for a knowledge-base number. Case 271 states that numbers
                ' are entered one at a time.
                Case 269
                    Return "Knowledgebase Artikelnummern"
                Case 270
                    Return "Bitte geben Sie die KB-Artikelnummer an"
                Case 271
                    Return "Die Knowledgebase Artikelnummer ist den Updates zugegordnet. Bitte geben Sie diese Nummer einzeln ein und klicken auf 'Weiter'."
                Case 272
                    Return "Knowledgebase Artikelnummer:"
                ' Cases 273 to 276 ask for an update identifier. Case 275 describes its format as
                ' 40 letters and digits, but that is wording only and nothing in this function
                ' checks input.
                Case 273
                    Return "Updatekennung"
                Case 274
                    Return "Bitte geben Sie die Updatekennung ein"
                Case 275
                    Return "Die Updatekennung kennzeichnet eindeutig ein Update und besteht aus einer 40-stelligen Buchstaben- und Zahlenkombination"
                Case 276
                    Return "Updatekennung:"
                ' Cases 277 to 282 label a file selection for copying. Case 282 returns the same
                ' text as Case 278.
                Case 277
                    Return "Auswahl der Dateien"
                Case 278
                    Return "Gefundene und bereits erfasste Dateien:"
                Case 279
                    Return "Zu kopierende Dateien:"
                Case 280
                    Return "Quelle:"
                Case 281
                    Return "Gesamtgröße in MB:"
                Case 282
                    Return "Gefundene und bereits erfasste Dateien:"
                ' Cases 283 to 285 title the removal of outdated files. Cases 1213 and 1214 repeat
                ' Cases 284 and 285.
                Case 283
                    Return "Dateien entfernen"
                Case 284
                    Return "Veraltete Dateien entfernen"
                Case 285
                    Return "Es werden die Updates aufgelistet, die vom Windows Update Agent als nicht mehr notwendig angesehen werden"
                ' Cases 286 to 290 ask for a computer name. Case 290 is the hint under the input.
                Case 286
                    Return "Computernamen"
                Case 287
                    Return "Bitte geben Sie einen Computernamen ein"
                Case 288
                    Return "Geben Sie einen Computer an und dieser wird mit dem Windows Update " & vbCrLf & _
                         "Agent untersucht und die Updates können heruntergeladen werden."
                Case 289
                    Return "Name:"
                ' Cases 291 to 299 show information for a named computer: heading, instruction,
                ' two-line explanation and six value labels.
                Case 290
                    Return "Verwenden Sie Computernamen oder IP-Adresse"
                Case 291
                    Return "Informationen anzeigen"
                Case 292
                    Return "Bitte geben Sie einen Computernamen an"
                Case 293
                    Return "Für den gewählten Computer werden die unten aufgeführten " & vbCrLf & _
                        "Informationen ermittelt und angezeigt."
                Case 294
                    Return "Computer:"
                Case 295
                    Return "Betriebssystem:"
                Case 296
                    Return "Version:"
                Case 297
                    Return "Service Pack:"
                Case 298
                    Return "Architektur:"
                Case 299
                    Return "Prozessor:"
                ' Cases 300 to 304 cover preparing the product disc. Case 302 explains the term,
                ' Case 303 is the progress text, and Case 304 is the option to skip copying.
                Case 300
                    Return "Vorbereitung"
                Case 301
                    Return "Produkt-DVD kopieren"
                Case 302
                    Return "Bei der Produkt-DVD handelt es sich um das Installationsmedium, von dem die Software installiert wird."
                Case 303
                    Return "Vorgang läuft, bitte warten..."
                Case 304
                    Return "Ich möchte die Produkt-DVD nicht auf die Festplatte kopieren"
                ' Cases 305 to 311 form the temporary server connection form: title, instruction,
                ' four field labels and an example text for the address field.
                Case 305
                    Return "Verbindung zu einem WSUS-Server herstellen"
                Case 306
                    Return "Geben Sie die nachfolgenden Informationen ein, um kurzfristig eine Verbindung mit einem WSUS-Server herzustellen"
                Case 307
                    Return "WSUS-Server"
                Case 308
                    Return "WSUS-Status-Server"
                Case 309
                    Return "Computergruppe"
                Case 310
                    Return "Computer"
                Case 311
                    Return "Beispiel https://server.example:8531"
                ' Cases 312 to 321 edit an entry of the update file: the old and new counts, the
                ' entry's fields and the save caption.
                Case 312
                    Return "Updatedatei bearbeiten"
                Case 313
                    Return "Anzahl alter Einträge:"
                Case 314
                    Return "Anzahl neuer Einträge:"
                Case 315
                    Return "Datei:"
                Case 316
                    Return "Parameter:"
                Case 317
                    Return "Betriebssystem:"
                Case 318
                    Return "Sprache:"
                Case 319
                    Return "Art:"
                Case 320
                    Return "Beschreibung:"
                Case 321
                    Return "Speichern"
                ' Cases 322 to 339 form the update information view: instruction, labels, the
                ' refresh caption, and the column names in Cases 332 to 338.
                Case 322
                    Return "Informationen anzeigen"
                Case 323
                    Return "Updateinformationen anzeigen"
                ' Two lines split after the first sentence. Case 1265 is the same text on one
                ' line, so changing one leaves the other as it was.
                Case 324
                    Return "Bitte wählen Sie eine KB-Nummer aus. " & vbCrLf & _
                        "Die Informationen werden entsprechend angezeigt."
                Case 325
                    Return "KB-Nummer:"
                Case 326
                    Return "Aufsteigend sortieren"
                Case 327
                    Return "Ausgewählter Computer:"
                Case 328
                    Return "Eingabe KB-Nummer:"
                Case 329
                    Return "Stand der Informationen:"
                Case 330
                    Return "Informationen auffrischen"
                Case 331
                    Return "Informationen"
                Case 332
                    ' Cases 332 to 338 are seven column titles made of bare words without colons.
                    ' The field labels of Cases 488 to 498 carry the same ideas and end in ': '.
                    Return "Titel"
                Case 333
                    Return "Beschreibung"
                Case 334
                    Return "Schweregrad"
                Case 335
                    Return "Veröffentlicht"
                Case 336
                    Return "Installiert"
                Case 337
                    Return "Produkt"
                Case 338
                    Return "Klasse"
                Case 339
                    Return "Exportieren"
                ' Cases 340 to 346 form the download-kind choice. Case 342 is the explanation and
                ' Cases 343 to 346 are the four options.
                Case 340
                    Return "Art Auswählen"
                Case 341
                    Return "Bitte wählen Sie eine der Optionen"
                Case 342
                    Return "Sie können Updates für verschiedene Computer herunterladen " & vbCrLf & _
                    "und einen Bericht erstellen."
                Case 343
                    Return "Updates für diesen Computer herunterladen"
                Case 344
                    Return "Updates für Netzwerkcomputer herunterladen"
                Case 345
                    Return "Updates für fremde Computer herunterladen"
                Case 346
                    Return "Bericht für verschiedene Computer erstellen"
                ' Cases 347 to 354 label the capture view for updates not yet recorded. Cases 349,
                ' 350 and 352 are column titles.
                Case 347
                    Return "Updates erfassen"
                Case 348
                    Return "Noch nicht erfasste Updates"
                Case 349
                    Return "Produkt"
                Case 350
                    Return "Art"
                Case 351
                    Return "Zu speichernder Datensatz"
                Case 352
                    Return "Beschreibung"
                Case 353
                    Return "Größe"
                Case 354
                    Return "Anzahl noch nicht erfasster Dateien"
                Case 355
                    Return "Weitere Produkte"
                ' Cases 356 to 364 repeat the preparation and entry fields for a file. Cases 362
                ' and 363 are two options that protect the selected files.
                Case 356
                    Return "Vorbereitung"
                Case 357
                    Return "Parameter:"
                Case 358
                    Return "Welche Parameter gibt es?"
                Case 359
                    Return "Betriebssystem:"
                Case 360
                    Return "Art:"
                Case 361
                    Return "Sprache:"
                Case 362
                    Return "Ausgewählte Datei(en) nie löschen"
                Case 363
                    Return "Ausgewählte Datei(en) nie wieder verwenden"
                Case 364
                    Return "Speichern"
                ' Cases 365 to 371 form the start page: greeting, two-line hint and the five task
                ' names.
                Case 365
                    Return "Willkommen zu Get WSUS Content .NET"
                ' The button names are quoted inside the text as they read in Cases 7 and 38.
                ' Renaming those captions does not change this hint, which names them by hand.
                Case 366
                    Return "Bitte wählen Sie eine der Aufgaben auf der linken Seite. Mit den Schaltflächen 'Weiter' und 'Zurück' " & vbCrLf & _
                        "im unteren Bereich können Sie sich innerhalb der Aufgaben bewegen."
                Case 367
                    Return "Nach Updates suchen"
                Case 368
                    Return "Updateinformationen anzeigen"
                Case 369
                    Return "Persönliches Updatearchiv verwalten"
                Case 370
                    Return "Unter anderem Benutzer ausführen"
                Case 371
                    Return "Allgemeine Optionen festlegen"
                ' Cases 372 to 374 ask for a computer and its administrator password.
                Case 372
                    Return "Benutzerkennung"
                Case 373
                    Return "Computername:"
                Case 374
                    Return "Administratorpasswort:"
                ' Cases 375 to 382 form the extraction choice: heading, three-line explanation and
                ' five source options.
                Case 375
                    Return "Art auswählen"
                Case 376
                    Return "Bitte wählen Sie eine der Optionen"
                Case 377
                    Return "Sie können wahlweise Updates anhand verschiedener Kriterien " & vbCrLf & _
                        "vom WSUS-Server kopieren und Updates für die spätere Installation" & vbCrLf & _
                        "auswählen."
                Case 378
                    Return "KB-Nummern abfragen"
                Case 379
                    Return "Updatekennung"
                Case 380
                    Return "Alle heruntergeladenen Dateien"
                Case 381
                    Return "Computer"
                Case 382
                    Return "Zwischenablage"
                ' Cases 383 and 384 title a selection view and prompt for a search word.
                Case 383
                    Return "Updates zur Installation auswählen"
                Case 384
                    Return "Suchbegriff eingeben"
                Case 385
                    ' Label ending in ": " for a count appended directly, e.g. 385 & 12 gives
                    ' "Anzahl ermittelte Dateien zum Download: 12". Cases 438, 1424, 1428, 1575
                    ' and 1600 follow the same pattern.
                    Return "Anzahl ermittelte Dateien zum Download: "
                Case 386
                    ' Opens a sentence that Case 387 closes, with a file name between them. For
                    ' example, 386 & "x.cab" & 387 gives "Die Datei x.cab aus dem
                    ' Microsoft-Downloadkatalog hat einen Fehler bei der Auswahl verursacht."
                    Return "Die Datei "
                Case 387
                    Return " aus dem Microsoft-Downloadkatalog hat einen Fehler bei der Auswahl verursacht."
                ' Ten single column names, none containing ';'. Each therefore stays one field
                ' when joined with ';', and joining them in order reproduces the header text of
                ' Case 624.
                Case 388
                    Return "KB-Nummer"
                Case 389
                    Return "Titel"
                Case 390
                    Return "Installiert"
                Case 391
                    Return "Datei"
                Case 392
                    Return "Vorhanden"
                Case 393
                    Return "Download-URL"
                Case 394
                    Return "Veröffentlicht"
                Case 395
                    Return "Computer"
                Case 396
                    Return "Betriebssystem"
                Case 397
                    Return "Betriebssystemversion"
                ' Heading ending in ': '. Cases 402 and 573 return the same sentence, so a
                ' computer name or list appended to any of them reads the same.
                Case 398
                    Return "Folgende Updates sind nicht auf dem Computer installiert: "
                ' Ends in a space so a name follows directly, e.g. 399 & "PC01" gives
                ' "Informationen für PC01".
                Case 399
                    Return "Informationen für "
                Case 400
                    ' Cases 400 and 401 are the "yes" and "no" values; Cases 1436 and 1437
                    ' ("Ein"/"Aus") form a separate on/off pair.
                    Return "Ja"
                Case 401
                    Return "Nein"
                Case 402
                    Return "Folgende Updates sind nicht auf dem Computer installiert: "
                ' Cases 403 and 404 name the two search modes, with the mode in brackets. Cases
                ' 527 and 528 return the same texts.
                Case 403
                    Return "Nach Updates suchen (Expressmodus)"
                Case 404
                    Return "Nach Updates suchen (Expertenmodus)"
                Case 405
                    ' Cases 405 and 406 wrap a server name and are followed by a database name.
                    ' For example, 405 & "SRV" & 406 & "SUSDB" gives "Ermittelter SQL-Server: SRV,
                    ' Datenbank: SUSDB".
                    Return "Ermittelter SQL-Server: "
                Case 406
                    Return ", Datenbank: "
                ' Cases 407 to 425 make up the tool list: driver downloads, maintenance actions,
                ' and entries that open folders and files.
                Case 407
                    Return "Treiber herunterladen (lokal)"
                Case 408
                    Return "Treiber herunterladen (Netzwerk)"
                Case 409
                    Return "Beschreibungen ansehen"
                Case 410
                    Return "Updatedatenbank bearbeiten"
                Case 411
                    Return "Ausgewählte Dateien kopieren"
                Case 412
                    Return "Ereignisprotokoll ansehen"
                Case 413
                    Return "Bereinigung durchführen"
                Case 414
                    Return "Informationen eines Netzwerkcomputers anzeigen"
                Case 415
                    Return "Updateverzeichnis neu erstellen"
                Case 416
                    Return "Komponenten für Windows XP und früher herunterladen"
                Case 417
                    Return "Sysinternals-Suite aktualisieren"
                Case 418
                    Return "Systemwiederherstellung aufrufen"
                Case 419
                    Return "Updateverzeichnis öffnen"
                Case 420
                    Return "Programmverzeichnis öffnen"
                Case 421
                    Return "Backupverzeichnis öffnen"
                Case 422
                    Return "Updatedatei öffnen"
                Case 423
                    Return "Informationsdatei öffnen"
                Case 424
                    Return "Excludedatei öffnen"
                Case 425
                    Return "Windows Update Agent Rückgabewerte anzeigen"
                ' Same question as Case 94, kept as a separate literal.
                Case 426
                    Return "Es wurde festgestellt, dass der Windows Update Agent nicht aktuell ist. Möchten Sie diesen jetzt aktualisieren?"
                ' Cases 427 and 428 are refusal messages. Case 427 is for a function not available
                ' with the server connection, and Case 428 for a system not yet examined.
                Case 427
                    Return "Diese Funktion ist in Verbindung mit einem WSUS-Server nicht vorgesehen."
                Case 428
                    Return "Das System wurde noch nicht untersucht."
                Case 429
                    ' Same two-part sentence as Cases 90 and 91. Case 430 starts with a space so
                    ' that it follows the inserted path cleanly.
                    Return "Die Verwaltungsdatei wurde bereits unter "
                Case 430
                    Return " gefunden. Sie wird nicht überschrieben."
                ' Cases 431 and 432 differ only in the closing period, so the choice of number
                ' decides the punctuation.
                Case 431
                    Return "Bitte wählen Sie eine Datei aus"
                Case 432
                    Return "Bitte wählen Sie eine Datei aus."
                Case 433
                    Return "Das Verzeichnis wurde wieder angelegt."
                Case 434
                    Return "Bitte wählen Sie die zu übernehmenden Produkte aus."
                ' Names the minimum system version in the text. This function checks no version;
                ' it only returns the words.
                Case 435
                    Return "Diese Funktion ist erst ab Windows Vista und höher verfügbar."
                ' The message names the file system but no size limit, so that number appears
                ' nowhere in this table.
                Case 436
                    Return "Das Windowsabbild ist zu groß, um auf einen FAT32-Datenträger kopiert zu werden."
                Case 437
                    Return "Bitte stecken Sie einen USB-Stick an."
                ' Counterpart of Case 385 for copying. Both end in ': ' so the count can be
                ' appended directly.
                Case 438
                    Return "Anzahl ermittelte Dateien zum Kopieren: "
                ' Cases 439 and 440 name two installation sources briefly. Cases 848 and 849 are
                ' longer phrases for the same two sources.
                Case 439
                    Return "Vom USB-Stick"
                Case 440
                    Return "Von Festplatte"
                Case 441
                    Return "Es wurden keine Einträge ermittelt."
                ' Cases 442 to 446 cover copy selection: two messages for an empty selection and
                ' three value labels ending in ': '.
                Case 442
                    Return "Bitte wählen Sie Dateien zum Kopieren aus."
                Case 443
                    Return "Keine Datei zum Kopieren ausgewählt."
                ' Same wording as Case 132, but it ends in ': ' instead of ':', so a number can be
                ' appended without a separator.
                Case 444
                    Return "Zu übertragendes Volumen in MB: "
                Case 445
                    Return "Anzahl ausgewählter Dateien: "
                Case 446
                    Return "Ziel: "
                Case 447
                    ' Cases 447 and 448 wrap a date, e.g. 447 & "01.02.2024" & 448 gives
                    ' "Offline-Informationen vom 01.02.2024 verwenden". Case 992 is a different,
                    ' fixed text that keeps "xx.yy.zzzz" as written.
                    Return "Offline-Informationen vom "
                Case 448
                    Return " verwenden"
                Case 449
                    Return "Keine Informationen verfügbar"
                ' Cases 450 to 463 cover the product disc and image tool messages, including the
                ' two toolkit labels and their download questions in Cases 460 to 463.
                Case 450
                    Return "Produkt-DVD auf Festplatte kopieren"
                Case 451
                    Return "Bitte legen Sie die Produkt-DVD ein"
                Case 452
                    Return "Diese Version wird nicht unterstützt. Der Vorgang wird beendet."
                Case 453
                    Return "Das Image ist noch geöffnet. Möchten Sie die Änderungen speichern?"
                ' The two example paths sit inside one sentence as plain text. Nothing in this
                ' function checks them against the file system.
                Case 454
                    Return "Bitte geben Sie den korrekten Pfad an. Z. B. für das WAIK C:\Program Files\Windows AIK und für das WADK C:\Program Files (x86)\Windows Kits\8.0."
                Case 455
                    Return "Bitte installieren Sie das Windows AIK für Windows 7 oder das Windows ADK."
                Case 456
                    Return "Bitte wählen Sie ein Image aus."
                Case 457
                    Return "Bitte geben den Ordner mit den zu integrierenden Updates an."
                Case 458
                    Return "Sie müssen zunächst das Image öffnen. Der Vorgang wird abgebrochen."
                ' Names the image file type. Case 963 is the parallel prompt for the other image
                ' type.
                Case 459
                    Return "Bitte wählen Sie die .wim-Datei"
                Case 460
                    Return "WADK:"
                Case 461
                    Return "Wo kann ich das WADK herunterladen?"
                Case 462
                    Return "WAIK:"
                Case 463
                    Return "Wo kann ich das WAIK herunterladen?"
                ' Describes the expected input as comma-separated numbers. Case 466 then reports
                ' the search with those numbers appended after its ': '.
                Case 464
                    Return "Sie müssen eine, durch Kommata getrennte, KB-Artikelnummern eintragen."
                Case 465
                    Return "Keine KB-Nummer ausgewählt."
                Case 466
                    ' Ends in ": " so the searched numbers can be appended, e.g. 466 & "123456,
                    ' 234567".
                    Return "Es wird in der WSUS-Datenbank nach folgenden KB-Nummern gesucht: "
                ' Ends in ': ' so the searched identifier follows directly, e.g. 467 & "abc" gives
                ' "Die Suche nach folgender Update-ID wurde gestartet: abc".
                Case 467
                    Return "Die Suche nach folgender Update-ID wurde gestartet: "
                Case 468
                    Return "Es wurden keine Dateien zum Kopieren angegeben."
                Case 469
                    Return "Keine Dateien zum Kopieren ausgewählt."
                ' Cases 470 to 472 are the stick drive prompt and its rejection. Cases 540 to 542
                ' repeat all three texts.
                Case 470
                    Return "Bitte geben Sie das Laufwerk Ihres USB-Sticks an."
                Case 471
                    ' Cases 471 and 472 wrap a drive name. For example, 471 & "E:" & 472 gives
                    ' "Das Laufwerk E: ist kein gültiger USB-Stick. Der Vorgang wird beendet."
                    ' Cases 541 and 542 hold the same pair.
                    Return "Das Laufwerk "
                Case 472
                    Return " ist kein gültiger USB-Stick. Der Vorgang wird beendet."
                Case 473
                    Return "Gefundene Dateien:"
                Case 474
                    ' Three pieces around two values: 474 & "E" & 475 & "512" & 476 gives
                    ' "Laufwerk E anzeigen (512 MB frei)". The "(" opened in 475 is closed only by
                    ' 476, so the three belong together.
                    Return "Laufwerk "
                Case 475
                    Return " anzeigen ("
                Case 476
                    Return " MB frei)"
                ' Cases 477 and 478 repeat Cases 468 and 469 under new numbers.
                Case 477
                    Return "Es wurden keine Dateien zum Kopieren angegeben."
                Case 478
                    Return "Keine Dateien zum Kopieren ausgewählt."
                ' Long message that states the cause and the outcome in one literal. Like Case
                ' 452, its wording says the operation ends.
                Case 479
                    Return "Es konnte kein Laufwerk ermittelt werden. Bitte stellen Sie sicher, dass Sie die Produkt-DVD eingelgegt haben. Der Vorgang wird beendet."
                ' Cases 480 to 483 are the empty-field messages for the four fields labelled in
                ' Cases 307 to 310, in the same order.
                Case 480
                    Return "Bitte geben Sie einen WSUS-Server an."
                Case 481
                    Return "Bitte geben Sie einen WSUS-Status-Server an."
                Case 482
                    Return "Bitte geben Sie eine Computergruppe an."
                Case 483
                    Return "Bitte geben Sie einen Computer an."
                ' Title of the about dialog. Its body text is Case 485.
                Case 484
                    Return "Info über Get WSUS Content .NET"
                ' Separate lines here use vbCrLf, while several other multi-paragraph messages use
                ' two vbCr. The separator is chosen per entry, not shared. Similar credit and
                ' description lines also exist as separate entries in Cases 1681, 1682, 1686 and
                ' 1687, each edited on its own.
                Case 485
                    ' Built from one literal per line. A doubled vbCrLf gives an empty line
                    ' between blocks, and "•" is a literal bullet character, not markup.
                    Return "Copyrights und Danksagung:" & vbCrLf & vbCrLf & _
                        "Get WSUS Content .NET sucht Updates und Treiber für Microsoft-Produkte, lädt sie herunter und ermöglicht eine Installation ohne Internetverbindung." & vbCrLf & _
                        "Darüber hinaus können auch Updates von Drittherstellern installiert werden." & vbCrLf & vbCrLf & _
                        "• WSUS-SQL-Abfrage: Tom Walker" & vbCrLf & _
                        "• Enthält File Downloader. Mit freundlicher Genehmigung von Luc Martin, http://www.filedownloader.example" & vbCrLf & _
                        "• Icons mit freundlicher Genehmigung von http://www.vistaicons.com/" & vbCrLf & _
                        "• Enthält DotNetZip Library http://dotnetzip.codeplex.com/" & vbCrLf & vbCrLf & _
                        "Ein besonderer Dank geht an Max Mustermann für die vielen wertvollen Tipps, Hilfestellungen und seinem Device Remover, der mir bei den" & vbCrLf & _
                        "WMI-Abfragen sehr geholfen hat. https://devtools.example/deviceremover/"
                Case 486
                    Return "Die Änderungen wurden gespeichert."
                ' Cases 487 to 505 are field labels ending in ': ', so each takes a value appended
                ' directly, e.g. 489 & "123456" gives "KB-Nummer: 123456".
                Case 487
                    Return "Anzahl neuer Einträge: "
                Case 488
                    Return "Computer: "
                Case 489
                    Return "KB-Nummer: "
                Case 490
                    Return "Titel: "
                Case 491
                    Return "Produkt: "
                Case 492
                    Return "Klasse: "
                Case 493
                    Return "Schweregrad: "
                Case 494
                    Return "Beschreibung: "
                Case 495
                    Return "Datei: "
                Case 496
                    Return "UpdateID: "
                Case 497
                    Return "Installiert: "
                Case 498
                    Return "Veröffentlicht: "
                Case 499
                    Return "Sprache: "
                ' Same label as Case 118 but ending in ': ', so a number appended directly is
                ' already spaced.
                Case 500
                    Return "Maximale Größe in MB: "
                Case 501
                    Return "Weitere Informationen"
                Case 502
                    Return "Downloadadresse: "
                Case 503
                    Return "Dieser Eintrag ist nicht vorhanden."
                Case 504
                    Return "Anzahl ersetzter Updates: "
                ' Takes a visibility value after its ': '. Cases 759 and 760 hold the two state
                ' words of that kind.
                Case 505
                    Return "Update sichtbar: "
                Case 506
                    Return "Frische Informationen auf für: "
                Case 507
                    Return "Es wird nach allen Updates gesucht."
                Case 508
                    Return "Bitte wählen Sie eine .txt-Datei aus."
                ' Ends in ': ' for the name of the file that was used.
                Case 509
                    Return "Es wurde folgende Datei verwendet: "
                Case 510
                    Return "Sie haben eine falsche Datei ausgewählt oder Sie möchten eine mit einer früheren Version erstellte Datei einlesen."
                Case 511
                    Return "Fehler"
                ' Cases 512 and 513 are two classification names that also appear as Cases 752 and
                ' 754.
                Case 512
                    Return "Service Packs"
                Case 513
                    Return "Feature Packs"
                ' Cases 514 to 518 are empty-input messages for recording an entry, one for each
                ' missing field.
                Case 514
                    Return "Es gibt keine Einträge zu erfassen."
                Case 515
                    Return "Sie haben keine Parameter angegeben."
                Case 516
                    Return "Sie haben keine Datei angegeben."
                Case 517
                    Return "Sie haben kein Betriebssystem angegeben."
                Case 518
                    Return "Sie haben keine Art angegeben."
                Case 519
                    Return "Sonstige"
                Case 520
                    Return "Bitte wählen Sie einen Eintrag"
                Case 521
                    Return "Es gibt für dieses Format keine Parameter."
                ' Cases 522 and 523 say the same thing twice, once as a request and once as a
                ' short status line.
                Case 522
                    Return "Sie müssen ein Zielverzeichnis angeben."
                Case 523
                    Return "Kein Zielverzeichnis angegeben."
                Case 524
                    Return "Status:"
                Case 525
                    Return "Lade Einstellungen, bitte warten..."
                ' Uses two vbCr for the paragraph gap, like Case 13. The second paragraph
                ' announces that the program now ends.
                Case 526
                    Return "Sie müssen Mitglied der Gruppe der Administratoren sein, um das Programm zu verwenden." & vbCr & vbCr & _
                        "Get WSUS Content .NET wird jetzt beendet."
                Case 527
                    Return "Nach Updates suchen (Expressmodus)"
                Case 528
                    Return "Nach Updates suchen (Expertenmodus)"
                ' Same words as Case 876.
                Case 529
                    Return "Updates extrahieren"
                Case 530
                    ' Starts with a space because it is appended directly after a name, e.g. "Get
                    ' WSUS Content .NET" & 530 gives "Get WSUS Content .NET Portable-Version".
                    Return " Portable-Version"
                ' Same question as Cases 94 and 426.
                Case 531
                    Return "Es wurde festgestellt, dass der Windows Update Agent nicht aktuell ist. Möchten Sie diesen jetzt aktualisieren?"
                Case 532
                    Return "Installiere Windows Update Agent, bitte warten..."
                Case 533
                    Return "Bitte wählen Sie einen Eintrag"
                Case 534
                    ' Cases 534 and 535 wrap a folder path, e.g. 534 & "C:\Daten" & 535 gives "Das
                    ' Verzeichnis C:\Daten wurde nicht gefunden. Der Vorgang wird abgebrochen."
                    ' Cases 553/554 are an identical pair, and 557 is a shorter ending with no
                    ' abort sentence.
                    Return "Das Verzeichnis "
                Case 535
                    Return " wurde nicht gefunden. Der Vorgang wird abgebrochen."
                ' Cases 536 to 539 pair a progress heading with a result title, once for all
                ' updates and once for one product category.
                Case 536
                    Return "Ermittle hinzugekommene Updates"
                Case 537
                    Return "Hinzugekommende Updates"
                Case 538
                    Return "Ermittle hinzugekommene Office-Updates"
                Case 539
                    Return "Hinzugekommene Office-Updates"
                Case 540
                    Return "Bitte geben Sie das Laufwerk Ihres USB-Sticks an."
                Case 541
                    Return "Das Laufwerk "
                Case 542
                    Return " ist kein gültiger USB-Stick. Der Vorgang wird beendet."
                Case 543
                    Return "Vorgang läuft, bitte warten..."
                ' Ends in a space so a target name follows. Cases 570 and 790 return the same
                ' "Untersuche ".
                Case 544
                    Return "Untersuche "
                Case 545
                    Return "Download"
                Case 546
                    Return "Lade herunter, bitte warten..."
                ' The classification name stays in English, as in Cases 750 to 756.
                Case 547
                    Return "Definition Updates"
                Case 548
                    ' Cases 548, 549 and 550 are pieces of one line and keep their own spaces.
                    ' Case 549 opens a "(" and Case 550 begins with " ,". Whatever goes between
                    ' the pieces has to bring no extra spaces.
                    Return "Füge "
                Case 549
                    Return " Warteschleife hinzu ("
                Case 550
                    Return " , bitte warten..."
                ' Ends in a space for a destination, e.g. 551 & "E:\" gives "Kopiere Dateien nach
                ' E:\".
                Case 551
                    Return "Kopiere Dateien nach "
                Case 552
                    Return "Kopieren"
                ' Same two-part text as Cases 534 and 535.
                Case 553
                    Return "Das Verzeichnis "
                Case 554
                    Return " wurde nicht gefunden. Der Vorgang wird abgebrochen."
                Case 555
                    Return "Prüfe und erfasse neue Updates, bitte warten..."
                Case 556
                    Return "Erzeuge Installationsskripte und kopiere Dateien, bitte warten..."
                ' Starts with a space, so the text placed in front can end directly on a name,
                ' e.g. 553 & "C:\Daten" & 557 gives "Das Verzeichnis C:\Daten wurde nicht
                ' gefunden."
                Case 557
                    Return " wurde nicht gefunden."
                Case 558
                    Return "Erzeuge Installationsskripte für fehlende Updates, bitte warten..."
                ' Cases 559 and 560 are a task name with its description. Case 585 repeats Case
                ' 560.
                Case 559
                    Return "Fehlende Updates installieren"
                Case 560
                    Return "Installiert die von Ihnen ausgewählten Updates"
                Case 561
                    Return "Fehlende Updates"
                Case 562
                    Return "Kopiere fehlende Updates, bitte warten..."
                Case 563
                    Return "Erstelle Liste, bitte warten..."
                Case 564
                    ' Cases 564 and 565 wrap a server name, e.g. 564 & "SRV" & 565 gives "Liste
                    ' aller genehmigten Updates auf SRV erstellen".
                    Return "Liste aller genehmigten Updates auf "
                Case 565
                    Return " erstellen"
                Case 566
                    Return "Updateinformationen lesen"
                Case 567
                    Return "Lese Updateinformationen, bitte warten..."
                Case 568
                    Return "Scanvorgang"
                Case 569
                    Return "Vorgang läuft, bitte warten..."
                Case 570
                    Return "Untersuche "
                Case 571
                    Return "Einlesen"
                Case 572
                    Return "Lese Dateien ein, bitte warten..."
                Case 573
                    Return "Folgende Updates sind nicht auf dem Computer installiert: "
                ' Ends in a space for the server name.
                Case 574
                    Return "Suche auf WSUS-Server "
                ' Cases 575 and 576 contrast the file on disk with the file named in the database.
                ' Both end in ': '.
                Case 575
                    Return "Physische Datei: "
                Case 576
                    Return "Datei laut Datenbank: "
                Case 577
                    Return "Liste Dateien auf, bitte warten..."
                Case 578
                    Return "Dateien ermitteln"
                Case 579
                    Return "Gewähltes Produkt: "
                Case 580
                    Return "Frage Datenbank ab, bitte warten..."
                Case 581
                    Return "Datenbankabfrage"
                Case 582
                    Return "Kopiervorgang läuft, bitte warten..."
                Case 583
                    Return "Dateien für Installation"
                ' The file name and the consequence of it being absent are both written into this
                ' message.
                Case 584
                    Return "Die Datei Autologon.exe wurde nicht gefunden. Es wird bei der Installation keinen automatischen Neustart geben."
                Case 585
                    Return "Installiert die von Ihnen ausgewählten Updates"
                Case 586
                    Return "Dateien wurden kopiert."
                Case 587
                    Return "Es steht nicht ausreichend Speicherkapazität zur Verfügung."
                Case 588
                    Return "Es gibt keine zu löschenden Einträge."
                Case 589
                    ' Cases 589 and 590 wrap a count, e.g. 589 & 4 & 590 gives "Es wurden 4
                    ' Datei(en) gelöscht."
                    Return "Es wurden "
                Case 590
                    Return " Datei(en) gelöscht."
                Case 591
                    Return "Ermittle zu kopierende Dateien, bitte warten..."
                ' Ends in a space for a file name. Case 680 returns the same text.
                Case 592
                    Return "Kopiere "
                Case 593
                    Return "Daten werden eingelesen, bitte warten..."
                Case 594
                    Return "Daten einlesen"
                Case 595
                    Return "Vorgang wird ausgeführt"
                ' Cases 596 to 607 are the image tool progress messages. Case 607 ends with a
                ' space and Case 598 starts with one, so for example 607 & "boot.wim" & 598 gives
                ' "Das Image boot.wim wurde integriert."
                Case 596
                    Return "Image mounten, bitte warten..."
                Case 597
                    Return "Integriere Dateien, bitte warten..."
                Case 598
                    Return " wurde integriert."
                Case 599
                    Return "Integriere weitere Dateien, bitte warten..."
                Case 600
                    Return "Das Image wurde gesichert."
                Case 601
                    Return "Pakete ermitteln"
                Case 602
                    Return "Ermittle Pakete, bitte warten..."
                Case 603
                    Return "Vorgang wird ausgeführt"
                Case 604
                    Return "Verwerfe Änderungen, bitte warten..."
                Case 605
                    Return "Die Änderungen wurden verworfen."
                Case 606
                    Return "Erzeuge ISO-Image, bitte warten..."
                ' Ends in a space so a name follows. See Cases 598 and 683 for endings that start
                ' with a space.
                Case 607
                    Return "Das Image "
                Case 608
                    Return "Es wurden keine Treiber gefunden."
                Case 609
                    ' Cases 609 and 610 wrap a name, e.g. 609 & "Treiber.zip" & 610 gives "Lade
                    ' Treiber.zip herunter, bitte warten..."
                    Return "Lade "
                Case 610
                    Return " herunter, bitte warten..."
                Case 611
                    ' " von " in Case 612 has a space on both sides so it can sit between two
                    ' values. For example, 611 & 3 & 612 & 10 gives "Download 3 von 10".
                    Return "Download "
                Case 612
                    Return " von "
                Case 613
                    ' Ends with an open "(" that no Case here closes; the text appended after it
                    ' has to supply the ")".
                    Return "Informationen zum Download ("
                Case 614
                    Return "Verabeitung"
                Case 615
                    Return "Verarbeite Dateien, bitte warten..."
                Case 616
                    Return "Starte Dienste neu, bitte warten..."
                ' Ends in a space for the computer on which the services are restarted.
                Case 617
                    Return "Starte Dienste auf "
                Case 618
                    Return "Exportieren"
                Case 619
                    Return "Exportiere Daten, bitte warten..."
                Case 620
                    ' Cases 620 to 623 end in ';' so that the value written after each label lands
                    ' in the next column. For example, 620 & "PC01" gives "Computer:;PC01", which
                    ' is two fields. Cases 630 to 632 hold the same labels with ": " in place of
                    ' ';' for plain text.
                    Return "Computer:;"
                Case 621
                    Return "Erstellt von:;"
                Case 622
                    Return "Datum:;"
                Case 623
                    Return "Anzahl Einträge:;"
                Case 624
                    ' This header has ten ';'-separated columns, in the same order as Cases 388 to
                    ' 397. Renaming a column there does not change it here; the two must be edited
                    ' together. A ';' inside a column name would split it into an extra column.
                    Return "KB-Nummer;Titel;Installiert;Datei;Vorhanden;Download-URL;Veröffentlicht;Computer;Betriebssystem;Betriebssystemversion"
                Case 625
                    Return "Bitte geben Sie ein Image an."
                Case 626
                    Return "Ermittle Informationen, bitte warten..."
                Case 627
                    Return "Information"
                ' Cases 628, 629 and 634 belong to reading the event log. Cases 629 and 634 return
                ' the same progress text.
                Case 628
                    Return "Protokolleinträge"
                Case 629
                    Return "Lese Protokolleinträge, bitte warten..."
                Case 630
                    ' Same labels as Cases 620 to 622, but ending in ": " with no ';'. A value
                    ' appended here stays in the same field, e.g. "Computer: PC01".
                    Return "Computer: "
                Case 631
                    Return "Erstellt von: "
                Case 632
                    Return "Datum: "
                Case 633
                    Return "Zähle Einträge, bitte warten..."
                Case 634
                    Return "Lese Protokolleinträge, bitte warten..."
                Case 635
                    Return "Ermittle Computer, bitte warten..."
                Case 636
                    Return "Computer ermitteln"
                Case 637
                    Return "Ermittle Updates, bitte warten..."
                ' Ends in a space for a computer name, e.g. 638 & "PC01" gives "Updates für PC01".
                Case 638
                    Return "Updates für "
                Case 639
                    Return "Kopiere Updates, bitte warten..."
                Case 640
                    Return "Updates aus Zwischenablage"
                Case 641
                    Return "Heruntergeladene Datei: "
                Case 642
                    Return "Der Inhalt der Zwischenablage enthielt keine verfügbaren Dateien."
                Case 643
                    Return "Es wurde ein Update kopiert."
                Case 644
                    Return "Anzahl kopierter Updates: "
                Case 645
                    Return "xxx"
                Case 646
                    Return "Liste erstellen"
                Case 647
                    Return "Liste Dateien auf, bitte warten..."
                ' Same progress text as Case 651.
                Case 648
                    Return "Halte Dienste an, bitte warten..."
                Case 649
                    Return "Verbindung herstellen"
                ' Ends in ': ' for the group name.
                Case 650
                    Return "Gruppe: "
                Case 651
                    Return "Halte Dienste an, bitte warten..."
                Case 652
                    Return "Verbindung entfernen"
                Case 653
                    Return "Ermittle Daten, bitte warten..."
                Case 654
                    Return "Ermittle Daten"
                Case 655
                    ' Four ';'-separated column names, the same words as Cases 1032 to 1035 in the
                    ' same order. Each copy is separate, so a rename has to be made in both
                    ' places.
                    Return "KB-Nummer;Titel;Beschreibung;Dateiname"
                Case 656
                    Return "Lade Komponenten, bitte warten..."
                Case 657
                    Return "Fehlende Komponenten"
                Case 658
                    Return "Ermittle Treiber, bitte warten..."
                Case 659
                    Return "Treiber ermitteln für "
                ' Cases 660 to 665 are detail labels ending in ': '. Cases 660 to 662 repeat Cases
                ' 490, 494 and 495.
                Case 660
                    Return "Titel: "
                Case 661
                    Return "Beschreibung: "
                Case 662
                    Return "Datei: "
                Case 663
                    Return "ID: "
                Case 664
                    Return "Produkt: "
                Case 665
                    Return "Verzeichnis: "
                ' Cases 666 to 675 pair progress texts with titles for unpacking, data takeover,
                ' folder creation and an archive update.
                Case 666
                    Return "Entpacke, bitte warten..."
                Case 667
                    Return "Entpacken"
                Case 668
                    Return "Bitte wählen Sie das Updateverzeichnis aus."
                Case 669
                    Return "Übernehme Dateien, bitte warten..."
                Case 670
                    Return "Datenübernahme"
                Case 671
                    Return "Kopiere Dateien, bitte warten..."
                Case 672
                    Return "Verzeichnis anlegen"
                Case 673
                    Return "Lade Archiv herunter, bitte warten..."
                Case 674
                    Return "Sysinternals-Suite aktualisieren"
                Case 675
                    Return "Aktualisiere Dateien, bitte warten..."
                Case 676
                    Return "Bereinige Updatedatei, bitte warten..."
                Case 677
                    Return "Bereinigung"
                Case 678
                    Return "Kopiere Updates, bitte warten..."
                Case 679
                    Return "Updates kopieren"
                Case 680
                    Return "Kopiere "
                Case 681
                    Return "Erzeuge DVD, bitte warten..."
                Case 682
                    Return "Der Vorgang wurde abgeschlossen."
                ' Starts with a space so a name goes in front, e.g. "ISO" & 683 gives "ISO wurde
                ' erstellt.". Case 851 is the same ending without the leading space.
                Case 683
                    Return " wurde erstellt."
                Case 684
                    Return "Lese Eintäge, bitte warten..."
                Case 685
                    Return "Einträge"
                Case 686
                    Return "Ermittle Dateien, bitte warten..."
                Case 687
                    Return "Dateien"
                Case 688
                    ' Cases 688 and 689 wrap a folder path, e.g. 688 & "F:\" & 689 gives "Das
                    ' Zielverzeichnis F:\ ist zu klein. Bitte wählen Sie einen anderen Stick aus."
                    Return "Das Zielverzeichnis "
                Case 689
                    Return " ist zu klein. Bitte wählen Sie einen anderen Stick aus."
                Case 690
                    ' Cases 690 and 691 wrap a size, e.g. 690 & 250 & 691 gives "Die Größe des
                    ' USB-Stick werden um 250 MB überschritten."
                    Return "Die Größe des USB-Stick werden um "
                Case 691
                    Return " MB überschritten."
                Case 692
                    ' Case 693 starts with ":" so the drive letter is inserted without its colon.
                    ' For example, 692 & "E" & 693 & "2" & 694 & "8000" gives "Ausgewähltes
                    ' Laufwerk: E:, Disknummer: 2, Größe Primärpartition: 8000".
                    Return "Ausgewähltes Laufwerk: "
                Case 693
                    Return ":, Disknummer: "
                Case 694
                    Return ", Größe Primärpartition: "
                Case 695
                    ' Cases 695 and 696 wrap a drive letter, and 696 ends with a space for the
                    ' disk number that follows. For example, 695 & "E" & 696 & "2" gives "Sie
                    ' haben Laufwerk E ausgewählt. Das entspricht Disknummer 2".
                    Return "Sie haben Laufwerk "
                Case 696
                    Return " ausgewählt. Das entspricht Disknummer "
                ' Cases 697 and 698 are a warning followed by a confirmation question about
                ' erasing the drive.
                Case 697
                    Return "Die Daten auf diesem Laufwerk werden gelöscht."
                Case 698
                    Return "Sind Sie sicher, dass Sie die Daten löschen möchten?"
                ' Cases 699 to 711 are the stick creation status lines, from the start of
                ' partitioning to the final success messages.
                Case 699
                    Return "Beginne Partitionierung USB-Stick."
                Case 700
                    Return "Partitionierung beendet."
                Case 701
                    Return "Kopiere Produkt-DVD nach "
                Case 702
                    Return "Office-Updates kopieren"
                Case 703
                    Return "Kopiere Produkt-DVD auf USB-Stick."
                Case 704
                    Return "64Bit-Version gefunden, richte UEFI-Unterstützung ein."
                ' Cases 705 and 706 carry the product name in the text, so another system version
                ' needs its own Case.
                Case 705
                    Return "Produkt: Windows Vista"
                Case 706
                    Return "Produkt: Windows 7"
                Case 707
                    Return "UEFI-Unterstützung eingerichtet."
                Case 708
                    Return "Einrichtung UEFI-Unterstützung"
                Case 709
                    Return "UEFI"
                Case 710
                    Return "Der Vorgang wurde beendet. Sie können den USB-Stick nun verwenden."
                Case 711
                    Return "Der USB-Stick wurde erstellt."
                ' Cases 712 to 716 mirror Cases 442 to 446 for downloading: two messages for an
                ' empty selection and three labels ending in ': '.
                Case 712
                    Return "Bitte wählen Sie Dateien zum Herunterladen aus."
                Case 713
                    Return "Keine Datei zum Herunterladen ausgewählt."
                Case 714
                    Return "Anzahl ausgewählter Dateien: "
                Case 715
                    Return "Noch nicht im Zielordner vorhandene Dateien: "
                Case 716
                    Return "Ziel: "
                Case 717
                    Return "Füge Einträge hinzu, bitte warten..."
                Case 718
                    Return "Downloads Warteschleife hinzufügen"
                ' Cases 719, 720, 844, 845 and 971 are file-type names that start with a dot. The
                ' extension exists only as text here.
                Case 719
                    Return ".reg-Dateien"
                Case 720
                    Return ".bat-Dateien"
                ' Cases 721 to 731 are link and shortcut captions. Cases 723 to 727 name the same
                ' folders and files as the open actions of Cases 419 to 424, without the verb.
                Case 721
                    Return "Kurzanleitung"
                Case 722
                    Return "Werde Fan auf Facebook"
                Case 723
                    Return "Updateverzeichnis"
                Case 724
                    Return "Programmverzeichnis"
                Case 725
                    Return "Backupverzeichnis"
                Case 726
                    Return "Updatedatei"
                Case 727
                    Return "Excludedatei"
                Case 728
                    Return "Informationen"
                Case 729
                    Return "Windows Update Agent Codes"
                Case 730
                    Return "Eingabeaufforderung für Tools"
                Case 731
                    Return "WSUS-Konsole"
                Case 732
                    Return "Bitte wählen Sie einen Eintrag"
                ' Cases 733 and 734 end in a space for a source name. Case 733 already contains
                ' the server word and Case 734 does not.
                Case 733
                    Return "Erstelle Liste aller genehmigten Updates auf WSUS-Server "
                Case 734
                    Return "Erstelle Liste aller genehmigten Updates von "
                Case 735
                    ' Four ';'-separated column names matching Cases 996 to 999. The two sets are
                    ' independent literals and do not update each other.
                    Return "Titel;Klassifikation;Beschreibung;Updatekennung"
                ' Cases 736 to 746 are the uninstall program's texts: title, greeting, the
                ' component labels in Cases 739 to 741, the options, and the restart question.
                Case 736
                    Return "Deinstallation von Get WSUS Content .NET"
                Case 737
                    Return "Willkommen zu Get WSUS Content .NET"
                Case 738
                    Return "Dieses Programm wird folgende Komponenten von Get WSUS Content .NET " & vbCrLf & _
                        "von ihrem Rechner entfernen:"
                ' Cases 739 to 741 end in a space, so a path appended directly stays separated,
                ' e.g. 741 & "D:\Updates" gives "Updateverzeichnis D:\Updates".
                Case 739
                    Return "Programmverzeichnis "
                Case 740
                    Return "Registrierungseinträge "
                Case 741
                    Return "Updateverzeichnis "
                Case 742
                    Return "Updates ebenfalls löschen"
                Case 743
                    Return "Es wurde keine Installation von Get WSUS Content .NET gefunden. Der Vorgang wird beendet."
                Case 744
                    Return "Entferne Get WSUS Content .NET"
                Case 745
                    Return "Deinstallation"
                Case 746
                    Return "Um die Deinstallation vollständig abzuschließen, muss der Computer neu gestartet werden." & vbCr & vbCr & _
                        "Möchten Sie den Computer jetzt neu starten? Sie können dies auch später nachholen."
                ' Ends in ': ' for the file name of the finished download.
                Case 747
                    Return "Download beendet. Datei: "
                Case 748
                    Return "Sonstige Anwendungen"
                Case 749
                    Return "Updates jetzt installieren"
                Case 750
                    ' Cases 750 to 756 return English classification names as written, unlike the
                    ' German labels around them. "Definition Updates" also appears separately as
                    ' Case 547.
                    Return "Security Updates"
                Case 751
                    Return "Critical Updates"
                Case 752
                    Return "Service Packs"
                Case 753
                    Return "Updates"
                Case 754
                    Return "Feature Packs"
                Case 755
                    Return "Definition Updates"
                Case 756
                    Return "Update Rollups"
                ' Case 757 is the positive state and Case 758 its negation. Cases 759 and 760 put
                ' hidden before visible, and Cases 771 and 772 again put the positive state before
                ' its negation.
                Case 757
                    ' Cases 757/758, 759/760 and, after the gap, 771/772 are yes/no pairs: the
                    ' even number is the positive state and the odd number its negation.
                    Return "Pflichtupdate"
                Case 758
                    Return "Kein Pflichtupdate"
                Case 759
                    Return "Versteckt"
                Case 760
                    Return "Sichtbar"
                ' No Case handles 761 through 770. Those numbers fall through to the final "Keine
                ' Angabe", so numbering goes on at 771 with nothing lost.
                Case 771
                    Return "Per-User-Update"
                Case 772
                    Return "Kein Per-User-Update"
                ' A category name that is German, unlike the English classifications of Cases 750
                ' to 756.
                Case 773
                    Return "Treiber"
                Case 774
                    Return "Klicken Sie hier, um die Verbindung zum WSUS-Server zu entfernen"
                Case 775
                    Return "Inhalt"
                Case 776
                    Return "Integriere Treiber, bitte warten..."
                Case 777
                    Return "Treiber integrieren"
                Case 778
                    Return "Bitte geben den Ordner mit den zu integrierenden Treibern an."
                Case 779
                    Return "Speichere Änderungen, bitte warten..."
                ' Cases 780 to 783 cover the compressed backup of the update folder. Cases 782 and
                ' 783 wrap the backup file name.
                Case 780
                    Return "Updateverzeichnis komprimieren und sichern"
                Case 781
                    Return "Komprimiere und sichere, bitte warten..."
                Case 782
                    ' Cases 782 and 783 wrap a file name, e.g. 782 & "Backup.zip" & 783 gives "Die
                    ' Backupdatei Backup.zip wurde angelegt."
                    Return "Die Backupdatei "
                Case 783
                    Return " wurde angelegt."
                Case 784
                    Return "Um die Installation abzuschließen, wird der Computer jetzt neu gestartet."
                Case 785
                    Return "Microsoft FixIt"
                ' Cases 786 to 789 name the network share and report whether it could be set up.
                Case 786
                    Return "Netzwerk"
                Case 787
                    Return "Freigabe für die Netzwerkinstallation mit Get WSUS Content .NET"
                Case 788
                    Return "Freigabe konnte nicht eingerichtet werden."
                Case 789
                    Return "Freigabe wurde erfolgreich eingerichtet."
                ' Cases 790 to 792 end in a space for a computer name.
                Case 790
                    Return "Untersuche "
                Case 791
                    Return "Starte Vorgang auf "
                Case 792
                    Return "Ermittle Updates für "
                ' Cases 793 to 808 make up the network installation form: labels, the empty-field
                ' messages in Cases 800 to 803, and the confirmation in Case 808.
                Case 793
                    Return "Netzwerkinstallation"
                Case 794
                    Return "Automatisierte Installation im Netzwerk"
                Case 795
                    Return "Die nachfolgenden Angaben starten eine Installation im Netzwerk."
                Case 796
                    Return "Kennwort:"
                Case 797
                    Return "Temporäres Netzlaufwerk:"
                Case 798
                    Return "Zielcomputer:"
                Case 799
                    Return "Benutzer Freigabe: "
                Case 800
                    Return "Bitte geben Sie einen Zielcomputer an."
                Case 801
                    Return "Bitte geben Sie einen Benutzer an."
                Case 802
                    Return "Bitte geben Sie das Kennwort des Benutzers an."
                Case 803
                    Return "Bitte geben Sie den Buchstaben des Netzlaufwerks an."
                Case 804
                    Return "Gast"
                Case 805
                    Return "Die Installation der Updates erfolgt auf Netzwerkcomputern"
                Case 806
                    Return "Benutzer Zielcomputer:"
                Case 807
                    Return "Kennwort:"
                ' Two paragraphs joined by two vbCr. The first explains the automatic logon after
                ' a restart, and the second asks whether to continue.
                Case 808
                    Return "Get WSUS Content .NET wird im Laufe der Installation den von Ihnen angegebenen Benutzer nach einem Neustart automatisch anmelden. Das Passwort wird dazu im Klartext hinterlegt." & vbCr & vbCr & _
                        "Sind Sie sicher, dass Sie den Vorgang fortsetzen möchten?"
                Case 809
                    ' Cases 809 and 810 wrap a path and end in a yes/no question, e.g. 809 &
                    ' "C:\Updates" & 810 gives "Das Verzeichnis C:\Updates wurde nicht gefunden.
                    ' Möchten Sie es jetzt anlegen?"
                    Return "Das Verzeichnis "
                Case 810
                    Return " wurde nicht gefunden. Möchten Sie es jetzt anlegen?"
                ' Ends in ': ' for the share path to check.
                Case 811
                    Return "Bitte prüfen Sie, ob auf die folgende Freigabe und deren Dateien zugegriffen werden kann: "
                Case 812
                    Return "Folgende Informationen zum Zielcomputer wurden ermittelt."
                Case 813
                    Return "Kürzel:"
                ' Cases 814 to 824 are the file check texts: progress, titles, and labels that
                ' compare the downloaded value with the local one.
                Case 814
                    Return "Ermittle Hashwerte, bitte warten..."
                Case 815
                    Return "Netzwerkinstallation starten"
                Case 816
                    Return "Folgende Datei scheint beschädigt zu sein: "
                Case 817
                    Return "Prüfe Dateien auf Gültigkeit, bitte warten..."
                Case 818
                    Return "Gültigkeit prüfen"
                Case 819
                    Return "Lokal"
                Case 820
                    Return "Download: "
                Case 821
                    Return "Lokale Datei: "
                Case 822
                    Return "Bitte wählen Sie die Datei aus, die Sie überprüfen möchten"
                Case 823
                    Return "Ausgewählte Datei: "
                ' Names the hash algorithm in the text. Case 1273 is a shorter title for the same
                ' action.
                Case 824
                    Return "SHA1-Werte für ausgewählte Dateien bestimmen"
                ' Cases 825 and 826 end in ': ' for the driver counts before and after
                ' integration.
                Case 825
                    Return "Anzahl Treiber im Image vor der Integration: "
                Case 826
                    Return "Anzahl Treiber im Image nach der Integration: "
                Case 827
                    Return "Sprache Oberfläche"
                Case 828
                    Return "Sprache wählen"
                Case 829
                    Return "Entpackt"
                Case 830
                    Return "Bitte geben Sie das bisherige Updateverzeichnis an. Die Daten werden in das aktuelle Updateverzeichnis übertragen."
                ' Case 1337 is the same option text, and Case 832 is a confirmation about the same
                ' choice.
                Case 831
                    Return "Ich möchte NTFS nutzen (keine UEFI-Unterstützung möglich)"
                Case 832
                    Return "Sie möchten das Dateisystem NTFS nutzen. Damit ist es nicht möglich, UEFI-basierte Computer zu starten." & vbCr & vbCr & _
                        "Sind Sie sicher, dass Sie fortfahren möchten?"
                Case 833
                    Return "Produktschlüssel"
                Case 834
                    ' vbCr & vbCrLf produces CR, CR, LF between the paragraphs. This is not the
                    ' same byte sequence as the vbCrLf or vbCr & vbCr used elsewhere.
                    Return "Get WSUS Content .NET ist mit einer Datenbank ausgestattet, in der Updates für verschiedene deutsche Systeme bereits erfasst sind." & vbCr & vbCrLf & _
                        "Sie können diese Einträge für Ihre Sprache übernehmen oder manuell neu erfassen. " & vbCr & vbCrLf & _
                        "Möchten Sie die Einträge für Ihre Sprache jetzt übernehmen?"
                ' Ends in ': ' for the language of the taken-over entries.
                Case 835
                    Return "Übernomme Einträge für: "
                Case 836
                    Return "Übernahme Updatedatenbank"
                ' Description line. Cases 1681 and 1682 split a similar statement into two
                ' entries.
                Case 837
                    Return "Untersucht den Rechner auf Microsoft Updates und installiert diese. Darüber hinaus können auch Updates von Drittherstellern installiert werden."
                Case 838
                    Return "Aktuelle Informationen, Anregungen und Wünsche finden Sie auf Facebook"
                Case 839
                    Return "Informationen über Get WSUS Content .NET"
                Case 840
                    Return "Get WSUS Content .NET entfernen"
                Case 841
                    Return "Entfernt Get WSUS Content .NET von diesem Rechner"
                Case 842
                    Return "Windows Update Agent Rückgabewerte"
                Case 843
                    Return "Erklärungen zu den Rückgabewerten des Windows Update Agent"
                Case 844
                    Return ".vbs-Dateien"
                Case 845
                    Return ".ps1-Dateien"
                Case 846
                    Return "Der Pfad darf keine Leerzeichen enthalten. Bitte wählen Sie einen anderen Speicherort."
                ' Ends in a space, so a source phrase appended after it completes the sentence.
                Case 847
                    Return "Die Installation erfolgt "
                ' Cases 848 to 850 name three installation sources as complete phrases.
                Case 848
                    Return "Installation von Festplatte"
                Case 849
                    Return "Installation vom USB-Stick"
                Case 850
                    Return "Installation über das Netzwerk"
                Case 851
                    ' No leading space, so a value put in front needs its own trailing space. Case
                    ' 1650 ("wurde erfasst.") behaves the same way.
                    Return "wurde erstellt."
                Case 852
                    Return "Medium: "
                Case 853
                    Return "Bitte geben Sie einen Computernamen an."
                Case 854
                    Return "Bitte geben Sie das Administratorkennwort ein."
                Case 855
                    Return "Es wurde festgestellt, dass der Windows Update Agent nicht aktuell ist. Bitte laden Sie die zusätzlichen Komponenten herunter und wiederholen den Vorgang."
                ' Cases 856 to 882 are navigation entries. Many repeat earlier captions, e.g. Case
                ' 876 matches Case 529 and Case 879 matches Case 380.
                Case 856
                    Return "Windows Update Agent"
                Case 857
                    Return "Updates herunterladen"
                Case 858
                    Return "Lokal"
                Case 859
                    Return "Netzwerk"
                Case 860
                    Return "Dritte"
                Case 861
                    Return "Updatearchiv"
                Case 862
                    Return "Verwalten"
                Case 863
                    Return "Bereinigen"
                Case 864
                    Return "Updatepaket erstellen"
                ' Cases 865 to 868 name sub-entries. Cases 867 and 868 repeat Cases 858 and 859
                ' under new numbers.
                Case 865
                    Return "Alle Updates"
                Case 866
                    Return "Fehlende Updates"
                Case 867
                    Return "Lokal"
                Case 868
                    Return "Netzwerk"
                Case 869
                    Return "Updates integrieren"
                Case 870
                    Return "Windows"
                Case 871
                    Return "Office"
                Case 872
                    Return "Infosystem"
                Case 873
                    Return "Updateinformationen"
                Case 874
                    Return "Bericht"
                Case 875
                    Return "Windows Server Update Services"
                Case 876
                    Return "Updates extrahieren"
                Case 877
                    Return "KB-Nummer"
                Case 878
                    Return "Updatekennung"
                Case 879
                    Return "Alle heruntergeladenen Dateien"
                Case 880
                    Return "Computer"
                Case 881
                    Return "Zwischenablage"
                Case 882
                    Return "Unter anderem Benutzer ausführen"
                Case 883
                    Return "Einstellungen"
                Case 884
                    Return "Allgemein"
                Case 885
                    Return "Windows Update Agent"
                Case 886
                    Return "Windows Server Update Services"
                Case 887
                    Return "Sprachen"
                Case 888
                    Return "Systeminformationen"
                Case 889
                    Return "Externe Festplatte"
                Case 890
                    Return "Experte"
                Case 891
                    Return "Gefundene Dateien"
                Case 892
                    Return "Herunterzuladene Dateien"
                ' Cases 893 to 896 head the download choice. Cases 894 and 1197 differ only in
                ' their last words.
                Case 893
                    Return "Bitte wählen Sie eine der Aufgaben"
                Case 894
                    Return "Sie können Updates für verschiedene Computer herunterladen. Dazu zählen der lokale PC, Netzwerkcomputer und fremde Computer."
                ' Three lines without closing periods, each defining one kind of computer.
                Case 895
                    Return "Der lokale PC ist der Computer, auf dem Get WSUS Content .NET ausgeführt wird" & vbCrLf & _
                        "Netzwerkcomputer sind Computer, die mit diesem Computer verbunden sind" & vbCrLf & _
                        "Computer dritter sind PCs, die nicht mit diesem Computer verbunden sind"
                Case 896
                    Return "Bitte geben Sie einen Computer an."
                ' Cases 897 and 898 ask for the folder that holds the product disc, first as a
                ' choice and then as a message for an empty field.
                Case 897
                    ' Same question as Cases 94, 426 and 531, each kept as its own literal.
                    Return "Bitte wählen Sie das Verzeichnis aus, dass die Produkt-DVD enthält."
                Case 898
                    Return "Bitte geben Sie ein Verzeichnis an, welches die Produkt-DVD enthält."
                ' Cases 899 and 900 title the image editing screen. Case 1234 repeats the title,
                ' and Case 1235 is a near-identical instruction.
                Case 899
                    Return "Windows Image bearbeiten"
                Case 900
                    Return "Wählen Sie das zu bearbeitende Windows-Image und führen eine der aufgeführten Aktionen aus."
                ' Cases 901 to 903 ask for a search word and the folder it refers to.
                Case 901
                    Return "Bitte geben Sie einen Suchbegriff ein."
                Case 902
                    Return "Bitte geben Sie das Verzeichnis an, dass sich auf den Suchbegriff bezieht."
                Case 903
                    Return "Suchbegriff"
                Case 904
                    Return "Es wurde kein Medium ausgewählt."
                Case 905
                    Return "Auffrischen"
                ' Cases 906 to 943 are the automatic update settings: four behaviour options, the
                ' day choices and the hour choices.
                Case 906
                    Return "Windows Update Einstellungen"
                ' Cases 907 to 910 are four behaviour options. A fifth one needs a number outside
                ' this run, because Case 911 is already the first day choice.
                Case 907
                    Return "Vor Herunterladen und Installation benachrichtigen"
                Case 908
                    Return "Automatisch herunterladen, aber vor Installation benachrichtigen"
                Case 909
                    Return "Automatisch herunterladen und laut Zeitplan installieren"
                Case 910
                    Return "Lokalen Administrator ermöglichen, Einstellung auszuwählen"
                Case 911
                    ' Case 911 is "daily". Cases 912 to 918 run Sunday to Saturday, so the number
                    ' minus 912 gives 0 for Sunday up to 6 for Saturday, the same numbering as
                    ' System.DayOfWeek. For example, 916 - 912 = 4 gives "Jeden Donnerstag".
                    Return "Täglich"
                Case 912
                    Return "Jeden Sonntag"
                Case 913
                    Return "Jeden Montag"
                Case 914
                    Return "Jeden Dienstag"
                Case 915
                    Return "Jeden Mittwoch"
                Case 916
                    Return "Jeden Donnerstag"
                Case 917
                    Return "Jeden Freitag"
                Case 918
                    Return "Jeden Samstag"
                Case 919
                    ' Cases 919 to 942 are the 24 full hours in order: the hour is the number
                    ' minus 919. For example, 927 - 919 = 8 gives "08:00", and 942 gives "23:00".
                    ' A new entry inside this run would shift every later hour.
                    Return "00:00"
                Case 920
                    Return "01:00"
                Case 921
                    Return "02:00"
                ' Each hour label is a fixed literal in "HH:00" form with a leading zero below 10,
                ' so the texts sort in the same order as the hours.
                Case 922
                    Return "03:00"
                Case 923
                    Return "04:00"
                Case 924
                    Return "05:00"
                Case 925
                    Return "06:00"
                Case 926
                    Return "07:00"
                Case 927
                    Return "08:00"
                Case 928
                    Return "09:00"
                Case 929
                    Return "10:00"
                Case 930
                    Return "11:00"
                Case 931
                    Return "12:00"
                Case 932
                    Return "13:00"
                Case 933
                    Return "14:00"
                Case 934
                    Return "15:00"
                Case 935
                    Return "16:00"
                Case 936
                    Return "17:00"
                Case 937
                    Return "18:00"
                Case 938
                    Return "19:00"
                Case 939
                    Return "20:00"
                Case 940
                    Return "21:00"
                Case 941
                    Return "22:00"
                Case 942
                    Return "23:00"
                ' An option placed after the hour run. It is not part of the hour arithmetic of
                ' Cases 919 to 942.
                Case 943
                    Return "Während automatischer Wartung installieren"
                Case 944
                    Return "Die Einstellungen wurden gesetzt."
                Case 945
                    Return "Bitte geben Sie einen Computernamen an."
                Case 946
                    Return "Die ausgewählten Einträge wurden ausgeschlossen und werden nicht mehr verwendet."
                ' Gives an example volume label inside the text. Case 1233 repeats the same
                ' example.
                Case 947
                    Return "Bitte geben Sie die Volumebezeichnung des ausgewählten Images ein, z. B. GRMCULXFREO_DE_DVD"
                ' Same text as Cases 1229 and 1255.
                Case 948
                    Return "Die Produkt-DVD ist bereits auf die Festplatte kopiert worden"
                ' Cases 949 to 958 are the first-person action options of the image tool. Cases
                ' 962 and 1063 add the two conversions.
                Case 949
                    Return "Ich möchte das Image öffnen"
                Case 950
                    Return "Ich möchte die bereits integrierten Pakete anzeigen"
                Case 951
                    Return "Ich möchte Updates integrieren"
                Case 952
                    Return "Ich möchte Treiber integrieren"
                Case 953
                    Return "Ich möchte weitere Dateien integrieren"
                Case 954
                    Return "Ich möchte die Änderungen speichern und das Image schließen"
                Case 955
                    Return "Ich möchte die Änderungen verwerfen und das Image schließen"
                Case 956
                    Return "Ich habe ein Problem und möchte alle Änderungen verwerfen"
                Case 957
                    Return "Ich möchte eine bootbare externe Festplatte erstellen"
                Case 958
                    Return "Ich möchte eine DVD erstellen"
                Case 959
                    Return "Bitte wählen Sie das WAIK bzw. das WADK aus."
                Case 960
                    Return "Bitte geben Sie einen Suchbegriff an."
                Case 961
                    Return "Ich möchte einen Suchbegriff verwenden"
                Case 962
                    Return "Ich möchte eine .esd-Datei zu einer .wim-Datei konvertieren"
                Case 963
                    Return "Bitte wählen Sie ein .esd-Image aus."
                ' Names the expected file inside the text.
                Case 964
                    Return "Es wurde keine Install.esd gefunden."
                Case 965
                    Return "Vorgaben für den USB-Stick"
                Case 966
                    Return "Zusätzliche Angaben"
                Case 967
                    Return "Den Willkommensbildschirm nicht mehr anzeigen"
                Case 968
                    Return "Zusätzliche Dateien erfassen"
                Case 969
                    Return "Auflistung"
                Case 970
                    Return "Aus Ihrem Updatearchiv wird ein Installationspaket erstellt, welches nur die ausgewählten Produkte enthält"
                Case 971
                    Return ".seq-Dateien"
                Case 972
                    ' Pairs with Case 1695 ("Schritt 2"). The step number is part of the text, not
                    ' filled in.
                    Return "Installationsequenz - Schritt 1"
                Case 973
                    Return "Sequenz"
                Case 974
                    ' "von 2" is written into both Case 974 and Case 978; a third step would need
                    ' both texts changed.
                    Return "Benutzerdefinierte Installationssequenz erstellen - Schritt 1 von 2"
                Case 975
                    Return "Wählen Sie Updates oder Dateien aus, die in einer ganz bestimmten Reihenfolge installiert oder ausgeführt werden sollen."
                Case 976
                    Return "Angaben"
                Case 977
                    Return "Wählen Sie das System aus, für welches Sie in einer ganz bestimmten Reihenfolge Updates installieren oder Dateien ausführen möchten"
                Case 978
                    Return "Benutzerdefinierte Installationssequenz erstellen - Schritt 2 von 2"
                Case 979
                    Return "Übernehmen Sie die gewünschten Updates von der linken Seite und legen Sie somit die Reihenfolge auf der rechten Seite fest"
                Case 980
                    Return "Dateien gemäß Selektion"
                Case 981
                    Return "Reihenfolge"
                Case 982
                    Return "Bitte geben Sie einen Dateinamen für die Sequenz an."
                Case 983
                    Return "Bitte geben Sie eine Beschreibung für die Sequenz an."

                ' Cases 984 and 985 are two product categories split by version. Case 1090 asks
                ' for this choice.
                Case 984
                    Return "Office 2007"
                Case 985
                    Return "Office 2010 und höher"
                Case 986
                    Return "Fehlende Updates auswählen"
                ' Same text as Case 989. Case 1216 is the same sentence without the closing
                ' period.
                Case 987
                    Return "Es werden lediglich die Updates zur Installation angeboten, die auf diesem Computer nicht installiert sind."
                Case 988
                    Return "Bitte geben Sie einen Netzwerkcomputer an."
                Case 989
                    Return "Es werden lediglich die Updates zur Installation angeboten, die auf diesem Computer nicht installiert sind."
                ' Cases 990 to 995 are the local and network choices. Cases 994 and 995 return the
                ' same sentence.
                Case 990
                    Return "Lokaler Computer"
                Case 991
                    Return "Ich möchte fehlende Updates dieses Computer auswählen"
                Case 992
                    ' Returned exactly as written; this function does not fill in "xx.yy.zzzz".
                    ' Only Cases 447 and 448 provide a slot for a real date.
                    Return "Offlineinformationen vom xx.yy.zzzz verwenden"
                Case 993
                    Return "Netzwerkcomputer"
                Case 994
                    Return "Ich möchte fehlende Updates eines Netzwerkcomputers auswählen"
                Case 995
                    Return "Ich möchte fehlende Updates eines Netzwerkcomputers auswählen"
                Case 996
                    Return "Titel"
                Case 997
                    Return "Klassifikation"
                Case 998
                    Return "Beschreibung"
                Case 999
                    Return "Updatekennung"
                ' Same sentence as Case 1272.
                Case 1000
                    Return "Der untenstehende Bericht stellt die wichtigsten Daten dar"
                ' Cases 1001 to 1005 are the connect and disconnect choices. Cases 1004 and 1005
                ' repeat Cases 649 and 652.
                Case 1001
                    Return "Temporäre Verbindung mit einem WSUS-Server herstellen"
                Case 1002
                    Return "Ich möchte eine Verbindung zu einem WSUS-Server herstellen"
                Case 1003
                    Return "Ich möchte die Verbindung zu einem WSUS-Server entfernen"
                Case 1004
                    Return "Verbindung herstellen"
                Case 1005
                    Return "Verbindung entfernen"
                Case 1006
                    Return "Legen Sie die Einstellungen für die nachfolgenden Kategorien fest. Sie gelten für das gesamte Programm."
                Case 1007
                    Return "Kind noch Namen geben"
                ' Cases 1008 to 1014 are tool names. Cases 1008, 1009, 1010 and 1011 match the
                ' wording of the click prompts in Cases 193, 200, 195 and 194.
                Case 1008
                    Return "Update zu einer Datei bestimmen"
                Case 1009
                    Return "Updatedienst neu starten"
                Case 1010
                    Return "Temporäre WSUS-Verbindung"
                Case 1011
                    Return "Liste aller Dateien"
                Case 1012
                    Return "Weitere Werkzeuge"
                Case 1013
                    Return "Funktionsübergreifende Werkzeuge"
                Case 1014
                    Return "Informationen"
                Case 1015
                    Return "Produkte auswählen"
                ' The literal ends in a space after the last word, and that space is returned with
                ' the text.
                Case 1016
                    Return "Bitte wählen Sie Produkte aus der untehenden Liste aus, die Sie verwenden möchten "
                ' Cases 1017 to 1020 report the scan timing: start, end and duration labels ending
                ' in ': ', plus a unit word.
                Case 1017
                    Return "Beginn der Untersuchung: "
                Case 1018
                    Return "Ende der Untersuchung: "
                Case 1019
                    Return "Dauer: "
                Case 1020
                    ' "Minuten" has no leading space. After "Dauer: " & 12, a separator is still
                    ' needed, or the result reads "Dauer: 12Minuten".
                    Return "Minuten"
                Case 1021
                    Return "Installationssequenz laden"
                Case 1022
                    Return "Updates ausschließen"
                Case 1023
                    Return "Updateverzeichnis aufbereiten"
                Case 1024
                    Return "Benutzerdefinierte Installationssequenz erstellen"
                Case 1025
                    Return "Die Updates werden ein- bzw. ausgeblendet"
                ' Cases 1026 to 1031 pair hiding and showing updates. Cases 1025 and 1029 report
                ' the result.
                Case 1026
                    Return "Updates ausblenden"
                Case 1027
                    Return "Markieren Sie die Upates, die Sie ausblenden möchten. Eine Mehrfachauswahl ist möglich. Sie können dies auch rückgängig machen."
                Case 1028
                    Return "Updates"
                Case 1029
                    Return "Die Updates wurden eingeblendet."
                Case 1030
                    Return "Updates einblenden"
                Case 1031
                    Return "Markieren Sie die Updates, die Sie einblenden möchten"
                Case 1032
                    Return "KB-Nummer"
                Case 1033
                    Return "Titel"
                Case 1034
                    Return "Beschreibung"
                Case 1035
                    Return "Dateiname"
                ' Cases 1036 to 1038 form the event log view: two column titles and its heading.
                Case 1036
                    Return "Datum und Zeit"
                Case 1037
                    Return "Meldung"
                Case 1038
                    Return "Ereignisprotokoll"
                Case 1039
                    Return "Updatesuche"
                Case 1040
                    Return "Downloadvolumen in MB:"
                Case 1041
                    Return "Die Datei wurde erfasst."
                Case 1042
                    Return "Verwendeter Suchbegriff:"
                Case 1043
                    Return "Suchen in Verzeichnis:"
                ' Cases 1044 to 1054 are short action titles of the image tool that match the
                ' longer options of Cases 949 to 962.
                Case 1044
                    Return ".esd-Datei konvertieren"
                Case 1045
                    Return "Image öffnen"
                Case 1046
                    Return "Updates integrieren"
                Case 1047
                    Return "Treiber integrieren"
                Case 1048
                    Return "Weitere Dateien integrieren"
                ' The one label in this run that ends in ': ', so a search word follows it
                ' directly.
                Case 1049
                    Return "Suchbegriff: "
                Case 1050
                    Return "Änderungen speichern"
                Case 1051
                    Return "Änderungen verwerfen"
                Case 1052
                    Return "Änderung aufgrund eines Problems verwerfen"
                Case 1053
                    Return "DVD erstellen"
                Case 1054
                    Return "Produkt-DVD kopieren"
                ' Ends in a space for the computer name.
                Case 1055
                    Return "Erstelle Bericht für "
                Case 1056
                    Return "Updateinformationen ermitteln"
                Case 1057
                    Return "Ereignisprotokoll lesen"
                Case 1058
                    Return "Komponenten für Windows XP und früher herunterladen"
                Case 1059
                    Return "Updateverzeichnis neu erstellen"
                Case 1060
                    Return "Windows Update Einstellungen setzen und Dienste konfigurieren"
                Case 1061
                    Return "Updateverzeichnis übernehmen"
                Case 1062
                    Return "Verbindungsdaten:"
                Case 1063
                    Return "Ich möchte eine .esd-Datei erstellen"
                Case 1064
                    Return "Erzeuge .esd-Datei"
                Case 1065
                    Return "Suchen Sie ggf. mit Windows Updates nach neuen Updates, um die Verbindung zum WSUS-Server herzustellen."
                ' Ends in a space for the server name.
                Case 1066
                    Return "Entferne WSUS-Verbindung zu "
                Case 1067
                    Return "Geben Sie den Pfad an, in dem die Dateien für die Altsysteme liegen."
                ' Cases 1068 to 1071 are the stages of the express mode. Case 1071 ends in a space
                ' for a destination.
                Case 1068
                    Return "Expressmodus"
                Case 1069
                    Return "Scanne nach Updates"
                Case 1070
                    Return "Lade Updates herunter"
                Case 1071
                    Return "Kopiere Dateien "
                Case 1072
                    Return "Bitte geben Sie eine Datei an."
                Case 1073
                    Return "Bitte geben Sie eine Beschreibung an."
                Case 1074
                    Return "Die Daten wurden gesichert."
                Case 1075
                    Return "Updates ausschließen"
                Case 1076
                    Return "Updates suchen"
                Case 1077
                    Return "Updates ausblenden"
                Case 1078
                    Return "Updates einblenden"
                ' Cases 1079 to 1081 are empty-choice messages that open with "Sie haben". Cases
                ' 1641 and 1642 say two of them again in the passive.
                Case 1079
                    Return "Sie haben kein Produkt ausgewählt."
                Case 1080
                    Return "Sie haben keine Installationsphase ausgewählt."
                Case 1081
                    Return "Sie haben keine Sprache ausgewählt."
                Case 1082
                    Return "Office-Dateien entpacken"
                Case 1083
                    Return "Neue Dateien bearbeiten"
                Case 1084
                    Return "Updates auflisten"
                Case 1085
                    Return "Bitte geben Sie den Pfad zu den Treibern an, z. B. C:\Treiber"
                Case 1086
                    Return "Bitte geben Sie den Ordner an, in dem die Updates liegen."
                Case 1087
                    Return "Bitte geben Sie den Ordner an, in dem Sie mit dem Suchbegriff suchen möchten."
                Case 1088
                    Return "Die Produkt-DVD wurde nicht auf der Festplatte gefunden."
                Case 1089
                    Return "Das Image ist noch geöffnet. Bitte schließen Sie dieses vorher."
                Case 1090
                    Return "Bitte wählen Sie die Kategorie des Office-Produktes."
                Case 1091
                    Return "Bitte geben Sie das Verzeichnis an, indem die Produkt-DVD liegt."
                Case 1092
                    Return "Bitte geben Sie eine Bezeichnung an."
                Case 1093
                    Return "Office-DVD kopieren"
                Case 1094
                    Return "Office-DVD aus Verzeichnis kopieren"
                Case 1095
                    Return "Updateinformationen einlesen"
                Case 1096
                    Return "Treiber herunterladen"
                ' Completion and the next step are in one pair of sentences.
                Case 1097
                    Return "Der Download ist abgeschlossen. Die Treiber werden jetzt entpackt."
                Case 1098
                    Return "Treiber entpacken"
                Case 1099
                    Return "Ereignisprotokoll ansehen"
                Case 1100
                    Return "Sysinternalssuite aktualisieren"
                Case 1101
                    Return "Der Updatedienst wurde neu gestartet."
                Case 1102
                    Return "Bitte geben Sie den Zielordner an, in dem die Dateien abgelegt werden sollen."
                Case 1103
                    Return "Windows Produkt-DVD kopieren"
                Case 1104
                    Return "Bitte prüfen Sie den ausgewählten USB-Stick, ob dieser eingesteckt ist."
                ' From Case 1105 to 1126, each odd number is a tool title and the even number
                ' after it is that tool's description, e.g. Case 1117 is a title and Case 1118 its
                ' description.
                Case 1105
                    Return "Ausgewählte Dateien kopieren"
                Case 1106
                    Return "Es werden alle Dateien aufgelistet, die im Updateverzeichnis vorhanden sind. Diese können anschließend einzeln ausgewählt und kopiert werden."
                Case 1107
                    Return "Updatedienst neu starten"
                Case 1108
                    Return "Der Windows Updatedienst wird angehalten und der betreffende Ordner im Windowsverzeichnis gelöscht und nach einem Neustart wieder angelegt"
                Case 1109
                    Return "Beschreibungen"
                ' Within that run, the descriptions in Cases 1106, 1110 and 1124 end with a period
                ' and the others do not.
                Case 1110
                    Return "Angaben zu den Updates wie KB-Nummer, Titel, Beschreibung und Dateiname werden übersichtlich dargestellt."
                Case 1111
                    Return "Ereignisprotokoll"
                Case 1112
                    Return "Das Ereignisprotokoll listet alle Aktivitäten auf, die durch Get WSUS Content .NET veranlasst wurden"
                Case 1113
                    Return "Updateverzeichnis neu erstellen"
                Case 1114
                    Return "Ist das Updateverzeichnis nicht vorhanden, kann es mit dieser Funktion erneut angelegt und die Updates erneut heruntergeladen werden"
                Case 1115
                    Return "Sysinternals Suite"
                Case 1116
                    Return "Die Sysinternals Suite wird herunterladen und anschließend das Archiv in das Programmverzeichnis entpackt"
                Case 1117
                    Return "Systemwiederherstellung"
                Case 1118
                    Return "Die Systemwiederherstellung wird aufgerufen und es können Änderungen am System rückgängig gemacht werden"
                Case 1119
                    Return "Lokale Treiber herunterladen"
                Case 1120
                    Return "Dieser Computer wird gescannt und gefundene Treiber werden heruntergeladen"
                Case 1121
                    Return "Heruntergeladene Updates"
                Case 1122
                    Return "Alle Dateien, die vom WSUS-Server heruntergeladen wurden, können einzeln ausgewählt werden"
                Case 1123
                    Return "Updateinformationen"
                Case 1124
                    Return "Informationen zu den Updates werden anzeigt, wie z. B. Titel, Klassifikation, Beschreibung usw."
                Case 1125
                    Return "Liste aller Dateien"
                Case 1126
                    Return "Es werden alle Dateien und deren pyhsischer Pfad auf dem WSUS-Server aufgelistet"
                Case 1127
                    Return "Datenbankeintrag"
                Case 1128
                    Return "Bitte treffen Sie eine Auswahl."
                Case 1129
                    ' Cases 1129 to 1132 end in ":" with no space; text appended right after them
                    ' follows the colon with no gap.
                    Return "Frage Daten ab für:"
                Case 1130
                    Return "Suche nach Updates auf:"
                Case 1131
                    Return "Suche nach fehlenden Updates auf:"
                Case 1132
                    Return "Treiber herunterladen für:"
                Case 1133
                    Return "Bitte geben Sie den Netzwerkcomputer an."
                Case 1134
                    ' Unlike most labels here, this ends with neither a space nor a colon.
                    ' Anything appended directly follows "für" with no gap.
                    Return "Kennwort für"
                ' The account name is quoted inside the text.
                Case 1135
                    Return "Bitte geben Sie das Passwort für das Konto 'Administrator' an."
                ' Cases 1136 to 1141 continue the title and description pairs for excluding,
                ' hiding and showing updates. Here the even number holds the title.
                Case 1136
                    Return "Updates ausschließen"
                Case 1137
                    Return "Dieser Computer wird untersucht und die gefundenen Updates können für die weitere Verwendung ausgeschlossen werden"
                Case 1138
                    Return "Updates ausblenden"
                Case 1139
                    Return "Dieser Computer wird untersucht und die gefundenen Updates können grundsätzlich für die Suche ausgeblendet werden"
                Case 1140
                    Return "Updates einblenden"
                Case 1141
                    Return "Zuvor ausgeblendete Updates können wieder grundsätzlich für die Suche eingeblendet werden"
                ' Ends in ':' with no space, so an appended file name follows the colon directly.
                Case 1142
                    Return "Die folgende Datei wurde nicht integriert, da die zugehörige KB-Nummer ausgeschlossen wurde:"
                Case 1143
                    Return "Das Updateverzeichnis existiert bereits. Bitte geben Sie einen anderen Ordner an."

                Case 1144
                    Return "Zwischenablage"
                Case 1145
                    Return "Kopieren Sie das betreffende Update in die Zwischenablage und klicken Sie dann auf 'Weiter'"
                Case 1146
                    Return "Mountverzeichnis:"

                Case 1147
                    Return "Nicht alle erforderlichen Dateien konnten gefunden werden."
                Case 1148
                    Return "Bereinigung"
                Case 1149
                    Return "Alle nicht mehr benötigten Dateien werden gelöscht."
                Case 1150
                    Return "Updatearchiv bereinigen"
                Case 1151
                    Return "Die laufende Aufgabe ist noch nicht abgeschlossen worden."
                ' Cases 1152 to 1155 return the same sentence four times, and each number can be
                ' changed on its own.
                Case 1152
                    Return "Es wurden keine Einträge ausgewählt."
                Case 1153
                    Return "Es wurden keine Einträge ausgewählt."
                Case 1154
                    Return "Es wurden keine Einträge ausgewählt."
                Case 1155
                    Return "Es wurden keine Einträge ausgewählt."
                Case 1156
                    Return "Bitte geben Sie einen Computer an."
                Case 1157
                    Return "Bitte geben Sie das Passwort ein."
                Case 1158
                    Return "Bitte wählen Sie Dateien aus, die in der angegebenen Reihenfolge verarbeitet werden sollen."
                Case 1159
                    Return "Bitte wählen Sie das Programmverzeichnis aus."
                Case 1160
                    Return "Bitte wählen Sie das Updateverzeichnis aus."
                Case 1161
                    Return "Der angegebene Ordner existiert nicht."
                ' Cases 1162 to 1185 are a later setup program's texts. Many repeat entries of the
                ' first wizard, e.g. Cases 1168 to 1170 match Cases 43 to 45.
                Case 1162
                    Return "Setup wird Get WSUS Content .NET einrichten und die grundlegenden Einstellungen vornehmen"
                Case 1163
                    Return "Sprache"
                Case 1164
                    Return "Sprache:"
                Case 1165
                    Return "Ausführung"
                ' Cases 1166 and 1167 are the two run choices, portable or installed.
                Case 1166
                    Return "Ich möchte das Programm portable nutzen"
                Case 1167
                    Return "Ich möchte das Programm installieren"
                Case 1168
                    Return "Programmverzeichnis"
                Case 1169
                    Return "Speicherort Updates"
                Case 1170
                    Return "Durchsuchen"
                Case 1171
                    Return "Verknüpfungen"
                Case 1172
                    Return "Get WSUS Content .NET mit STRG+G starten"
                Case 1173
                    Return "Ich möchte eine Verknüpfung auf dem Desktop anlegen"
                Case 1174
                    Return "Ich möchte eine Verknüpfung in der Systemsteuerung (erfordert Neustart)"
                Case 1175
                    Return "Ich möchte den Computer später neu starten"
                Case 1176
                    ' The arrows are part of the text. Cases 38 and 30 return the same words
                    ' without them.
                    Return "< Zurück"
                Case 1177
                    Return "Weiter >"
                Case 1178
                    Return "Ende"
                ' Cases 1179 to 1185 are the optional components and proxy fields of the later
                ' setup. Cases 1184 and 1185 match Cases 62 and 63.
                Case 1179
                    Return "Zusätzliche Komponenten"
                Case 1180
                    Return "Ich nutze Windows 2000, Server 2000, Windows XP oder Windows Server 2003"
                Case 1181
                    Return "Ich habe die erforderlichen Komponenten bereits vorliegen"
                Case 1182
                    Return "Proxyserver"
                Case 1183
                    Return "Ich verwenden einen Proxyserver"
                Case 1184
                    Return "Adresse:"
                Case 1185
                    Return "Port:"
                ' Same title and description as Cases 1280 and 1281, except that Case 1187 ends
                ' with a period.
                Case 1186
                    Return "Updatedatei bereinigen"
                Case 1187
                    Return "Die Updatedatei wird von nicht benötigten oder nicht mehr vorhandenen Einträgen bereinigt."
                Case 1188
                    Return "Unterstützte Produkte"
                Case 1189
                    Return "Meine Auswahl"
                ' Cases 1190 to 1195 form the exclusion view: title, instruction, overview
                ' heading, two list captions and a description label.
                Case 1190
                    Return "Updates ausschließen"
                Case 1191
                    Return "Geben Sie die Updates an, die Sie nicht weiter verwenden wollen"
                Case 1192
                    Return "Übersicht"
                Case 1193
                    Return "Auf diesem System gefundene Updates"
                Case 1194
                    Return "Ausgeschlossen"
                Case 1195
                    Return "Beschreibung:"
                ' Cases 1196 to 1202 form the download target choice. The computer options follow
                ' in Cases 1198, 1199 and 1201.
                Case 1196
                    Return "Bitte wählen Sie eine der Optionen"
                Case 1197
                    Return "Sie können Updates für verschiedene Computer herunterladen. Dazu zählen der lokale PC, Netzwerkcomputer und Computer dritter."
                Case 1198
                    Return "Lokaler Computer"
                Case 1199
                    Return "Netzwerkcomputer"
                Case 1200
                    Return "Verwenden Sie den Namen oder die IP-Adresse"
                Case 1201
                    Return "Fremde Computer"
                Case 1202
                    Return "Wählen Sie die Datei mit den gespeicherten Informationen"
                ' Cases 1203 to 1212 form the form for recording files from other sources. Its
                ' labels end in ':' with no space.
                Case 1203
                    Return "Erfassung zusätzlicher Dateien"
                Case 1204
                    Return "Erfassen Sie Dateien, die nicht per Microsoft Update ausgeliefert werden"
                Case 1205
                    Return "Zu speichender Datensatz"
                Case 1206
                    Return "Datei:"
                Case 1207
                    Return "Ich möchte verhindern, dass diese Datei gelöscht wird"
                Case 1208
                    Return "Beschreibung:"
                Case 1209
                    Return "Parameter:"
                Case 1210
                    Return "Produkt:"
                Case 1211
                    Return "Installationsphase:"
                Case 1212
                    Return "Sprache:"
                Case 1213
                    Return "Veraltete Dateien entfernen"
                Case 1214
                    Return "Es werden die Updates aufgelistet, die vom Windows Update Agent als nicht mehr notwendig angesehen werden"
                ' Cases 1215 to 1224 repeat selection and record texts. Cases 1221 to 1224 repeat
                ' labels of Cases 1206 to 1212 in a different order.
                Case 1215
                    Return "Fehlende Updates auswählen"
                Case 1216
                    Return "Es werden lediglich die Updates zur Installation angeboten, die auf diesem Computer nicht installiert sind"
                Case 1217
                    Return "Netzwerkcomputer"
                Case 1218
                    Return "Ich möchte fehlende Updates eines Netzwerkcomputers auswählen"
                Case 1219
                    Return "Verwenden Sie den Namen oder die IP-Adresse"
                Case 1220
                    Return "Zu speichernder Datensatz"
                Case 1221
                    Return "Datei:"
                Case 1222
                    Return "Sprache:"
                Case 1223
                    Return "Installationsphase:"
                Case 1224
                    Return "Beschreibung:"
                ' Cases 1225 to 1233 form the product disc copy screen. Cases 1251 to 1259 are the
                ' parallel screen for the second product category, with almost the same texts.
                Case 1225
                    Return "Produkt-DVD kopieren"
                Case 1226
                    Return "Bei der Produkt-DVD handelt es sich um das Installationsmedium, von dem die Software installiert wird"
                Case 1227
                    Return "Physisches Medium vorhanden"
                Case 1228
                    Return "Ich möchte die Produkt-DVD auf die Festplatte kopieren"
                Case 1229
                    Return "Die Produkt-DVD ist bereits auf die Festplatte kopiert worden"
                Case 1230
                    Return "Kein physisches Medium vorhanden"
                Case 1231
                    Return "Ich möchte die Produkt-DVD aus einem Verzeichnis verwenden"
                Case 1232
                    Return "Wählen Sie das Verzeichnis mit der Produkt-DVD aus"
                Case 1233
                    Return "Bezeichnung der Produkt-DVD, z. B. GRMCULXFREO_DE_DVD"
                Case 1234
                    Return "Windows Image bearbeiten"
                Case 1235
                    Return "Wählen Sie das zu bearbeitende Windows-Image und führen eine der aufgeführten Aufgaben aus"
                ' Cases 1236 to 1250 configure the image tool: toolkit choice, path, task, sources
                ' and the index overview.
                Case 1236
                    Return "Werkzeug"
                Case 1237
                    Return "Ich möchte das WAIK nicht nutzen"
                Case 1238
                    Return "Ich möchte das WAIK nutzen"
                Case 1239
                    Return "WAIK:"
                Case 1240
                    Return "Pfad:"
                Case 1241
                    Return "Wo kann ich das WAIK herunterladen?"
                Case 1242
                    Return "Aufgaben und Quellen"
                Case 1243
                    Return "Aufgabe:"
                Case 1244
                    Return "Image:"
                Case 1245
                    Return "Index:"
                Case 1246
                    Return "Updates:"
                Case 1247
                    Return "Treiber:"
                Case 1248
                    Return "Pfad:"
                Case 1249
                    Return "Suchbegriff:"
                Case 1250
                    Return "Übersicht Indizes"
                Case 1251
                    Return "Office Produkt-DVD kopieren"
                ' The same sentence appears in Case 302 with a period and in Case 1226 without
                ' one. Here it has a period followed by a trailing space.
                Case 1252
                    Return "Bei der Produkt-DVD handelt es sich um das Installationsmedium, von dem die Software installiert wird. "
                Case 1253
                    Return "Physisches Medium vorhanden"
                Case 1254
                    Return "Ich möchte die Produkt-DVD auf die Festplatte kopieren"
                Case 1255
                    Return "Die Produkt-DVD ist bereits auf die Festplatte kopiert worden"
                Case 1256
                    Return "Kein physisches Medium vorhanden"
                Case 1257
                    Return "Ich möchte die Produkt-DVD aus einem Verzeichnis verwenden"
                Case 1258
                    Return "Wählen Sie das Verzeichnis mit der Produkt-DVD aus"
                ' The example differs from Case 1233 because it names the other product category's
                ' disc.
                Case 1259
                    Return "Bezeichnung der Produkt-DVD, z. B. Office12"
                Case 1260
                    Return "Kategorie des Office Produktes"
                ' Cases 1261 to 1263 form the bit-version choice. Case 1263 repeats Case 248.
                Case 1261
                    Return "Bitversion"
                Case 1262
                    Return "Ich nutze die 32bit-Version"
                Case 1263
                    Return "Ich nutze die 64bit-Version"
                ' Cases 1264 to 1272 are single-line versions of the info and report texts. Case
                ' 1265 is Case 324 without its line break.
                Case 1264
                    Return "Updateinformationen anzeigen"
                Case 1265
                    Return "Bitte wählen Sie eine KB-Nummer aus. Die Informationen werden entsprechend angezeigt."
                Case 1266
                    Return "Bericht erstellen"
                Case 1267
                    Return "Sie können einen Bericht für diesen Computer oder für einen Computer im Netzwerk erstellen"
                Case 1268
                    Return "Auswahl"
                Case 1269
                    Return "Ich möchte einen Bericht für diesen Computer erstellen"
                Case 1270
                    Return "Ich möchte einen Bericht für einen Netzwerkcomputer erstellen"
                Case 1271
                    Return "Verwenden Sie den Namen oder die IP-Adresse"
                Case 1272
                    Return "Der untenstehende Bericht stellt die wichtigsten Daten dar"
                ' Cases 1273 to 1279 form the hash check screen. Cases 1277 to 1279 label the
                ' download value, the local value and whether they match.
                Case 1273
                    Return "SHA1-Werte bestimmen"
                Case 1274
                    Return "Wählen Sie eine Datei aus und ermitteln Sie, ob die Datei beschädigt ist"
                Case 1275
                    Return "Daten"
                Case 1276
                    Return "Datei:"
                Case 1277
                    Return "Download:"
                Case 1278
                    Return "Lokale Datei:"
                Case 1279
                    Return "Identisch:"
                Case 1280
                    Return "Updatedatei bereinigen"
                Case 1281
                    Return "Die Updatedatei wird von nicht benötigten oder nicht mehr vorhandenen Einträgen bereinigt"
                Case 1282
                    Return "Unterstützte Produkte"
                Case 1283
                    Return "Meine Auswahl"
                Case 1284
                    Return "Zu kopierende Dateien"
                Case 1285
                    Return "Erfassen Sie Dateien, die von ihrem WSUS-Server extrahiert wurden"
                Case 1286
                    Return "Geben Sie eine Datei aus dem WSUS-Verzeichnis an"
                Case 1287
                    Return "Daten"
                ' Cases 1288 to 1291 form the network driver download screen.
                Case 1288
                    Return "Treiber Netzwerk herunterladen"
                Case 1289
                    Return "Der unten angegebene Computer wird gescannt und dessen Treiber werden heruntergeladen"
                Case 1290
                    Return "Netzwerkcomputer"
                Case 1291
                    Return "Netzwerkcomputer:"
                Case 1292
                    Return "Füllen Sie die Felder aus, um eine Installation über das Netzwerk zu starten"
                Case 1293
                    Return "Angaben"
                ' Cases 1294 to 1304 form the computer information form. Among the field labels in
                ' Cases 1297 to 1303, only Case 1300 has no colon.
                Case 1294
                    Return "Computerinformationen ermitteln"
                Case 1295
                    Return "Für den angegebenen Computer werden die unten aufgeführten Informationen angezeigt"
                Case 1296
                    Return "Eingaben"
                Case 1297
                    Return "Computer:"
                Case 1298
                    Return "Administratorpasswort:"
                Case 1299
                    Return "Betriebssystem:"
                Case 1300
                    Return "Version"
                Case 1301
                    Return "Service Pack:"
                Case 1302
                    Return "Architektur:"
                Case 1303
                    Return "Prozessor:"
                ' A name pattern shown as example text. Case 138 gives a similar pattern with a
                ' leading label.
                Case 1304
                    Return "Computer\Administrator"
                ' Cases 1305 to 1320 form the update settings form: target, options, scheduled day
                ' and time, and two system-specific options.
                Case 1305
                    Return "Einstellungen für Microsoft Update"
                Case 1306
                    Return "Legen Sie fest, ob der Computer automatisch Updates für Microsoft-Produkte über Windows Update erhalten soll"
                Case 1307
                    Return "Ziel"
                Case 1308
                    Return "Dieser PC"
                Case 1309
                    Return "Netzwerkrechner:"
                Case 1310
                    Return "Kennwort computer\administrator"
                Case 1311
                    Return "Einstellungen"
                Case 1312
                    Return "Microsoft Update nicht nutzen"
                Case 1313
                    Return "Microsoft Update nutzen"
                Case 1314
                    Return "Optionen:"
                ' Cases 1315 and 1316 label the day and time. Cases 911 to 918 and 919 to 942 hold
                ' day and hour texts of the same kind.
                Case 1315
                    Return "Geplanter Tag:"
                Case 1316
                    Return "Geplante Zeit:"
                Case 1317
                    Return "Updates aufschieben (nur ab Windows 10)"
                Case 1318
                    Return "Einstellungen zurücknehmen"
                Case 1319
                    Return "Windows 10 Upgrade"
                Case 1320
                    Return "Automatisches Update auf Windows 10 deaktivieren (bis einschließlich Windows 8.1)"
                ' Cases 1321 to 1329 are settings and environment headings and their results.
                Case 1321
                    Return "Allgemeine Einstellungen"
                Case 1322
                    Return "Ermittelte Produkte"
                Case 1323
                    Return "Umgebungsinformationen"
                Case 1324
                    Return "Get WSUS Content .NET hat nachfolgende Informationen gesammelt"
                Case 1325
                    Return "Sprachen auswählen"
                Case 1326
                    Return "Für sprachabhängige Produkte, wie z. B. Windows XP, wählen Sie die zutreffende Sprache aus"
                Case 1327
                    Return "Es liegen keine Daten vor"
                Case 1328
                    Return "Updates"
                Case 1329
                    Return "Die Bereinigung wurde durchgeführt."
                ' Cases 1330 to 1345 form the bootable external disk screen. Cases 1335 to 1337
                ' repeat Cases 221, 222 and 831.
                Case 1330
                    Return "Bootbare externe Festplatte erstellen"
                Case 1331
                    Return "Geben Sie die unten aufgeführten Informationen an, um ein bootbares Medium zu erstellen"
                Case 1332
                    Return "Angaben für die externe Festplatte"
                Case 1333
                    Return "Externe Festplatte:"
                Case 1334
                    Return "Auffrischen"
                Case 1335
                    Return "Primärpartition in %:"
                Case 1336
                    Return "Primärpartition in MB:"
                Case 1337
                    Return "Ich möchte NTFS nutzen (keine UEFI-Unterstützung möglich)"
                Case 1338
                    Return "Zusätzliche Angaben"
                Case 1339
                    Return "Produktschlüssel:"
                Case 1340
                    Return "Externe Festplatte auswählen"
                Case 1341
                    Return "Ich möchte den Stick vorbereiten und die Dateien kopieren"
                Case 1342
                    Return "Ich möchte nur die Dateien kopieren"
                Case 1343
                    Return "Möchten Sie fortfahren?"
                Case 1344
                    Return "Ich möchte die Standardeinstellungen verwenden"
                Case 1345
                    Return "Ich möchte andere Einstellungen verwenden"
                Case 1346
                    Return "Benutzer der Portable-Version klicken für die Aktualisierung bitte hier"
                Case 1347
                    Return "Sequenz erstellen"
                Case 1348
                    Return "Bitte wählen Sie ein Produkt aus."
                Case 1349
                    Return "Komponenten für Windows XP und früher"
                Case 1350
                    Return "Es werden fehlende Bestandteile heruntergeladen, die für die Verwendung unter Windows XP und früher notwending sind"
                ' Cases 1351 to 1354 add proxy credentials: two labels and their empty-field
                ' messages.
                Case 1351
                    Return "Benutzer:"
                Case 1352
                    Return "Kennwort:"
                Case 1353
                    Return "Bitte geben Sie einen Benutzernamen für den Proxyserver an."
                Case 1354
                    Return "Bitte geben Sie ein Kennwort für den Proxyserver an."
                Case 1355
                    Return "Es sind Probleme mit der Taskbardarstellung aufgetreten."
                ' Two paragraphs joined by two vbCr, the same separator as Case 526. The second
                ' paragraph is the confirmation question.
                Case 1356
                    Return "Wenn Sie einen WSUS-Server in Ihrem Netzwerk betreiben, führt diese Option dazu, dass Windows Updates ausschließlich online gesucht werden. Der WSUS-Server wird dafür umgegangen." & vbCr & vbCr & _
                        "Möchten Sie fortfahren?"
                Case 1357
                    Return "Alternativer Downloadserver"
                Case 1358
                    Return "Bitte geben Sie einen alternativen Downloadserver an."
                Case 1359
                    Return "Die Installationssequenz wurde gespeichert."
                Case 1360
                    Return "Installationszeitpunkt von Updates wird temporär verschoben."
                Case 1361
                    Return "Installationszeitpunkt von Updates auf den ursprünglichen Wert zurückgesetzt."
                ' Uses vbCrLf & vbCrLf for the paragraph gap, not the two vbCr of Case 1356.
                Case 1362
                    Return "Leider hat Microsoft einen Fehler in Windows 10 eingebaut und dadurch ist die Scan-Funktion eingeschränkt." & vbCrLf & vbCrLf & _
                        "Für Netzwerkfunktionen ist sie leider nicht vorhanden."
                ' Cases 1363 and 1364 are the before and after messages of the offline catalogue
                ' download.
                Case 1363
                    Return "Der Offlinekatalog wird von den Microsoft-Servern heruntergeladen."
                Case 1364
                    Return "Der Offlinekatalog wurde heruntergeladen."

                Case 1365
                    Return "Offline-Suche nutzen"

                ' Cases 1366 to 1369 form the help menu. Case 1367 repeats Case 721.
                Case 1366
                    Return "Hilfe"
                Case 1367
                    Return "Kurzanleitung"
                Case 1368
                    Return "Handbuch"
                Case 1369
                    Return "Das ausführliche Handbuch liegt derzeit nur in deutscher Sprache vor."
                ' Cases 1370 to 1376 manage favourites: heading, instruction, two list captions
                ' and two result messages.
                Case 1370
                    Return "Favoriten verwalten"
                Case 1371
                    Return "Wählen Sie aus der Liste aller Aufgaben die Aufgaben für einen schnellen Zugriff aus"
                Case 1372
                    Return "Verfügbare Aufgaben"
                Case 1373
                    Return "Ausgewählte Aufgaben"
                Case 1374
                    Return "Favoriten"
                Case 1375
                    Return "Die Favoriten wurden entfernt."
                Case 1376
                    Return "Die Favoriten wurden angelegt."
                Case 1377
                    Return "Das WAIK konnte nicht gefunden werden."
                ' Cases 1378 to 1384 create a bootable disc. Cases 1378 and 1382 ask for the same
                ' source folder in two wordings.
                Case 1378
                    Return "Geben Sie den Pfad an, aus dem die DVD erstellt werden soll."
                Case 1379
                    Return "Bootbare Windows-DVD erstellen"
                Case 1380
                    Return "Mit den unten angegebenen Daten wird eine bootbare Windows-DVD erstellt"
                Case 1381
                    Return "DVD erstellen"
                Case 1382
                    Return "Bitte geben Sie das Quellverzeichnis an, aus dem die DVD erstellt werden soll."
                Case 1383
                    Return "Windows-DVD erstellen"
                Case 1384
                    Return "Produkt-DVD"
                Case 1385
                    ' Cases 1385 and 1386 start with no space, unlike fragments such as 472. The
                    ' text placed in front has to end with its own space, or the value and "ist"
                    ' run together.
                    Return "ist kein numerischer Wert."
                Case 1386
                    Return "ist ein numerischer Wert."
                Case 1387
                    Return "Ermittelte Produkte aktualisieren"
                Case 1388
                    Return "Der Download folgender KB-Nummer ist fehlerhaft:"
                Case 1389
                    Return "Offlinesuche"
                ' Cases 1390 to 1408 cover extraction by product family or by product. Cases 1390
                ' to 1394 and 1395 to 1399 are parallel sets.
                Case 1390
                    Return "Produktfamilie auswählen"
                Case 1391
                    Return "Wählen Sie eine der Produktfamilien aus und alle verfügbaren Dateien werden vom WSUS-Server kopiert."
                Case 1392
                    Return "Vorhandene Produktfamilien"
                Case 1393
                    Return "Gewählte Produktfamilie"
                Case 1394
                    Return "Produktfamilien ermitteln"
                Case 1395
                    Return "Produkt auswählen"
                Case 1396
                    Return "Wählen Sie eines der Produkte aus und alle verfügbaren Dateien werden vom WSUS-Server kopiert."
                Case 1397
                    Return "Vorhandene Produkte"
                Case 1398
                    Return "Gewähltes Produkt"
                Case 1399
                    Return "Produkte ermitteln"
                ' Ends in ': ' for the family or product name.
                Case 1400
                    Return "Daten werden abgefragt für: "
                Case 1401
                    Return "Produkt"
                Case 1402
                    Return "Produktfamilie"
                ' Cases 1403 and 1404 reject tree nodes, one for a single entry and one for a
                ' selection that contained some.
                Case 1403
                    Return "Der Eintrag kann nicht ausgewählt werden, da es sich um einen Knoten handelt."
                Case 1404
                    Return "Die Auswahl enthielt Knoten und wurden übergangen."
                Case 1405
                    Return "Dateien nach Produkt extrahieren"
                Case 1406
                    Return "Dateien nach Produktfamilie extrahieren"
                Case 1407
                    Return "Extrahieren Sie alle Updates eines gewählten Produktes."
                Case 1408
                    Return "Extrahieren Sie alle Updates einer gewählten Produktfamilie."
                Case 1409
                    Return "Anpassung Fenster"
                Case 1410
                    ' Cases 1410 to 1412 name the three scan modes; Cases 1389, 1414 and 1415 hold
                    ' the longer search labels for offline, hybrid and online.
                    Return "Online"
                Case 1411
                    Return "Offline"
                Case 1412
                    Return "Hybrid"
                Case 1413
                    Return "Scanmodus"
                Case 1414
                    Return "Hybridsuche"
                Case 1415
                    Return "Onlinesuche"

                Case 1416
                    Return "Ich möchte die extrahierten Dateien erfassen"
                Case 1417
                    Return "Fenstergröße"
                Case 1418
                    Return "Bitte wählen Sie Datei aus"
                Case 1419
                    Return "Verwendeter Pfad:"
                Case 1420
                    Return "Dieser Modus wird für Netzwerke nicht von Microsoft unterstützt."

                ' Cases 1421 to 1430 form the scan dialog: password label, search and start
                ' captions, OK and cancel, and counts ending in ': '.
                Case 1421
                    Return "Administratorkennwort"
                Case 1422
                    Return "Suchen"
                Case 1423
                    Return "Scan starten"
                Case 1424
                    Return "Anzahl heruntergeladener Updates: "
                Case 1425
                    Return "OK"
                Case 1426
                    Return "Abbrechen"
                Case 1427
                    Return "Es wird nach Updates gesucht"
                Case 1428
                    Return "Anzahl gefundener Updates: "
                Case 1429
                    Return "Das Herunterladen wurde abgeschlossen."
                Case 1430
                    Return "Die gefundenen Updates sind bereits heruntergeladen worden."
                Case 1431
                    ' The language names are returned in German, whatever the interface language.
                    Return "Deutsch"
                Case 1432
                    Return "Englisch"
                Case 1433
                    Return "Sprache der Benutzeroberfläche"
                Case 1434
                    Return "Sprache"
                Case 1435
                    Return "Pfad auswählen"
                Case 1436
                    Return "Ein"
                Case 1437
                    Return "Aus"
                Case 1438
                    Return "Quellen"
                Case 1439
                    Return "Die fehlende Schriftart wurde unter Windows 10 nachinstalliert. Bitte starten Sie Get WSUS Content .NET neu."
                ' Cases 1440 to 1449 are the headings of the update integration steps. Case 1449
                ' is the last number before the unused run.
                Case 1440
                    Return "Auswahl Updates"
                Case 1441
                    Return "Information"
                Case 1442
                    Return "Externe Festplatte / DVD"
                Case 1443
                    Return "Verzeichnis auf der Festplatte"
                Case 1444
                    Return "Dateien liegen bereits vor"
                Case 1445
                    Return "Updates integrieren"
                Case 1446
                    Return "Quelle der Windowsdateien"
                Case 1447
                    Return "Ziel und Index"
                Case 1448
                    Return "Index des Windows Image"
                Case 1449
                    Return "Quelle und Ziel"

                ' No Case handles 1450 through 1549. Those numbers fall through to the final
                ' "Keine Angabe"; entries go on at 1550.
                Case 1550
                    ' Numbering resumes here. Cases 1550 to 1602 are status and result lines for
                    ' the later task pages.
                    Return "Aufgaben"
                Case 1551
                    Return "Start"
                Case 1552
                    Return "Speicherort Image"
                Case 1553
                    Return "Es wurde keine Quelle gefunden"
                Case 1554
                    Return "Es wurden keine Dateien kopiert."
                Case 1555
                    Return "Die Dateien wurden auf die Festplatte kopiert."
                Case 1556
                    Return "Information"
                Case 1557
                    Return "Es wurde kein Image auf der Festplatte gefunden"
                Case 1558
                    Return "Das Image wurde geöffnet"
                Case 1559
                    Return "Das Image wurde in eine .esd-Datei konvertiert"
                Case 1560
                    Return "Die Änderungen wurden gespeichert"
                Case 1561
                    Return "Die Änderungen wurden verworfen"
                Case 1562
                    Return "Die Informationen wurden ermittelt"
                Case 1563
                    Return "Die Updates wurden integriert"
                ' Ends in ': ' for the count of integrated updates.
                Case 1564
                    Return "Anzahl integrierter Updates: "
                Case 1565
                    Return "Die .wim-Datei wurde nicht gefunden. Der Vorgang wird abgebrochen."
                Case 1566
                    Return "Das Image wurde in eine .wim-Datei konvertiert"
                Case 1567
                    Return "Die Datei wsusscn2.cab wird heruntergeladen"
                Case 1568
                    Return "Es wird nach Updates gescannt"
                Case 1569
                    Return "Es wurde folgende Datei heruntergeladen: "
                Case 1570
                    Return "Die Updates werden heruntergeladen"
                Case 1571
                    Return "Verwendete Datei:"
                Case 1572
                    Return "Der Schlüssel in der Registrierung wurde nicht gefunden"
                ' Cases 1573 and 1574 are the online and offline search messages, and Case 1568 is
                ' the neutral form.
                Case 1573
                    Return "Es wird online nach Updates gesucht"
                Case 1574
                    Return "Es wird offline nach Updates gesucht"
                Case 1575
                    Return "Anzahl gefundener Updates: "
                ' Cases 1576 to 1579 are the hide and show captions and their joint result. Case
                ' 1578 is the past-tense form of Case 1025.
                Case 1576
                    Return "Ausblenden"
                Case 1577
                    Return "Einblenden"
                Case 1578
                    Return "Die Updates wurden ein- bzw. ausgeblendet"
                Case 1579
                    Return "Ein-/Ausblenden"
                ' Cases 1580 to 1594 form the record form for another source: colon-free column
                ' names, two entry kinds, and messages for empty fields and success.
                Case 1580
                    Return "Zu speichernde Angaben"
                Case 1581
                    Return "Beschreibung"
                Case 1582
                    Return "Parameter"
                Case 1583
                    Return "Produkt"
                Case 1584
                    Return "Installationsphase"
                Case 1585
                    Return "Zu speichernde Datei"
                Case 1586
                    Return "Auswählen"
                Case 1587
                    Return "Speichern"
                ' Cases 1588 and 1589 are singular entry kinds, next to the plural classifications
                ' of Cases 752 and 753.
                Case 1588
                    Return "Service Pack"
                Case 1589
                    Return "Update"
                Case 1590
                    Return "Bitte geben Sie eine Beschreibung ein"
                Case 1591
                    Return "Es wurde keine Datei ausgewählt"
                Case 1592
                    Return "Es wurde kein Parameter angegeben."
                Case 1593
                    Return "Erfolgreich"
                Case 1594
                    Return "Die Datei wurde erfolgreich erfasst"

                Case 1595
                    Return "Aufgaben"
                Case 1596
                    Return "Der Vorgang wurde noch nicht gestartet"
                Case 1597
                    Return "Updateverzeichnis bereinigen"
                Case 1598
                    Return "Der Vorgang wurde erfolgreich beendet"
                ' Ends in ': ' for the value that follows.
                Case 1599
                    Return "Zuletzt bearbeitet: "
                Case 1600
                    Return "Anzahl gelöschter Dateien: "
                Case 1601
                    Return "Die Datei wurde nicht gefunden"
                Case 1602
                    Return "Die Dateien wurden kopiert."

                ' Cases 1603 to 1612 are headings of later pages. Cases 1608 and 1609 are the
                ' colon-free forms of Cases 1278 and 1279.
                Case 1603
                    Return "Mitteilung"
                Case 1604
                    Return "Auswahl fehlender Updates"
                Case 1605
                    Return "Zu prüfende Datei"
                Case 1606
                    Return "Datei"
                Case 1607
                    Return "Auswertung"
                Case 1608
                    Return "Lokale Datei"
                Case 1609
                    Return "Identisch"
                Case 1610
                    Return "Diverse Informationen"
                Case 1611
                    Return "Öffnen"
                Case 1612
                    Return "Sonstiges"
                ' Cases 1613 to 1615 are the connect and disconnect headings, and Cases 1672 to
                ' 1676 report the progress of the connection.
                Case 1613
                    Return "Verbindung zu einem WSUS-Server herstellen"
                Case 1614
                    Return "Verbindungsdaten"
                Case 1615
                    Return "Verbindung zu einem WSUS-Server trennen"
                ' Same sentence as Case 1631 except for the closing period.
                Case 1616
                    Return "Der Bericht wurde erstellt."
                Case 1617
                    Return "Windows Update wurde deaktiviert."
                Case 1618
                    Return "Windows Update wurde aktiviert und konfiguriert."
                Case 1619
                    Return "Angaben für die externe Festplatte"
                Case 1620
                    Return "Laufwerk Datenpartition:"
                Case 1621
                    Return "Die Dateien wurden kopiert."
                Case 1622
                    Return "Daten kopieren nach:"
                Case 1623
                    Return "Die Datei wurde erfolgreich importiert."
                Case 1624
                    Return "Es wurden noch keine Daten importiert."
                Case 1625
                    Return "Möchten Sie fortfahren und den Inhalt herunterladen?"
                Case 1626
                    Return "Es wurden keine fehlenden Updates gefunden."
                Case 1627
                    Return "Das Image ist noch nicht auf die Festplatte kopiert worden."
                Case 1628
                    Return "Der Bericht wurde noch nicht erstellt"
                Case 1629
                    Return "Aktualisierungen"
                Case 1630
                    Return "Das Protokoll wurde noch nicht geladen"
                Case 1631
                    Return "Der Bericht wurde erstellt"
                Case 1632
                    Return "Der Protokoll wurde geladen"
                Case 1633
                    Return "Es wurden bisher keine Dateien kopiert"
                ' Ends in ': ' for the copied file count. Case 1633 is the text for when nothing
                ' has been copied yet.
                Case 1634
                    Return "Anzahl kopierter Dateien: "
                Case 1635
                    Return "Um die Änderungen zu übernehmen, muss das Programm neu gestartet werden."
                Case 1636
                    Return "Die Updates wurden ermittelt."
                Case 1637
                    Return "Die Updates wurden gespeichert und werden ausgeschlossen."
                ' Ends in ':' with no space, unlike count labels such as Case 1634.
                Case 1638
                    Return "Anzahl bearbeiteter Updates:"
                Case 1639
                    Return "Möchten Sie die Liste aktualisieren?"
                Case 1640
                    Return "Die Liste wurde aktualisiert."

                ' Cases 1641 to 1649 are empty-field messages and labels for a manual entry with
                ' number, link, description and title.
                Case 1641
                    Return "Es wurde kein Produkt ausgewählt."
                Case 1642
                    Return "Es wurde keine Installationsphase ausgewählt."
                Case 1643
                    Return "KB-Nummer"
                Case 1644
                    Return "Link"

                ' Cases 1645, 1646, 1647 and 1649 match Cases 1706, 1709, 1708 and 1707.
                Case 1645
                    Return "Es wurde keine KB-Nummer angegeben."
                Case 1646
                    Return "Es wurde kein Link angegeben."
                Case 1647
                    Return "Es wurde keine Beschreibung angegeben."
                Case 1648
                    Return "Titel"
                Case 1649
                    Return "Es wurde kein Titel angegeben."
                Case 1650
                    Return "wurde erfasst."
                Case 1651
                    Return "Die Installationsdateien liegen im .swm-Format vor, mit dem Get WSUS Content .NET nicht arbeitet."
                Case 1652
                    Return "Quelle der Installationsdateien:"
                Case 1653
                    Return "Die Dateien sind bereits auf der Festplatte vorhanden."
                Case 1654
                    Return ".esd-Dateien können nicht geöffnet werden. Konvertieren Sie zunächst das .esd-Image in das .wim-Format."
                ' Cases 1655 to 1658 pair an in-progress and a finished message for deleting the
                ' update folder and for writing the result log.
                Case 1655
                    Return "Das Updateverzeichnis wird gelöscht"
                Case 1656
                    Return "Das Updateverzeichnis wurde gelöscht"
                Case 1657
                    Return "Das Ergebnisprotokoll wird erstellt"
                Case 1658
                    Return "Das Ergebnisprotokoll wurde erstellt"

                ' Cases 1659 to 1664 are empty-field messages. Cases 1661 to 1664 cover the
                ' server, status server, download server and group fields.
                Case 1659
                    Return "Es wurde kein Laufwerk für die Datenpartition angegeben."
                Case 1660
                    Return "Bitte geben Sie eine Gruppe an"
                Case 1661
                    Return "Es wurde kein WSUS-Server angegeben."
                Case 1662
                    Return "Es wurde kein WSUS-Statusserver angegeben."
                Case 1663
                    Return "Es wurde kein alternativer Downloadserver angegeben."
                Case 1664
                    Return "Es wurde keine Computergruppe angegeben."
                Case 1665
                    Return "Es wird nach veralteten Dateien gesucht"
                Case 1666
                    Return "Programm neu starten"
                Case 1667
                    Return "Bitte wählen Sie einen Aufgabe."
                Case 1668
                    Return "Das Image wurde noch nicht auf die Festplatte kopiert"
                Case 1669
                    Return "Die Treiber werden kopiert"
                Case 1670
                    Return "Die Treiber wurden kopiert"
                Case 1671
                    Return "Möchten Sie den Ordner im Windows Explorer öffnen?"
                Case 1672
                    Return "Es wurde bisher keine Verbindung hergestellt"
                Case 1673
                    Return "Die Verbindung wird hergestellt"
                Case 1674
                    Return "Die Verbindung wurde hergestellt"
                Case 1675
                    Return "Die Verbindung wird entfernt"
                Case 1676
                    Return "Die Verbindung wurde entfernt"
                ' Cases 1677 to 1679 are the debugging option with a local catalogue path that
                ' Case 1679 declares required.
                Case 1677
                    Return "Debugging"
                Case 1678
                    Return "Lokaler Pfad zur WSUSscan2.cab"
                Case 1679
                    Return "Es muss zwingend ein Pfad zur WSUSscan2.cab angegeben werden."
                ' Cases 1680 to 1688 are the about texts as separate entries: contact, two
                ' description sentences, credits and links.
                Case 1680
                    Return "info@program.example"
                Case 1681
                    Return "Überprüft Windows-Computer auf Microsoft-Updates und installiert diese."
                Case 1682
                    Return "Darüber hinaus kann es auch Updates von Drittanbietern und aus anderen Quellen installieren."
                Case 1683
                    Return "Übersetzung: Max Mustermann, Sam Taylor und Erik Schmidt"

                Case 1684
                    Return "https://social.example/program.int"
                Case 1685
                    Return "https://social.example/program"

                Case 1686
                    Return "Icons mit freundlicher Genehmigung von http://www.vistaicons.com/"
                Case 1687
                    Return "Ein besonderer Dank gilt Max Mustermann für all die wertvollen Tipps, die Unterstützung und für seinen „Device Remover, der sich bei WMI-Abfragen als sehr nützlich erwiesen hat. http://www.devtools.example/software/deviceremover/"
                Case 1688
                    Return "Enthält FontReg https://code.kliu.org/misc/fontreg/"

                Case 1689
                    Return "Über"
                ' Cases 1690 to 1694 report the state of the listing. Case 1692 ends in ': ' and
                ' Case 1694 in ':' without a space.
                Case 1690
                    Return "Es wurden bisher keine Updates aufgelistet"
                Case 1691
                    Return "Die Updates wurden aufgelistet"
                Case 1692
                    Return "Anzahl selektierter Updates: "
                Case 1693
                    Return "Dateien laden"
                Case 1694
                    Return "Anzahl gefundener Einträge:"

                Case 1695
                    Return "Installationsequenz - Schritt 2"
                ' Refers to step 1 by name, so it belongs with Cases 972 and 1695.
                Case 1696
                    Return "Es wurden keine Daten gefunden. Starten Sie mit Schritt 1 der Installationssequenz."
                Case 1697
                    Return "Die Liste wurde neu sortiert"
                Case 1698
                    Return "Bitte geben Sie einen Dateinamen an"
                Case 1699
                    Return "Bitte geben Sie eine Beschreibung an"
                Case 1700
                    Return "Die Dateien wurden als Sequenz erfasst."

                ' Cases 1701 to 1703 are input requests without a closing period. Cases 1704 to
                ' 1709 are the matching "Es wurde" messages, which end in one.
                Case 1701
                    Return "Bitte geben Sie eine KB-Nummer ein"
                Case 1702
                    Return "Bitte geben Sie einen Titel ein"
                Case 1703
                    Return "Bitte geben Sie einen Link an"
                Case 1704
                    Return "Es wurde keine Datei angegeben."
                Case 1705
                    Return "Es wurde keine Installationsphase angegeben."
                Case 1706
                    Return "Es wurde keine KB-Nummer angegeben."
                Case 1707
                    Return "Es wurde kein Titel angegeben."
                Case 1708
                    Return "Es wurde keine Beschreibung angegeben."
                Case 1709
                    Return "Es wurde kein Link angegeben."
                Case 1710
                    ' Cases 1710 and 1711 wrap a file name, e.g. 1710 & "a.seq" & 1711 gives "Die
                    ' Datei a.seq existiert bereits."
                    Return "Die Datei "
                Case 1711
                    Return " existiert bereits."
                Case 1712
                    Return "Bitte geben Sie einen neuen Dateinamen an."
                ' States the digits-only rule for number input. This function only returns the
                ' text and checks nothing.
                Case 1713
                    Return "KB-Nummern dürfen nur Ziffern enthalten."
                Case 1714
                    Return "Nach folgendem Muster werden die Dateien ausgewählt:"
                Case 1715
                    Return "Daten übernehmen"
                Case 1716
                    Return "Die Daten wurden übernommen"
                Case 1717
                    Return "Aktualisierte Datei"
                Case 1718
                    Return "Kopiere Datei"
                ' Cases 1719 to 1721 end in ': ' for the setup summary of install path, update
                ' folder and language.
                Case 1719
                    Return "Installationspfad: "
                Case 1720
                    Return "Updateverzeichnis: "
                Case 1721
                    Return "Sprache: "
                Case 1722
                    Return "Die Dateien wurden aktualisiert"
                Case 1723
                    Return "Setup wurde erfolgreich abgeschlossen."
                ' Cases 1724 and 1725 are the include and exclude captions.
                Case 1724
                    Return "Einschließen"
                Case 1725
                    Return "Ausschließen"
                ' Same text as Case 1596.
                Case 1726
                    Return "Der Vorgang wurde noch nicht gestartet"
                Case 1727
                    Return "Der Vorgang wurde beendet"

                Case 1728
                    Return "Die Einstellungen werden vorgenommen"
                Case 1729
                    ' Cases 1729 to 1731 are the three appearance choices: light, dark and the
                    ' system setting.
                    Return "Hell"
                Case 1730
                    Return "Dunkel"
                Case 1731
                    Return "Systemeinstellung"

                ' From Case 1732 to 1737, each even number is a task name and the odd number after
                ' it is a short description. From Case 1738 on, each entry stands alone.
                Case 1732
                    Return "Updates ausschließen"
                Case 1733
                    Return "Werden im Progamm nicht angezeigt"
                Case 1734
                    Return "Updates herunterladen"
                Case 1735
                    Return "Im Updatearchiv speichern"
                Case 1736
                    Return "Updates ausblenden"
                Case 1737
                    Return "Beim Scannen nicht berücksichtigen"
                Case 1738
                    Return "Updates aus anderen Quellen erfassen"
                Case 1739
                    Return "Pflege des Updateverzeichnisses"
                Case 1740
                    Return "Alle erfassten Updates anzeigen"
                Case 1741
                    Return "Nur fehlende Updates anzeigen"
                Case 1742
                    Return "Updates auswählen"
                Case 1743
                    Return "Updates sortieren und erfassen"
                Case 1744
                    Return "Ausführliche Informationen zu Updates"
                Case 1745
                    Return "Übersicht über den Updatestatus"
                Case 1746
                    Return "Dateien aus dem Updateverzeichnis kopieren"
                Case 1747
                    Return "Dateien auf Beschädigungen prüfen"
                Case 1748
                    Return "Windows Update Dienst neu starten"
                Case 1749
                    Return "Detaillierte Ereignisse anzeigen"
                Case 1750
                    Return "Diverse Aktualisierungen vornehmen"
                Case 1751
                    Return "Computer mit einem WSUS verbinden"
                Case 1752
                    Return "Gezielte Einstellungen vornehmen"

                Case 1753
                    Return "Allgemeine Programmeinstellungen"
                Case 1754
                    Return "Quelle und Modus für Scan festlegen"
                Case 1755
                    Return "Bootbare ext. Festplatte erstellen"

                ' Cases 1756 and 1757 announce the start of setup and of the update.
                Case 1756
                    Return "Setup wird gestartet"
                Case 1757
                    Return "Update wird gestartet"

                ' Cases 1758 to 1761 are the list states: running, done, not yet, and no data.
                ' Case 1761 repeats Case 1327.
                Case 1758
                    Return "Die Liste wird erstellt"
                Case 1759
                    Return "Die Liste wurde erstellt"
                Case 1760
                    Return "Die Liste wurde noch nicht erstellt"
                Case 1761
                    Return "Es liegen keine Daten vor"

                Case 1762
                    Return "Es wurden keine Datei ausgewählt"

                Case 1763
                    ' The file name Parameter.txt is part of the message only; nothing here reads
                    ' that file.
                    Return "Die Standardwerte werden verwendet, da Setup die Parameter.txt nicht gefunden hat."

                ' Cases 1764 to 1766 are the highest numbers here. Every higher number falls
                ' through to the fallback after End Select.
                Case 1764
                    Return "Portable Version erstellen"
                Case 1765
                    Return "Die portable Version wurde erstellt."
                Case 1766
                    Return "Möchten Sie das Verzeichnis im Explorer anzeigen?"
            End Select
        Catch ex As Exception
            ' The exception message is returned as the result. It comes from the runtime, not from
            ' this catalogue, so it may not be in German.
            Return ex.Message
        End Try
        ' Reached when no Case matches: negative numbers, numbers above 1766, and the gaps 761 to
        ' 770 and 1450 to 1549. The text is the same as Case 0.
        Return "Keine Angabe"
    End Function

End Module
