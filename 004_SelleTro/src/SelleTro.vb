' Scans, collects and packages Windows updates, and changes the update client settings of this
' machine. ScanSoftware turns each download file found by the Windows Update Agent into a
' semicolon row and appends new files to Updates.csv. Erfassung_zusätzlicher_Dateien and
' Sequenz_schreiben write the same ten-column layout, and DateienKopieren reads it.
' DateienErmitteln writes found WSUS content files to Infos.txt in temp, and
' VeralteteDateienLöschen reads that file, so it must run first. State is shared through the
' module fields, values under one HKLM software key (Ziel, Installationspfad, GUI, Portable) and
' fixed file names in temp and the target folders.
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Management
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports Microsoft.Win32
Imports Microsoft.Deployment.Compression.Cab

''' <summary>
''' Being a Module, every member here is shared, and the three fields below live for the whole
''' process. Values one call leaves in them, such as the rows in BELSATEC.UpdateDaten, are seen by
''' later calls. Many routines read their folders again from the program's HKLM key on each call
''' instead of keeping them.
''' </summary>
Public Module SelleTro

    ''' <summary>
    ''' Single instance for the module's lifetime. ScanSoftware sets AutomatischeErfassung and
    ''' appends rows to UpdateDaten. DateienErmitteln reads WSUSVersionIntern from it to choose its
    ''' database connection, so that version must be set before DateienErmitteln runs.
    ''' </summary>
    Private BELSATEC As New BELSATEC_Instanz
    ''' <summary>
    ''' Translation lookup used by ScanSoftware. GetText(language, index) supplies the localized
    ''' values written into rows, and index 0 is the fallback written wherever a field cannot be
    ''' read.
    ''' </summary>
    Private SpracheGUI As New Translation
    ''' <summary>
    ''' Declared WithEvents and used by SysinternalsSuiteAktualisieren for a blocking DownloadFile
    ''' call; the module keeps one client for all calls.
    ''' </summary>
    Private WithEvents Downloadclient As New System.Net.WebClient

#Region "Updaterollup"
    '********************************************************************************************************************************************
    '*********************************************************Vorbereitung Updaterollup**********************************************************
    '********************************************************************************************************************************************

    Public Function ScanSoftware(Computer As String, IsWSUS_Server As Boolean, UpdatesCSV As String, OfflineScan As Boolean, SpracheDiesesSystem As String, WSUSscn2 As String, Updateserver As String, CopyFromCache As Boolean, LocalScan As Boolean, KulturNachher As String, EinAusblenden As Boolean, Ausblenden As List(Of String), Einblenden As List(Of String)) As List(Of String)

        ' Scans Computer through the Windows Update Agent. Returns one semicolon-separated row per
        ' downloadable file of every software update found. Rows are also added to
        ' BELSATEC.UpdateDaten, and rows for files not yet captured are appended to the UpdatesCSV
        ' list. KulturNachher is overwritten from the installed UI culture before any row uses it.

        Dim ComputerOS(2) As String
        ' Ausgabe is rebuilt for each download file and becomes one row of the result and of
        ' BELSATEC.UpdateDaten. Ausgabe2 gathers the comma-joined superseded IDs that fill a
        ' single field of that row.
        Dim Ausgabe As StringBuilder  'Schreiben der Updates
        Dim Ausgabe2 As StringBuilder

        ' Declared once for the whole scan, so each of these keeps the value it got for an earlier
        ' file until a later assignment replaces it. Verzeichnis, Beschreibung, Parameter and
        ' Architektur get their first values only on the local machine.
        Dim Name, Produkt, UpdateID, KBNummer, Updatebeschreibung, Verzeichnis, Beschreibung, Parameter, Architektur As String
        Dim Conclusion, Hyperlinks, Titel, HinzDatum, Downloadpriorität, Installationsparameter As String
        Dim i As Integer = 0
        Dim ComputerOS2 As String
        ' WUA2 answers two questions about a file name further down: whether it is on the
        ' not-to-be-shown list, and whether it is already captured. Only a file with both answers
        ' False reaches Updates.csv.
        Dim WUA2 As New WUA
        Dim Handler As String
        ' OS_Erkennung2 supplies the local OS parts, the install parameter for a handler and file
        ' name, and the sister system of an OS folder.
        Dim OS_Erkennung2 As New OS_Erkennung
        Dim Bearbeitungsdatum As DateTime
        Dim OfficeUpdate As Boolean
        Dim HatDownloadInhalte As Boolean
        Dim Sonderfall As String
        Dim Kategorien As List(Of String) = New List(Of String)
        ' Arch2 holds the first two characters of the OSArchitecture value of the machine running
        ' this code, not of Computer; "64-bit" gives "64". It only decorates the category names
        ' collected in Kategorien.
        Dim Arch2 As String = Nothing
        Dim Anzahl_Updates As Integer = 0
        ' ListeFinal is the return value. Rows are added in the order the searcher lists the
        ' updates and, within each update, its download files.
        Dim ListeFinal As List(Of String) = New List(Of String)

        Bearbeitungsdatum = DateTime.Now
        ' Set before the loop and never cleared in this method, so the Updates.csv step at the end
        ' of each row runs for every row built here.
        BELSATEC.AutomatischeErfassung = True

        ' Folder, description, parameter and architecture are filled only for the local machine.
        ' For any other computer they stay Nothing and the rows carry empty fields there. This
        ' runs outside the Try: OSLokalBestimmen must return all five ";"-separated parts, the
        ' architecture last, or index 4 throws to the caller.
        If Computer.ToLower = System.Environment.MachineName.ToLower Then
            ' OSLokalBestimmen is asked about this machine, so the parts describe the computer
            ' running the code. Part 0 later becomes the OS folder field and the folder used for
            ' install parameters and the sister system.
            ComputerOS2 = OS_Erkennung2.OSLokalBestimmen(System.Environment.MachineName)
            ComputerOS = Split(ComputerOS2, ";")
            Verzeichnis = SpracheGUI.GetText(SpracheDiesesSystem, 819)
            Beschreibung = SpracheGUI.GetText(SpracheDiesesSystem, 819)
            Parameter = SpracheGUI.GetText(SpracheDiesesSystem, 819)
            Architektur = ComputerOS(4)
        End If

        Dim UpdateSession As WUApiLib.IUpdateSession2
        Dim UpdateSearcher As WUApiLib.IUpdateSearcher
        Dim UpdateServiceManager As WUApiLib.IUpdateServiceManager
        Dim UpdateService As WUApiLib.IUpdateService
        Dim SearchResult As WUApiLib.ISearchResult
        Dim GebündelteUpdates As WUApiLib.UpdateCollection
        Dim Update As WUApiLib.IUpdate
        Dim iUpdate4 As WUApiLib.IUpdate4
        Dim DownloadContent As WUApiLib.IUpdateDownloadContent
        Dim updCol As Object

        Try
            ' Passing the computer name creates the session on that machine. An error before the
            ' search has returned goes on to the caller. Any later error not caught locally below
            ' ends the scan silently, and the rows collected so far are returned.
            UpdateSession = CreateObject("Microsoft.Update.Session", Computer)
            ' The searcher inherits the session's target computer. Its server selection is set
            ' below and must be in place before Search is called.
            UpdateSearcher = UpdateSession.CreateUpdateSearcher()

            Kategorien.Clear()

            If Computer.ToLower <> "" Then
                Try
                    ' LokaleWMIAbfrage catches its own errors and returns Nothing, so this Try is
                    ' a second guard. The result only feeds the "(xx-Bit)" suffix of category
                    ' names.
                    Arch2 = Left(LokaleWMIAbfrage("SELECT * FROM Win32_OperatingSystem", "OSArchitecture"), 2)
                Catch ex As Exception
                End Try
            End If

            If OfflineScan Then
                ' For an offline scan, the scan package file WSUSscn2 is registered as a service
                ' under the fixed name, and the searcher is pointed at that service ID with
                ' ssOthers. The three server blocks below all test OfflineScan, so they cannot
                ' overwrite this choice.
                UpdateServiceManager = CreateObject("Microsoft.Update.ServiceManager")
                UpdateService = UpdateServiceManager.AddScanPackageService("Offline Sync Service", WSUSscn2, 0)
                UpdateSearcher.ServiceID = UpdateService.ServiceID
                UpdateSearcher.ServerSelection = WUApiLib.ServerSelection.ssOthers
            End If

            ' Updateserver picks the online source by its text: "WindowsUpdate", "Default" or
            ' "ManagedServer". Any other value, and any offline scan, leaves Online untouched, so
            ' the searcher runs with its own defaults or with the offline service set above.
            If Updateserver = "WindowsUpdate" Then
                If OfflineScan = False Then
                    UpdateSearcher.ServerSelection = WUApiLib.ServerSelection.ssWindowsUpdate
                    UpdateSearcher.Online = True
                End If
            End If

            If Updateserver = "Default" Then
                If OfflineScan = False Then
                    UpdateSearcher.ServerSelection = WUApiLib.ServerSelection.ssDefault
                    UpdateSearcher.Online = True
                End If
            End If

            If Updateserver = "ManagedServer" Then
                If OfflineScan = False Then
                    UpdateSearcher.ServerSelection = WUApiLib.ServerSelection.ssManagedServer
                    UpdateSearcher.Online = True
                End If
            End If

            ' The criterion limits the search to software updates, so driver updates are not
            ' listed. The call blocks until the agent has finished searching.
            SearchResult = UpdateSearcher.Search("Type='Software'")
            GebündelteUpdates = New WUApiLib.UpdateCollection
            Dim i1 As Integer = 0
            Dim i2 As Integer = 0
            Anzahl_Updates = SearchResult.Updates.Count

            If CopyFromCache Then
                ' With CopyFromCache, the EULA of every found update is accepted and the update is
                ' added to an update collection before any row is built. This includes updates
                ' that later yield no rows.
                updCol = CreateObject("Microsoft.Update.UpdateColl")
                For i1 = 0 To SearchResult.Updates.Count - 1
                    Update = SearchResult.Updates.Item(i1)
                    GebündelteUpdates = Update.BundledUpdates
                    Update.AcceptEula()
                    updCol.add(Update)
                Next
            End If

            ' Each update contributes rows only through the download contents of its first bundled
            ' update; other bundled updates of the same update are not visited.
            For i1 = 0 To SearchResult.Updates.Count - 1
                Update = SearchResult.Updates.Item(i1)
                ' IUpdate4 is needed for PerUser. The same item is read through IUpdate as Update
                ' for the other properties.
                iUpdate4 = CType(SearchResult.Updates.Item(i1), WUApiLib.IUpdate4)
                Dim categories As WUApiLib.ICategoryCollection = Update.Categories
                Try
                    ' An update without KB article IDs throws here and gets "0". The row fields
                    ' below read the KB number again, each with its own fallback.
                    UpdateID = SearchResult.Updates.Item(i1).KBArticleIDs.Item(0).ToString
                Catch
                    UpdateID = "0"
                End Try

                GebündelteUpdates = Update.BundledUpdates
                Try
                    ' This loop only probes. It sets the flag when the first bundled update has at
                    ' least one download content, and an update without bundled updates throws at
                    ' Item(0) and clears it. With zero contents the flag keeps its earlier value,
                    ' but the loop below then has nothing to visit, so no row results.
                    For i2 = 0 To GebündelteUpdates.Item(0).DownloadContents.Count - 1
                        HatDownloadInhalte = True
                    Next
                Catch
                    HatDownloadInhalte = False
                End Try

                If HatDownloadInhalte Then
                    For i2 = 0 To GebündelteUpdates.Item(0).DownloadContents.Count - 1
                        DownloadContent = GebündelteUpdates.Item(0).DownloadContents.Item(i2)

                        ' Files whose URL ends in ".psf", or whose file name contains "express" in
                        ' any letter case, are skipped. They produce neither a row nor an
                        ' Updates.csv line.
                        If Path.GetExtension(DownloadContent.DownloadUrl) = ".psf" Then
                            Continue For
                        End If
                        If (InStr(1, Path.GetFileName(DownloadContent.DownloadUrl), "express", CompareMethod.Text)) > 0 Then
                            Continue For
                        End If

                        Ausgabe = New StringBuilder

                        Ausgabe2 = New StringBuilder

                        ' With EinAusblenden, list entries change the hidden state of the whole
                        ' update on the scanned machine, and each match is written to the event
                        ' log. Hiding runs first and unhiding second, so a number in both lists
                        ' ends visible. The check repeats for every download file of the update,
                        ' so the same change can be logged more than once.
                        If EinAusblenden Then
                            'Ausblenden einzelner Updates
                            For Each KBEintrag As String In Ausblenden
                                ' An entry must be "kb_" followed by the number, e.g. "kb_123456".
                                ' The first KB ID of the update is the only one compared.
                                If "kb_" & Update.KBArticleIDs(0) = KBEintrag Then
                                    Update.IsHidden = True
                                    EventLog10(Update.KBArticleIDs(0) & " " & GetText10(3))
                                End If

                            Next

                            'Einblenden einzelner Updates
                            For Each KBEintrag As String In Einblenden
                                If "kb_" & Update.KBArticleIDs(0) = KBEintrag Then
                                    Update.IsHidden = False
                                    EventLog10(Update.KBArticleIDs(0) & " " & GetText10(2))
                                End If
                            Next
                        End If

                        ' Row fields in order: update ID, KB, info link, title, description,
                        ' download URL, installed state, date, size in MB, culture code, culture
                        ' name, severity, categories, handler ID, mandatory, hidden, per-user,
                        ' superseded IDs, computer, a fixed marker, name suffix, folder,
                        ' description, parameter, architecture, OS folder, install parameter,
                        ' priority, and "BELSATEC3" as end mark. The field count varies: several
                        ' categories add several fields, an empty severity adds two, and an empty
                        ' handler ID adds none.
                        Try
                            ' Field 1 is the update identity GUID as text. On failure the
                            ' SpracheGUI text 0 takes its place, so the field count stays the
                            ' same.
                            Ausgabe.Append(SearchResult.Updates.Item(i1).Identity.UpdateID.ToString)
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        Try
                            Ausgabe.Append(SearchResult.Updates.Item(i1).KBArticleIDs.Item(0).ToString)
                            Ausgabe.Append(";")
                            ' KBNummer feeds the Updates.csv rows and the 890830 special cases in
                            ' the category loop and the Windows row.
                            KBNummer = (SearchResult.Updates.Item(i1).KBArticleIDs.Item(0).ToString)
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            KBNummer = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                            Ausgabe.Append(";")
                        End Try

                        Try
                            Hyperlinks = SearchResult.Updates.Item(i1).MoreInfoUrls.Item(0).ToString
                            ' Replacing "; " with ": " keeps a link from adding a field to the
                            ' ";"-separated row, so "a; b" becomes "a: b". "&amp;" becomes "&amp-"
                            ' for the same reason, and every double space is removed.
                            If (InStr(Hyperlinks, "; ", CompareMethod.Text)) > 0 Then
                                Hyperlinks = Replace(Hyperlinks, "; ", ": ")
                            End If
                            If (InStr(Hyperlinks, "&amp;", CompareMethod.Text)) > 0 Then
                                Hyperlinks = Replace(Hyperlinks, "&amp;", "&amp-")
                            End If
                            If (InStr(Hyperlinks, "  ", CompareMethod.Text)) >= 0 Then
                                Hyperlinks = Replace(Hyperlinks, "  ", "")
                            End If
                            Ausgabe.Append(Hyperlinks)
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Hyperlinks = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                            Ausgabe.Append(";")
                        End Try

                        Try
                            Ausgabe.Append(SearchResult.Updates.Item(i1).Title.ToString)
                            Ausgabe.Append(";")
                            Titel = (SearchResult.Updates.Item(i1).Title.ToString)
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        Try
                            ' Line feeds are removed before the description is written. Conclusion
                            ' holds the same text for the description column of the Updates.csv
                            ' rows.
                            Updatebeschreibung = SearchResult.Updates.Item(i1).Description.ToString
                            Ausgabe.Append(Updatebeschreibung.Replace(vbLf, ""))
                            Conclusion = Updatebeschreibung.Replace(vbLf, "")
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Conclusion = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                            Ausgabe.Append(";")
                        End Try

                        'Downloadpriorität
                        Downloadpriorität = Update.DownloadPriority.ToString

                        Try
                            ' The full download URL is written as a field. Name, its last path
                            ' segment, is the file name used for the captured-file checks, for
                            ' InstParameterBestimmen and for the first Updates.csv column.
                            Ausgabe.Append(DownloadContent.DownloadUrl)
                            Ausgabe.Append(";")
                            Name = Path.GetFileName(DownloadContent.DownloadUrl)
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                            Name = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                        End Try

                        Try
                            ' IsInstalled is read twice, and exactly one of the two texts is
                            ' appended. If the property throws, the fallback text fills the field
                            ' instead.
                            If Update.IsInstalled Then
                                Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 400))
                                Ausgabe.Append(";")
                            End If
                            If Not Update.IsInstalled Then
                                Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 401))
                                Ausgabe.Append(";")
                            End If
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        Try
                            ' The date uses the current culture's short date pattern, so the same
                            ' update gives different text on differently configured machines. On
                            ' failure the field is left empty, but its separator is kept.
                            Ausgabe.Append(Update.LastDeploymentChangeTime.ToShortDateString)
                            Ausgabe.Append(";")
                            HinzDatum = Update.LastDeploymentChangeTime.ToShortDateString
                        Catch
                            Ausgabe.Append(";")
                        End Try

                        Try
                            ' MaxDownloadSize is in bytes and is divided twice by 1024 to give
                            ' megabytes rounded to two places: 1572864 gives 1.5 and 52428800
                            ' gives 50. Append formats the number with the current culture, so a
                            ' German system writes "1,5"; the comma does not clash with the ";"
                            ' separator.
                            Ausgabe.Append(Math.Round(((Update.MaxDownloadSize / 1024) / 1024), 2))
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        '-----------------------------------------------------------------------------
                        '-                             Kulturdaten                                   -
                        '-----------------------------------------------------------------------------

                        Try
                            ' The three-letter Windows language name of the installed UI culture,
                            ' e.g. "DEU" or "ENU", comes from the machine running this code even
                            ' when Computer is another host. The Updates.csv rows reuse it as
                            ' their culture column.
                            KulturNachher = CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName
                            Ausgabe.Append(KulturNachher)
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            KulturNachher = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                            Ausgabe.Append(";")
                        End Try

                        Try
                            Ausgabe.Append(CultureInfo.InstalledUICulture.DisplayName)
                            Ausgabe.Append(";")
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        'Sicherheitsstufe in Englisch
                        Try
                            Ausgabe.Append(Update.MsrcSeverity.ToString)
                            Ausgabe.Append(";")
                            If Update.MsrcSeverity = "" Then
                                Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                                Ausgabe.Append(";")
                            End If
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        'Produktkategorie
                        OfficeUpdate = False
                        ' Produkt and OfficeUpdate are reset per file. Produkt ends as the last
                        ' non-Windows category seen before the loop stops, or Nothing when there
                        ' is none.
                        Produkt = Nothing

                        Try
                            ' Category handling, traced for ["Security Updates", "Windows 10"]:
                            ' the first name does not start with "windows", so it is written as a
                            ' field and becomes Produkt. The second does start with "windows", so
                            ' it is written and Exit For ends the loop. The row thus gets one
                            ' field per category up to and including the first Windows category.
                            ' Names equal to one of the listed SpracheGUI texts are still written,
                            ' but skip the Office check and Kategorien.
                            For i11 As Integer = 0 To categories.Count - 1
                                If Left(LCase(categories.Item(i11).Name), 7) = "windows" Then
                                    ' For KB 890830 a Windows category is neither written nor ends
                                    ' the loop. It falls through to Kategorien with the
                                    ' architecture suffix, and this is the only way a Windows name
                                    ' reaches that branch.
                                    If KBNummer <> "890830" Then
                                        Ausgabe.Append(categories.Item(i11).Name)
                                        Ausgabe.Append(";")
                                        Exit For
                                    End If
                                End If
                                If Left(LCase(categories.Item(i11).Name), 7) <> "windows" Then
                                    Produkt = categories.Item(i11).Name
                                    Ausgabe.Append(Produkt)
                                    Ausgabe.Append(";")
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 750) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 751) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 752) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 753) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 754) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 755) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 756) Then
                                    Continue For
                                End If
                                If categories.Item(i11).Name = SpracheGUI.GetText(SpracheDiesesSystem, 1451) Then
                                    Continue For
                                End If
                                ' Any category containing "office" marks the file as an Office
                                ' update. That flag later switches the Updates.csv output to the
                                ' .msp and .msi rows.
                                If InStr(1, LCase(categories.Item(i11).Name), "office", CompareMethod.Text) > 0 Then
                                    OfficeUpdate = True
                                End If

                                If Left(LCase(categories.Item(i11).Name), 7) = "windows" Then
                                    ' The suffix gives e.g. "Windows 10 (64-Bit)" when Arch2 is
                                    ' "64".
                                    Kategorien.Add(categories.Item(i11).Name + " (" + Arch2 + "-Bit)")
                                    If InStr(1, categories.Item(i11).Name, "Defender", CompareMethod.Text) = 0 Then
                                        Sonderfall = categories.Item(i11).Name + " (" + Arch2 + "-Bit)"
                                    End If
                                Else
                                    Kategorien.Add(categories.Item(i11).Name)
                                End If

                            Next
                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        Try
                            ' The handler ID field is written only when it is not empty. Handler
                            ' feeds InstParameterBestimmen below.
                            If Not Update.BundledUpdates.Item(0).HandlerID = "" Then
                                Ausgabe.Append(Update.BundledUpdates.Item(0).HandlerID)
                                Ausgabe.Append(";")
                                Handler = Update.BundledUpdates.Item(0).HandlerID
                            End If

                        Catch ex As Exception
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Handler = SpracheGUI.GetText(SpracheDiesesSystem, 0)
                        End Try

                        ' The mandatory, hidden and per-user states are each written as one of two
                        ' SpracheGUI texts. The hidden state is read after the hide and unhide
                        ' lists above, so it already shows any change made there.
                        If Update.IsMandatory = True Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 757))
                            Ausgabe.Append(";")
                        End If
                        If Update.IsMandatory = False Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 758))
                            Ausgabe.Append(";")
                        End If

                        If Update.IsHidden = True Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 759))
                            Ausgabe.Append(";")
                        End If
                        If Update.IsHidden = False Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 760))
                            Ausgabe.Append(";")
                        End If

                        If iUpdate4.PerUser = True Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 771))
                            Ausgabe.Append(";")
                        End If

                        If iUpdate4.PerUser = False Then
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 772))
                            Ausgabe.Append(";")
                        End If

                        'Ersetzte Updates, mit Komma getrennt
                        Try
                            ' Superseded IDs are joined with commas. i21 starts at 1, and a comma
                            ' follows each ID while i21 is at most Count - 1, so three IDs a, b, c
                            ' give "a,b,c". i21 is a Byte, so with 255 or more IDs the increment
                            ' overflows and the Catch writes the fallback text as the field.
                            Dim i21 As Byte = 1
                            For Each ErsetzteUpdateID As String In Update.SupersededUpdateIDs
                                Ausgabe2.Append(ErsetzteUpdateID)
                                If i21 <= Update.SupersededUpdateIDs.Count - 1 Then
                                    Ausgabe2.Append(",")
                                End If
                                i21 = i21 + 1
                            Next

                            ' An update that supersedes nothing gets the fallback text instead of
                            ' an empty field.
                            If Ausgabe2.ToString = "" Then
                                Ausgabe2.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            End If

                            Ausgabe.Append(Ausgabe2.ToString)
                            Ausgabe.Append(";")
                            Ausgabe2 = Nothing
                            i21 = 1
                        Catch ex As Exception
                            Ausgabe2.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(SpracheGUI.GetText(SpracheDiesesSystem, 0))
                            Ausgabe.Append(";")
                        End Try

                        '-----------------------------------------------------------------------------
                        '-                         Updatedatei schreiben                             -
                        '-----------------------------------------------------------------------------

                        Ausgabe.Append(Computer)
                        Ausgabe.Append(";")

                        Ausgabe.Append("DEBUG3")
                        Ausgabe.Append(";")

                        ' The name suffix field is the last "_"-separated part of the file name,
                        ' without its extension: "a_b_c123.cab" gives "c123". A name without "_"
                        ' gives its whole base name.
                        Dim Namensteile As String() = Split(Path.GetFileName(DownloadContent.DownloadUrl), "_")
                        Ausgabe.Append(Path.GetFileNameWithoutExtension(Namensteile(Namensteile.Length - 1)))
                        Ausgabe.Append(";")

                        Ausgabe.Append(Verzeichnis)
                        Ausgabe.Append(";")

                        Ausgabe.Append(Beschreibung)
                        Ausgabe.Append(";")

                        Ausgabe.Append(Parameter)
                        Ausgabe.Append(";")

                        Ausgabe.Append(Architektur)
                        Ausgabe.Append(";")

                        ' Verzeichnis is switched here from the text written above to the OS
                        ' folder, part 0 of the local OS string. For another computer ComputerOS
                        ' is still the three-slot array declared at the top, so the value is
                        ' Nothing. It feeds the OS folder field, the parameter fallback, the
                        ' sister system and the Updates.csv rows.
                        Verzeichnis = ComputerOS(0)

                        Ausgabe.Append(Verzeichnis)
                        Ausgabe.Append(";")

                        ' When InstParameterBestimmen finds nothing and the caller set
                        ' IsWSUS_Server, the OS folder doubles as the install parameter if it
                        ' starts with "win" or equals "office". A folder "win10" gives "win10";
                        ' any other folder leaves the parameter as returned.
                        Installationsparameter = OS_Erkennung2.InstParameterBestimmen(Handler, Name)
                        If Installationsparameter = "" Then
                            If IsWSUS_Server Then
                                If (Left(Verzeichnis, 3) = "win") Then
                                    Installationsparameter = Verzeichnis
                                End If
                                If Verzeichnis = "office" Then
                                    Installationsparameter = Verzeichnis
                                End If
                            End If
                        End If

                        Ausgabe.Append(Installationsparameter)
                        Ausgabe.Append(";")

                        Ausgabe.Append(Downloadpriorität)
                        Ausgabe.Append(";")

                        ' The "BELSATEC3" marker closes every row, so a row ends without a
                        ' trailing ";".
                        Ausgabe.Append("BELSATEC3")
                        ' Rows in BELSATEC.UpdateDaten are separated by carriage returns, with none
                        ' after the rows of the last update. BELSATEC is a module field and nothing in
                        ' this module clears UpdateDaten, so rows from earlier scans stay in
                        ' front.
                        If i1 < SearchResult.Updates.Count - 1 Then
                            BELSATEC.UpdateDaten = BELSATEC.UpdateDaten + Ausgabe.ToString + vbCr
                        End If
                        If i1 = SearchResult.Updates.Count - 1 Then
                            BELSATEC.UpdateDaten = BELSATEC.UpdateDaten + Ausgabe.ToString
                        End If

                        If BELSATEC.AutomatischeErfassung = True Then

                            '-----------------------------------------------------------------------------
                            '-                             Updatedateiliste                              -
                            '-----------------------------------------------------------------------------
                            Dim NichtAnzuzeigende As Boolean = False
                            Dim BereitsErfasst As Boolean = True
                            Dim SchwesterOS As String
                            Dim ZeileErstellt As Boolean = False

                            ' These three lookups run for every row. A file that is already
                            ' captured, or is on the not-shown list, adds nothing to Updates.csv.
                            NichtAnzuzeigende = WUA2.NichtAnzuzeigendeDateien(Name)
                            BereitsErfasst = WUA2.ErfassteDateien(Name)
                            SchwesterOS = OS_Erkennung2.SchwesterSystem(Verzeichnis)

                            If BereitsErfasst = False Then
                                If NichtAnzuzeigende = False Then

                                    '-----------------------------------------------------------------------------
                                    '-                               Outdatedliste                               -
                                    '-----------------------------------------------------------------------------
                                    If InStr(LCase(Produkt), "office", CompareMethod.Text) = 0 Then
                                        ' Rows from this block use the ten-column Updates.csv
                                        ' layout: file; parameter; OS folder; culture; "update";
                                        ' description; KB; date; title; link. DateienKopieren
                                        ' reads column 6 as KB and column 4 as phase, and
                                        ' Sequenz_schreiben reads columns 0 to 3, so the order
                                        ' must not change. With no non-Windows category, Produkt
                                        ' is Nothing, InStr returns 0 and this block runs.
                                        Dim Ausgabe_csv As New StringBuilder
                                        ' A file name starting with "windows" in any letter case
                                        ' takes the OS folder as its parameter, except for KB
                                        ' 890830, which gets "/q".
                                        If Left(Name, 7).ToLower = "windows" Then
                                            Ausgabe_csv.Append(Name)
                                            Ausgabe_csv.Append(";")
                                            If KBNummer = "890830" Then
                                                Ausgabe_csv.Append("/q")
                                            Else
                                                Ausgabe_csv.Append(Verzeichnis)
                                            End If
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Verzeichnis)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(KulturNachher)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append("update")
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Conclusion)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(KBNummer)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(HinzDatum)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Titel)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Hyperlinks)
                                            ZeileErstellt = True
                                        End If
                                        ' Other names take their parameter from
                                        ' InstParameterBestimmen, and Office files are left to the
                                        ' block further down. An Office file whose name starts
                                        ' with "windows" is still written by the branch above.
                                        If (Left(Name, 7).ToLower <> "windows") And Not OfficeUpdate Then
                                            Ausgabe_csv.Append(Name)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Installationsparameter)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Verzeichnis)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(KulturNachher)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append("update")
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Conclusion)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(KBNummer)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(HinzDatum)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Titel)
                                            Ausgabe_csv.Append(";")
                                            Ausgabe_csv.Append(Hyperlinks)
                                            ZeileErstellt = True
                                        End If
                                        If ZeileErstellt Then
                                            ' AppendText creates the file when it is missing. Each
                                            ' row opens and closes it again, so rows already
                                            ' written survive a later failure.
                                            Using sw As IO.StreamWriter = IO.File.AppendText(UpdatesCSV)
                                                sw.WriteLine(Ausgabe_csv.ToString)
                                                sw.Close()
                                            End Using
                                        End If
                                        Ausgabe_csv = Nothing
                                    End If
                                    '************************************************************************************************************
                                    '*******************************Eigene Updates, die nicht standardmäßig erfasst werden***********************
                                    '************************************************************************************************************
                                    If SchwesterOS <> SpracheGUI.GetText(SpracheDiesesSystem, 0) Then

                                        ' A second row names the sister system of the OS folder,
                                        ' as returned by SchwesterSystem, in the folder column and
                                        ' as parameter, so the same file also serves that system.
                                        ' A .exe file keeps its own install parameter instead. The
                                        ' row is skipped when SchwesterSystem returns the fallback
                                        ' text, and it is not written for an Office update.
                                        Dim Ausgabe_csv2 As New StringBuilder

                                        Ausgabe_csv2.Append(Name)
                                        Ausgabe_csv2.Append(";")
                                        If Path.GetExtension(Name) = ".exe" Then
                                            Ausgabe_csv2.Append(Installationsparameter)
                                        Else
                                            Ausgabe_csv2.Append(SchwesterOS)
                                        End If

                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(SchwesterOS)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(KulturNachher)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append("update")
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(Conclusion)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(KBNummer)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(HinzDatum)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(Titel)
                                        Ausgabe_csv2.Append(";")
                                        Ausgabe_csv2.Append(Hyperlinks)

                                        If Not OfficeUpdate Then
                                            Using sw As IO.StreamWriter = IO.File.AppendText(UpdatesCSV)
                                                sw.WriteLine(Ausgabe_csv2.ToString)
                                                sw.Close()
                                            End Using
                                        End If
                                        Ausgabe_csv2 = Nothing
                                    End If

                                    If OfficeUpdate Then
                                        ' An Office file gets two rows named after the downloaded
                                        ' file: "abc.cab" yields "abc.msp" and "abc.msi", both
                                        ' with "office" as parameter and folder. These are the
                                        ' names VerzeichnisAufbereiten gives the files it unpacks
                                        ' from such a cab, so the rows match whichever of the two
                                        ' exists.
                                        Dim Ausgabe_csv3 As New StringBuilder

                                        Ausgabe_csv3.Append(Path.GetFileNameWithoutExtension(Name) & ".msp")
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append("office")
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append("office")
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(KulturNachher)
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append("update")
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(Conclusion)
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(KBNummer)
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(HinzDatum)
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(Titel)
                                        Ausgabe_csv3.Append(";")
                                        Ausgabe_csv3.Append(Hyperlinks)

                                        Dim Ausgabe_csv4 As StringBuilder
                                        Using sw As IO.StreamWriter = IO.File.AppendText(UpdatesCSV)
                                            sw.WriteLine(Ausgabe_csv3.ToString)
                                            sw.Close()
                                        End Using
                                        Ausgabe_csv3 = Nothing

                                        Ausgabe_csv4 = New StringBuilder

                                        Ausgabe_csv4.Append(Path.GetFileNameWithoutExtension(Name) & ".msi")
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append("office")
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append("office")
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(KulturNachher)
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append("update")
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(Conclusion)
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(KBNummer)
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(HinzDatum)
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(Titel)
                                        Ausgabe_csv4.Append(";")
                                        Ausgabe_csv4.Append(Hyperlinks)

                                        Using sw As IO.StreamWriter = IO.File.AppendText(UpdatesCSV)
                                            sw.WriteLine(Ausgabe_csv4.ToString)
                                            sw.Close()
                                        End Using
                                        Ausgabe_csv4 = Nothing
                                    End If

                                End If
                            End If
                        End If
                        ' The row is added to the result whether or not an Updates.csv line was
                        ' written for it.
                        ListeFinal.Add(Ausgabe.ToString)
                        Ausgabe = Nothing
                    Next
                End If

                i = i + 1
            Next


        Catch ex As Exception
            If SearchResult Is Nothing Then Throw
        Finally

        End Try

        Return ListeFinal

    End Function





    ''' <summary>
    ''' Passes the text to EventLog10 and returns its result.
    ''' </summary>
    Public Function EventLog(Text As String) As Boolean
        Return EventLog10(Text)
    End Function

    ''' <summary>
    ''' Runs the WQL query against the local machine and returns the named property of the first
    ''' object as text, e.g. "64-bit" for OSArchitecture. With no objects, or when the query or
    ''' property fails, the function ends without a Return and gives Nothing.
    ''' </summary>
    Public Function LokaleWMIAbfrage(QueryString As String, GesuchteInformation As String) As String

        Try
            Dim abfrage As New ManagementObjectSearcher(QueryString)

            For Each Objekt As ManagementObject In abfrage.Get()
                Return Objekt(GesuchteInformation).ToString
            Next

        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Looks up an update in the WSUS database and lists those of its content files that exist on
    ''' disk. It finds the newest revision of the matching update, then the revisions bundled in it,
    ''' then the files of each bundled revision with their digests. Each found file goes to
    ''' Infos.txt as "UpdateID;file name" and to Auflistung_WSUS.txt as "full path;file name". Three
    ''' branches repeat these steps over a SqlClient or OleDb connection, chosen by
    ''' BELSATEC.WSUSVersionIntern.
    ''' </summary>
    Public Function DateienErmitteln(UpdateID As String) As Boolean
        Dim myOleDbConnection As New OleDb.OleDbConnection
        Dim mySqlConnection As New SqlClient.SqlConnection

        Dim SQLAbfrage As String
        ' These arrays have 1000 slots. More than 1000 revisions, or more than 1000 files across
        ' the bundled revisions, throws an index error, which the Catch shows in a message box.
        Dim UpdateRevisionen(999) As String
        Dim NeuesteRevisionID As String
        Dim UpdateRevision_ID(999) As String
        Dim UpdateFilenameCab(999) As String
        ' FileDigest keeps the raw digest value of each file, a byte array, and updateFileDigest
        ' keeps its hexadecimal text at the same index.
        Dim FileDigest(999) As Object
        Dim updateFileDigest(999) As String
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer
        Dim f As Integer
        Dim g As Integer

        Dim DateinameMitPfad As String

        Dim key2 As RegistryKey
        Dim Content_Dir_Was As String
        Dim SQL_Server As String
        Dim SQL_Name As String
        ' Runs outside the Try. On a machine without the update-server setup key, key2 is Nothing
        ' and the next line throws to the caller, before the output files are opened.
        key2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Update Services\Server\Setup\")

        ' ContentDir is the WSUS content root. SqlServerName and SqlDatabaseName are used only in
        ' the OleDb connection string.
        Content_Dir_Was = key2.GetValue("ContentDir")
        SQL_Server = key2.GetValue("SqlServerName")
        SQL_Name = key2.GetValue("SqlDatabaseName")
        ' Infos.txt is created anew on each call (append False), so it describes only the last
        ' update looked up. VeralteteDateienLöschen reads it from temp.
        Dim InfosListe As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Infos.txt", False, System.Text.Encoding.UTF8)
        ' Auflistung_WSUS.txt is opened for appending, so entries from earlier calls stay.
        Dim AuflistungListe As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Auflistung_WSUS.txt", True, System.Text.Encoding.UTF8)


        '''Datenbankzugriffe WSUSv3 bzw. WSUSv2 oder WSUSv1
        If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
            ' Version texts starting with "6" or "10" use SqlClient over the local Windows
            ' Internal Database pipe with the current Windows account. Any other version uses the
            ' SQLOLEDB provider against the server and database named in the registry.
            mySqlConnection.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
            mySqlConnection.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        Else
            myOleDbConnection.ConnectionString = "Server=" & SQL_Server & ";database=" & SQL_Name & ";Integrated Security=SSPI;Provider=SQLOLEDB"
        End If

        Try
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                mySqlConnection.Open()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                mySqlConnection.Open()
            Else
                myOleDbConnection.Open()
            End If

            ' The update ID is matched with LIKE and wildcards on both sides, so any update whose
            ' ID contains the text is found. Only revisions joined to a localized property in
            ' language 1033 are returned.
            SQLAbfrage = "SELECT [SUSDB].[dbo].[tbRevision].[revisionid] from [SUSDB].[dbo].[tbRevision], " +
                                 "[SUSDB].[dbo].[tbUpdate], [SUSDB].[dbo]. [tbupdatetype], [SUSDB].[dbo].[tblocalizedPropertyforRevision], " +
                                 "[SUSDB].[dbo].[tblocalizedProperty] " +
                                 "WHERE ([SUSDB].[dbo].[tbUpdate].[UpdateID] Like '%' + @UpdateID + '%') " +
                                 "and [SUSDB].[dbo].[tbupdate].[localupdateid] = [SUSDB].[dbo].[tbrevision].[localupdateid] " +
                                 "and [SUSDB].[dbo].[tbupdate].[updatetypeid] = [SUSDB].[dbo].[tbupdatetype].[updatetypeid] " +
                                 "and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[revisionid] = [SUSDB].[dbo].[tbrevision].[revisionid] " +
                                 "and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[localizedpropertyid] = [SUSDB].[dbo].[tblocalizedProperty].[localizedpropertyid] " +
                                 "and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[languageid] = 1033"

            'Ausgabe analysieren über die ersten Abfragen, Systemsprache ist immer Englisch (1033)

            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                Dim mySqlCommand2 As New SqlCommand(SQLAbfrage, mySqlConnection)
                ' The ID is passed as a parameter rather than written into the SQL text; a Nothing
                ' argument is sent as an empty string.
                mySqlCommand2.Parameters.AddWithValue("@UpdateID", If(UpdateID, ""))
                Dim mySqlDataReader2 As SqlDataReader = mySqlCommand2.ExecuteReader
                a = 0
                b = 0
                'Abfrage 1, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While mySqlDataReader2.Read()
                    UpdateRevisionen(a) = mySqlDataReader2.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop

                mySqlDataReader2.Close()
                mySqlCommand2 = Nothing
                mySqlDataReader2 = Nothing

                ' The IDs are sorted by their number. Unused slots stay Nothing and count as 0, so
                ' after sorting the last slot holds the greatest ID read. With no rows it is
                ' Nothing, and the next query receives an empty string.
                Array.Sort(UpdateRevisionen, Function(x, y) Val(x).CompareTo(Val(y)))
                NeuesteRevisionID = UpdateRevisionen(UpdateRevisionen.Length - 1)

                'EXE-Dateinamen ermitteln, wenn sie vorhanden sind
                SQLAbfrage = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] " +
                        "where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=@RevisionID"

                ' Second query: the revisions bundled in the newest revision found above.
                Dim mySqlCommand3 As New SqlCommand(SQLAbfrage, mySqlConnection)
                mySqlCommand3.Parameters.AddWithValue("@RevisionID", If(NeuesteRevisionID, ""))
                Dim mySqlDataReader3 As SqlDataReader = mySqlCommand3.ExecuteReader
                a = 0
                b = 0
                'Abfrage, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While mySqlDataReader3.Read()
                    UpdateRevision_ID(a) = mySqlDataReader3.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop
                ' Trimming the array to b matters. d below is derived from the length, so with no
                ' bundled revisions d is -1 and the file loop does not run.
                Array.Resize(UpdateRevision_ID, b)

                mySqlDataReader3.Close()
                mySqlCommand3 = Nothing
                mySqlDataReader3 = Nothing

                'Ermittlung der Dateinamen
                c = 0
                d = UpdateRevision_ID.Length - 1
                a = 0
                f = 0
                b = 0
                '     a = Revision_CAB
                '    b = Datei, fileinfo
                '   c = i gesamt
                '    d = Revision gesamt

                'Abfrage über Prüfsumme den Dateinamen ermitteln für Revision CAB-Hauptdatei
                For c = 0 To d

                    ' Third query, run once per bundled revision: the file name and digest of each
                    ' file attached to that revision.
                    SQLAbfrage = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] " +
                        "where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] " +
                        "and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = @RevisionID"

                    Dim mySqlCommand4 As New SqlCommand(SQLAbfrage, mySqlConnection)
                    mySqlCommand4.Parameters.AddWithValue("@RevisionID", If(UpdateRevision_ID(c), ""))
                    Dim mySqlDataReader4 As SqlDataReader = mySqlCommand4.ExecuteReader

                    Do While mySqlDataReader4.Read()
                        ' a is not reset per revision, so the names and digests of all bundled
                        ' revisions fill one continuous run of slots, and f ends as the total file
                        ' count.
                        UpdateFilenameCab(a) = mySqlDataReader4.GetValue(0)
                        FileDigest(a) = mySqlDataReader4.GetValue(1)
                        For Each e As Byte In FileDigest(a)
                            ' Hex gives uppercase digits without padding, so each byte is padded
                            ' to two digits: bytes 0A and FF give "0AFF". The slot starts as
                            ' Nothing, which concatenates as empty text.
                            updateFileDigest(a) += Hex(e).PadLeft(2, "0"c)
                        Next
                        f = f + 1
                        a = a + 1
                    Loop
                    g = g + 1
                    mySqlDataReader4.Close()
                    mySqlDataReader4 = Nothing
                Next
                Array.Resize(UpdateFilenameCab, f)

                'Prüfen auf Dateiexistenz
                a = 0
                b = 0

                Dim UpperBound2 As Integer = UpdateFilenameCab.GetUpperBound(0)
                For c = 0 To UpperBound2
                    ' The content path is built as: content root, "WsusContent", a folder named by
                    ' the last two hex digits, then the full digest with the last three characters
                    ' of the file name as extension. For digest "AB12CD" and file "x.cab" this is
                    ' <ContentDir>\WsusContent\CD\AB12CD.cab.
                    DateinameMitPfad = Content_Dir_Was + "\WsusContent\" & Right(updateFileDigest(c), 2) & "\" & updateFileDigest(c) & "." & Right(UpdateFilenameCab(c), 3)
                    If File.Exists(DateinameMitPfad) Then
                        ' Only files present on disk are listed. The two-field Infos.txt row is
                        ' the shape VeralteteDateienLöschen reads through its second field.
                        InfosListe.WriteLine(UpdateID.ToString & ";" & UpdateFilenameCab(c))
                        AuflistungListe.WriteLine(DateinameMitPfad & ";" & UpdateFilenameCab(c))
                        b = b + 1
                    End If
                Next

            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                ' Same steps as the branch above, over the same SqlClient connection, taken when
                ' the version text starts with "10".
                Dim mySqlCommand2 As New SqlCommand(SQLAbfrage, mySqlConnection)
                mySqlCommand2.Parameters.AddWithValue("@UpdateID", If(UpdateID, ""))
                Dim mySqlDataReader2 As SqlDataReader = mySqlCommand2.ExecuteReader
                a = 0
                b = 0
                'Abfrage 1, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While mySqlDataReader2.Read()
                    UpdateRevisionen(a) = mySqlDataReader2.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop

                mySqlDataReader2.Close()
                mySqlCommand2 = Nothing
                mySqlDataReader2 = Nothing

                Array.Sort(UpdateRevisionen, Function(x, y) Val(x).CompareTo(Val(y)))
                NeuesteRevisionID = UpdateRevisionen(UpdateRevisionen.Length - 1)

                'EXE-Dateinamen ermitteln, wenn sie vorhanden sind
                SQLAbfrage = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] " +
                        "where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=@RevisionID"

                Dim mySqlCommand3 As New SqlCommand(SQLAbfrage, mySqlConnection)
                mySqlCommand3.Parameters.AddWithValue("@RevisionID", If(NeuesteRevisionID, ""))
                Dim mySqlDataReader3 As SqlDataReader = mySqlCommand3.ExecuteReader
                a = 0
                b = 0
                'Abfrage, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While mySqlDataReader3.Read()
                    UpdateRevision_ID(a) = mySqlDataReader3.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop
                Array.Resize(UpdateRevision_ID, b)

                mySqlDataReader3.Close()
                mySqlCommand3 = Nothing
                mySqlDataReader3 = Nothing

                'Ermittlung der Dateinamen
                c = 0
                d = UpdateRevision_ID.Length - 1
                a = 0
                f = 0
                b = 0
                '     a = Revision_CAB
                '    b = Datei, fileinfo
                '   c = i gesamt
                '    d = Revision gesamt

                'Abfrage über Prüfsumme den Dateinamen ermitteln für Revision CAB-Hauptdatei
                For c = 0 To d

                    SQLAbfrage = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] " +
                        "where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] " +
                        "and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = @RevisionID"

                    Dim mySqlCommand4 As New SqlCommand(SQLAbfrage, mySqlConnection)
                    mySqlCommand4.Parameters.AddWithValue("@RevisionID", If(UpdateRevision_ID(c), ""))
                    Dim mySqlDataReader4 As SqlDataReader = mySqlCommand4.ExecuteReader

                    Do While mySqlDataReader4.Read()
                        UpdateFilenameCab(a) = mySqlDataReader4.GetValue(0)
                        FileDigest(a) = mySqlDataReader4.GetValue(1)
                        For Each e As Byte In FileDigest(a)
                            updateFileDigest(a) += Hex(e).PadLeft(2, "0"c)
                        Next
                        f = f + 1
                        a = a + 1
                    Loop
                    g = g + 1
                    mySqlDataReader4.Close()
                    mySqlDataReader4 = Nothing
                Next
                Array.Resize(UpdateFilenameCab, f)

                'Prüfen auf Dateiexistenz
                a = 0
                b = 0

                Dim UpperBound2 As Integer = UpdateFilenameCab.GetUpperBound(0)
                For c = 0 To UpperBound2
                    DateinameMitPfad = Content_Dir_Was + "\WsusContent\" & Right(updateFileDigest(c), 2) & "\" & updateFileDigest(c) & "." & Right(UpdateFilenameCab(c), 3)
                    If File.Exists(DateinameMitPfad) Then
                        InfosListe.WriteLine(UpdateID.ToString & ";" & UpdateFilenameCab(c))
                        AuflistungListe.WriteLine(DateinameMitPfad & ";" & UpdateFilenameCab(c))
                        b = b + 1
                    End If
                Next
            Else
                ' OLE DB takes positional "?" markers, so the named marker is replaced in the
                ' first query, and the later queries are written with "?" directly.
                Dim myOleDbCommand2 As New OleDb.OleDbCommand(Replace(SQLAbfrage, "@UpdateID", "?"), myOleDbConnection)
                myOleDbCommand2.Parameters.AddWithValue("?", If(UpdateID, ""))
                Dim myOleDbDataReader2 As OleDb.OleDbDataReader = myOleDbCommand2.ExecuteReader
                a = 0
                b = 0
                'Abfrage 1, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While myOleDbDataReader2.Read()
                    UpdateRevisionen(a) = myOleDbDataReader2.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop
                myOleDbDataReader2.Close()
                myOleDbCommand2 = Nothing
                myOleDbDataReader2 = Nothing

                Array.Sort(UpdateRevisionen, Function(x, y) Val(x).CompareTo(Val(y)))
                NeuesteRevisionID = UpdateRevisionen(UpdateRevisionen.Length - 1)

                'EXE-Dateinamen ermitteln, wenn sie vorhanden sind
                SQLAbfrage = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] " +
                        "where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=?"

                Dim myOleDbCommand3 As New OleDb.OleDbCommand(SQLAbfrage, myOleDbConnection)
                myOleDbCommand3.Parameters.AddWithValue("?", If(NeuesteRevisionID, ""))
                Dim myOleDbDataReader3 As OleDb.OleDbDataReader = myOleDbCommand3.ExecuteReader
                a = 0
                b = 0
                'Abfrage, alles aus allen Tabellen, Revision ID (geben immer neueste revision)
                Do While myOleDbDataReader3.Read()
                    UpdateRevision_ID(a) = myOleDbDataReader3.GetValue(0)
                    b = b + 1
                    a = a + 1
                Loop
                Array.Resize(UpdateRevision_ID, b)
                myOleDbDataReader3.Close()
                myOleDbCommand3 = Nothing
                myOleDbDataReader3 = Nothing

                'Ermittlung der Dateinamen
                c = 0
                d = UpdateRevision_ID.Length - 1
                a = 0
                f = 0
                b = 0
                '     a = Revision_CAB
                '    b = Datei, fileinfo
                '   c = i gesamt
                '    d = Revision gesamt

                'Abfrage über Prüfsumme den Dateinamen ermitteln für Revision CAB-Hauptdatei
                For c = 0 To d

                    SQLAbfrage = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] " +
                        "where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] " +
                        "and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = ?"

                    Dim myOleDbCommand4 As New OleDb.OleDbCommand(SQLAbfrage, myOleDbConnection)
                    myOleDbCommand4.Parameters.AddWithValue("?", If(UpdateRevision_ID(c), ""))
                    Dim myOleDbDataReader4 As OleDb.OleDbDataReader = myOleDbCommand4.ExecuteReader

                    Do While myOleDbDataReader4.Read()
                        UpdateFilenameCab(a) = myOleDbDataReader4.GetValue(0)
                        FileDigest(a) = myOleDbDataReader4.GetValue(1)
                        For Each e As Byte In FileDigest(a)
                            updateFileDigest(a) += Hex(e).PadLeft(2, "0"c)
                        Next
                        f = f + 1
                        a = a + 1
                    Loop
                    g = g + 1
                    myOleDbDataReader4.Close()
                    myOleDbDataReader4 = Nothing
                Next
                Array.Resize(UpdateFilenameCab, f)

                'Prüfen auf Dateiexistenz
                a = 0
                b = 0

                Dim UpperBound2 As Integer = UpdateFilenameCab.GetUpperBound(0)
                For c = 0 To UpperBound2
                    DateinameMitPfad = Content_Dir_Was + "\WsusContent\" & Right(updateFileDigest(c), 2) & "\" & updateFileDigest(c) & "." & Right(UpdateFilenameCab(c), 3)
                    If File.Exists(DateinameMitPfad) Then
                        InfosListe.WriteLine(UpdateID.ToString & ";" & UpdateFilenameCab(c))
                        AuflistungListe.WriteLine(DateinameMitPfad & ";" & UpdateFilenameCab(c))
                        b = b + 1
                    End If
                Next
            End If
            '''Datenbankzugriffe WSUSv3 bzw. WSUSv2
        Catch ex As Exception
            ' Any failure in the queries or file checks is shown in a message box, and the
            ' function returns normally. The Finally below still closes both connections and both
            ' list files.
            MsgBox(ex.Message)
        Finally
            'Trennen der Verbindung
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                mySqlConnection.Dispose()
                mySqlConnection.Close()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                mySqlConnection.Dispose()
                mySqlConnection.Close()
            Else
                myOleDbConnection.Dispose()
                myOleDbConnection.Close()
            End If
            InfosListe.Dispose()
            InfosListe.Close()
            AuflistungListe.Dispose()
            AuflistungListe.Close()
            UpdateFilenameCab = Nothing
            FileDigest = Nothing
            updateFileDigest = Nothing
        End Try


    End Function


    ''' <summary>
    ''' Removes repeated items and returns them sorted. A Dictionary serves as a set, so the first
    ''' occurrence of each item is kept, and the default sort then orders the list: ["b","a","b"]
    ''' gives ["a","b"]. Equality is the type's default, so "A" and "a" both stay. A Nothing item
    ''' makes the dictionary throw, and an item type without a default comparison makes Sort throw.
    ''' </summary>
    Public Function DeleteDoublicates(Of Type)(oList As List(Of Type)) As List(Of Type)

        Dim oFinalList As New List(Of Type)
        Dim oDictionary As New Dictionary(Of Type, Type)

        With oDictionary

            For Each item As Type In oList

                If Not .ContainsKey(item) Then

                    .Add(item, Nothing)
                    oFinalList.Add(item)

                End If

            Next

        End With
        oDictionary = Nothing

        ''Und hier noch die Sortierung

        oFinalList.Sort()

        Return oFinalList

    End Function






    ''' <summary>
    ''' Copies the items into a new list before calling DeleteDoublicates, so the caller's list is
    ''' left as it was. The result is the de-duplicated, sorted copy.
    ''' </summary>
    Public Function DeleteDoublicates2(Elemente As List(Of String)) As List(Of String)
        ''Doppelte Einträge aus der Liste löschen

        Dim Liste As List(Of String) = New List(Of String)

        For Each Element As String In Elemente

            Liste.Add(Element)

        Next

        Liste = DeleteDoublicates(Liste)

        Return Liste

    End Function


    ''' <summary>
    ''' Datei kopieren, Sequenz erstellen
    ''' </summary>
    ''' <param name="Quelle">Quelle</param>
    ''' <param name="Ziel">Ziel</param>
    ''' <param name="Produkt">aktuelle Betriebssystembezeichnung</param>
    ''' <param name="Parameter">Updateparameter</param>
    ''' <param name="Phase">Phase Stack, Prereq, Update</param>
    ''' <param name="Beschreibung">Beschreibung des Updates</param>
    ''' <remarks></remarks>
    Public Function Erfassung_zusätzlicher_Dateien(Quelle As String, Ziel As String, Produkt As String, Parameter As String, Phase As String, Beschreibung As String, KBNummer As String, Datum As String, Link As String, Titel As String)

        '<Phase>;<Beschreibung>;<KBNummer>;<Datum>;<Produkt>;<Link>;<Titel>;<Kultur>;
        Dim Quelle2 As String = Quelle
        ' Adds a file that the agent scan does not provide. It copies the file into the folder
        ' Ziel, appends two Updates.csv rows, one for Produkt and one for its sister system, and
        ' adds the file name to ExcludeKill.txt so that VeralteteDateienLöschen keeps it. Returns
        ' "ok" unless writing one of the lists throws.
        Dim Ziel2 As String = Ziel
        Dim OS_Erkennung3 As New OS_Erkennung
        ' ProduktZuKürzel turns Produkt into the code written in the parameter and folder columns.
        Dim Produkt2 As String = OS_Erkennung3.ProduktZuKürzel(Produkt)
        Dim Phase2 As String = Phase
        Dim Info2 As String = Beschreibung
        Dim KBNummer2 As String = KBNummer
        Dim Datum2 As String = Datum
        Dim Link2 As String = Link
        Dim Titel2 As String = Titel
        Dim SchwesterSystem2 As String

        ' The phase text maps to the values DateienKopieren sorts on, compared in lower case:
        ' "service pack" becomes "sp", "vorbereitung" or "preparation" becomes "prereq", and
        ' "update" stays. Any other text gives an empty phase, and DateienKopieren then puts the
        ' file into none of its SP, Prereq or Install lists.
        Select Case LCase(Phase)
            Case "service pack"
                Phase2 = "sp"
            Case "vorbereitung"
                Phase2 = "prereq"
            Case "preparation"
                Phase2 = "prereq"
            Case "update"
                Phase2 = "update"
            Case Else
                Phase2 = ""
        End Select

        ' Sequence files get "seq" as product, so the sister-system lookup is also made for "seq".
        If (Path.GetExtension(Quelle2)) = ".seq" Then
            Produkt2 = "seq"
        End If

        SchwesterSystem2 = OS_Erkennung3.SchwesterSystem(Produkt2)

        Dim ZielRegistry As String

        'Quelle
        Try
            ' Overwrites a file of the same name in Ziel. A failed copy only shows a message, and
            ' the rows below are written anyway.
            File.Copy(Quelle2, Path.Combine(Ziel2, Path.GetFileName(Quelle2)), True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
        End Try

        'Updates.csv erstellen

        Dim Ausgabe_csv As New StringBuilder  'Schreiben der Updates
        Dim Ausgabe_csv2 As StringBuilder  'Schreiben der Updates

        ' The culture comes from the installed UI culture of this machine, as in ScanSoftware, so
        ' rows from both places fill this column the same way.
        Ausgabe_csv.Append(Path.GetFileName(Quelle2))
        Ausgabe_csv.Append(";")
        If (Path.GetExtension(Quelle2)) = ".seq" Then
            Ausgabe_csv.Append("seq")
        Else
            Ausgabe_csv.Append(Produkt2)
        End If
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Produkt2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Phase2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Info2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(KBNummer2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Datum2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Titel2)
        Ausgabe_csv.Append(";")
        Ausgabe_csv.Append(Link2)

        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"

        'Ziel auslesen
        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            ' The Ziel value decides where Updates.csv lives. If the key or value is missing, the
            ' Catch leaves ZielRegistry Nothing and Path.Combine below throws to the caller.
            ZielRegistry = key.GetValue("Ziel")
        Catch
        End Try


        Using sw As IO.StreamWriter = IO.File.AppendText(Path.Combine(ZielRegistry, "Updates.csv"))
            sw.WriteLine(Ausgabe_csv.ToString)
            sw.Close()
        End Using

        'Eintrag für das Schwestersystem

        Ausgabe_csv2 = New StringBuilder
        ' Sister-system row: a .exe keeps Produkt2 as its parameter, and other files get the
        ' sister system. Unlike ScanSoftware, this row is written whatever SchwesterSystem
        ' returns.
        Ausgabe_csv2.Append(Path.GetFileName(Quelle2))
        Ausgabe_csv2.Append(";")
        If (Path.GetExtension(Quelle2)) = ".exe" Then
            Ausgabe_csv2.Append(Produkt2)
        Else
            Ausgabe_csv2.Append(SchwesterSystem2)
        End If

        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(SchwesterSystem2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(CultureInfo.InstalledUICulture.ThreeLetterWindowsLanguageName)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(Phase2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(Info2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(KBNummer2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(Datum2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(Titel2)
        Ausgabe_csv2.Append(";")
        Ausgabe_csv2.Append(Link2)

        Using sw As IO.StreamWriter = IO.File.AppendText(Path.Combine(ZielRegistry, "Updates.csv"))
            sw.WriteLine(Ausgabe_csv2.ToString)
            sw.Close()
        End Using

        'Anpassung des Pfades für ExcludeKill.txt
        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            ' ZielRegistry is reused for the install folder, where ExcludeKill.txt lists names
            ' that VeralteteDateienLöschen must not delete.
            ZielRegistry = key.GetValue("Installationspfad")
        Catch
        End Try

        Using sw As IO.StreamWriter = IO.File.AppendText(Path.Combine(ZielRegistry, "ExcludeKill.txt"))
            sw.WriteLine(Path.GetFileName(Quelle2))
            sw.Close()
        End Using

        Ausgabe_csv = Nothing
        Ausgabe_csv2 = Nothing
        Return "ok"
    End Function

    ''' <summary>
    ''' Unpacks cab files in the update folder. Each top-level .cab that qualifies is extracted into
    ''' a random temp folder, and its .msp or .msi is moved back next to it under the cab's base
    ''' name, carrying the cab's times. The cab's name is then appended to Exclude_KB.txt in Ziel.
    ''' Returns "ok".
    ''' </summary>
    Public Function VerzeichnisAufbereiten()

        Dim Verzeichnis As String
        Dim Exclude As String
        Dim Ziel_final As String

        Dim WUA2 As New WUA
        Dim DefUpdate As Boolean
        Dim AnzuzeigendeDatei As Boolean
        Dim Dateiverzeichnis As String
        Dim WSUSEndung As String
        Dim Zaehler As Integer


        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse lesen                              -
        '-----------------------------------------------------------------------------
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            Verzeichnis = key.GetValue("Ziel")

            Exclude = Path.Combine(Verzeichnis, "Exclude_KB.txt")
            ' The working folder is the parent part of Ziel: "D:\Updates\" gives "D:\Updates", but
            ' "D:\Updates" without the backslash gives "D:\". AufgabenBeimStartVB adds that
            ' trailing backslash to the registry value.
            Ziel_final = Path.GetDirectoryName(Verzeichnis)
            Dateiverzeichnis = Ziel_final

        Catch
        End Try

        '-----------------------------------------------------------------------------
        '-                   Dateien aus .cab-Dateien aufbereiten                    -
        '-----------------------------------------------------------------------------

        Dim Verwaltung2 As Verwaltung = New Verwaltung

        Dim Dateien As IEnumerable(Of FileInfo)

        ' Only the top level of the folder is enumerated; subfolders are not visited.
        Dateien = (From file In New DirectoryInfo(Dateiverzeichnis.ToString).EnumerateFiles("*.*", SearchOption.TopDirectoryOnly) Select file)
        For Each Verzeichnisinhalt As FileInfo In Dateien

            Zaehler = Zaehler + 1

            DefUpdate = False
            ' A file flagged by DefUpdate is handled even if NichtAnzuzeigendeDateien would
            ' exclude it. A file is unpacked only when the flag is False, its extension is .cab in
            ' any letter case, and NichtzuentpackendeSystemDateien returns False.
            DefUpdate = WUA2.DefUpdate(Verzeichnisinhalt.Name)

            AnzuzeigendeDatei = Verwaltung2.NichtAnzuzeigendeDateien(Verzeichnisinhalt.Name, Dateiverzeichnis)
            If DefUpdate Then
                AnzuzeigendeDatei = False
            End If
            Dim NichtzuentpackendeSystemdateien2 As Boolean = True


            Dim OS_Erkennung2 As New OS_Erkennung

            NichtzuentpackendeSystemdateien2 = OS_Erkennung2.NichtzuentpackendeSystemDateien(Verzeichnisinhalt.Name)


            If AnzuzeigendeDatei = False Then

                If LCase(Path.GetExtension(Verzeichnisinhalt.Name)) = ".cab" Then
                    If NichtzuentpackendeSystemdateien2 = False Then
                        ' The list writer is opened for each cab, before the Try, and appends to
                        ' Exclude_KB.txt.
                        Dim end_WSUS_Datei As StreamWriter = New StreamWriter(Exclude, True)
                        Try

                            Dim Name_final As StringBuilder = New StringBuilder

                            ' Each cab is unpacked into its own random folder under temp, which is
                            ' deleted again after its files are moved.
                            Dim Verzeichnis_WSUS As New DirectoryInfo(System.Environment.GetEnvironmentVariable("temp").ToString + "\" + Path.GetRandomFileName())
                            Verzeichnis_WSUS.Create()

                            Dim CabDatei As FileInfo
                            CabDatei = New FileInfo(Path.Combine(Ziel_final, Verzeichnisinhalt.Name))

                            ' The cab itself is also copied into that folder. Its .cab extension
                            ' keeps it out of the moves below, and it is removed with the folder.
                            File.Copy(Path.Combine(Ziel_final, Verzeichnisinhalt.Name),
                                      Verzeichnis_WSUS.ToString + "\" + Path.GetFileName(Verzeichnisinhalt.ToString), True)

                            Name_final.Append(Path.GetFileName(Verzeichnisinhalt.Name))

                            ' CabInfo from the Microsoft.Deployment.Compression.Cab library
                            ' unpacks the original cab in the update folder, not the copy.
                            Dim CabDeploy As CabInfo = New CabInfo(Path.Combine(Ziel_final, Verzeichnisinhalt.Name))
                            CabDeploy.Unpack(Verzeichnis_WSUS.ToString)
                            Dim myFiles As FileInfo()

                            myFiles = Verzeichnis_WSUS.GetFiles()
                            For i As Integer = 0 To (myFiles.GetUpperBound(0))

                                Dim EntpackteDatei As FileInfo
                                EntpackteDatei = New FileInfo(Path.Combine(Verzeichnis_WSUS.ToString, myFiles(i).ToString))

                                ' Each unpacked file takes the cab's times, so the moved files
                                ' carry the download's dates rather than the unpack time.
                                EntpackteDatei.LastWriteTime = CabDatei.LastWriteTime
                                EntpackteDatei.CreationTime = CabDatei.CreationTime
                                EntpackteDatei.LastAccessTime = CabDatei.LastAccessTime

                                ' "abc.cab" containing "x.msp" gives "abc.msp" in the update
                                ' folder, overwriting an existing one. With several .msp files in
                                ' one cab, each move overwrites the previous one, and the last one
                                ' moved remains.
                                If Path.GetExtension(myFiles(i).ToString) = ".msp" Then
                                    FileIO.FileSystem.MoveFile(myFiles(i).FullName,
                                              Path.Combine(Ziel_final, Path.GetFileNameWithoutExtension(Verzeichnisinhalt.Name) & ".msp"), True)
                                    WSUSEndung = "msp"
                                End If

                                If Path.GetExtension(myFiles(i).ToString) = ".msi" Then
                                    FileIO.FileSystem.MoveFile(myFiles(i).FullName,
                                              Path.Combine(Ziel_final, Path.GetFileNameWithoutExtension(Verzeichnisinhalt.Name) & ".msi"), True)
                                    WSUSEndung = "msi"
                                End If
                                EntpackteDatei = Nothing

                            Next
                            Verzeichnis_WSUS.Delete(True)
                            Verzeichnis_WSUS = Nothing
                            myFiles = Nothing
                            CabDeploy = Nothing
                            CabDatei = Nothing

                            Dim UpdateInfo As FileInfo

                            UpdateInfo = New FileInfo(Path.Combine(Ziel_final, Verzeichnisinhalt.Name))

                            If WSUSEndung = "msp" Then
                                Dim MsiMsp As FileInfo
                                MsiMsp = New FileInfo(Path.Combine(Ziel_final, Path.GetFileNameWithoutExtension(Verzeichnisinhalt.Name) & ".msp"))
                                MsiMsp.CreationTime = UpdateInfo.CreationTime
                                MsiMsp = Nothing
                            End If

                            If WSUSEndung = "msi" Then
                                Dim MsiMsp As FileInfo
                                MsiMsp = New FileInfo(Path.Combine(Ziel_final, Path.GetFileNameWithoutExtension(Verzeichnisinhalt.Name) & ".msi"))
                                MsiMsp.CreationTime = UpdateInfo.CreationTime
                                MsiMsp = Nothing
                            End If

                            ' The cab name is recorded only after a successful unpack; a failure
                            ' jumps past this line.
                            end_WSUS_Datei.WriteLine(Verzeichnisinhalt.Name)
                            UpdateInfo = Nothing
                            end_WSUS_Datei.Dispose()
                            end_WSUS_Datei.Close()

                        Catch ex As Exception
                            end_WSUS_Datei.Dispose()
                            end_WSUS_Datei.Close()
                        Finally
                            end_WSUS_Datei.Dispose()
                            end_WSUS_Datei.Close()
                        End Try
                    End If
                End If
            End If
        Next

        Dateien = Nothing

        '-----------------------------------------------------------------------------
        '-                    Erfassungsstatus abfragen: Ja/Nein                     -
        '-----------------------------------------------------------------------------

        Dim ZaehlerErfassung As Int32

        Dateien = (From file In New DirectoryInfo(Dateiverzeichnis.ToString).EnumerateFiles("*.*", SearchOption.TopDirectoryOnly) Select file)

        ZaehlerErfassung = 0

        For Each Verzeichnisinhalt As FileInfo In Dateien

            ZaehlerErfassung = ZaehlerErfassung + 1
            AnzuzeigendeDatei = WUA2.ErfassteDateien(Verzeichnisinhalt.Name)

        Next
        VerzeichnisAufbereiten = "ok"
    End Function

    ''' <summary>
    ''' Deletes files in the update folder that are no longer wanted and returns how many were
    ''' deleted. The keep-list Veraltet.txt is built in temp from ExcludeKill.txt plus the file
    ''' names from Infos.txt. Each top-level file in the parent of Ziel is kept when it is on that
    ''' list, directly or as .msp or .msi of a listed base name, and deleted otherwise.
    ''' </summary>
    Public Function VeralteteDateienLöschen() As Integer
        Dim NodePath As String
        Dim Verzeichnis As String
        Dim Exclude As String
        Dim KillUpdates As String
        Dim Ziel_final As String
        Dim Anzahl As Integer = 0

        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse lesen                              -
        '-----------------------------------------------------------------------------
        NodePath = "Software\Solvaren\BELSATEC.NET\"

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            ' A failed registry read leaves Exclude and Ziel_final Nothing. File.Copy below then
            ' throws to the caller before anything is deleted.
            Verzeichnis = key.GetValue("Installationspfad")

            Exclude = Path.Combine(Verzeichnis, "ExcludeKill.txt")

            KillUpdates = Path.Combine(System.Environment.GetEnvironmentVariable("temp").ToString, "Infos.txt")
            ' Same parent-folder rule as in VerzeichnisAufbereiten: "D:\Updates\" gives
            ' "D:\Updates".
            Ziel_final = Path.GetDirectoryName(key.GetValue("Ziel"))

        Catch
        End Try

        '-----------------------------------------------------------------------------
        '-                        Outdatedliste entfernen                            -
        '-----------------------------------------------------------------------------
        File.Copy(Exclude, System.Environment.GetEnvironmentVariable("temp").ToString + "\Veraltet.txt", True)

        ' The keep-list is seeded by copying ExcludeKill.txt first and is then opened for
        ' appending, so both sources end up in one file. The copy must come first, or it would
        ' overwrite the appended names.
        Dim Ausgabe_final_neu As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Veraltet.txt", True, System.Text.Encoding.UTF8)
        ' Kill.txt is created empty here and removed again at the end.
        Dim Kill_final_neu As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Kill.txt", False, System.Text.Encoding.UTF8)

        ' Infos.txt must exist in temp. Its rows are laid out as ScanSoftware's, or as
        ' DateienErmitteln writes them, "UpdateID;file name". This reader has no Catch, so a
        ' missing file or another short row throws out of the function before anything is deleted.
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(KillUpdates)

            MyReader.TextFieldType = FileIO.FieldType.Delimited
            MyReader.SetDelimiters(";")
            Dim currentRow As String()

            'Loop durch die einzelnen Zeilen der Datei
            While Not (MyReader.EndOfData)

                currentRow = MyReader.ReadFields()
                ' Only the file name part of the sixth field, or of the second in a row of two, is
                ' kept, so a full path there still matches the bare names in the folder.
                Ausgabe_final_neu.WriteLine(Path.GetFileName(currentRow(If(currentRow.Length = 2, 1, 5))))

            End While
        End Using

        ' The writer must be closed here so that the buffered names are on disk before
        ' Veraltet.txt is read, once for every folder file.
        Ausgabe_final_neu.Dispose()
        Ausgabe_final_neu.Close()

        Dim Verzeichnis_WSUS1 As DirectoryInfo = New DirectoryInfo(Ziel_final)

        Dim Root As DirectoryInfo = New DirectoryInfo(Verzeichnis_WSUS1.ToString)
        Dim Dateien As IEnumerable(Of FileInfo)
        Dim Behalten As Boolean

        ' For every file, the whole keep-list is read again, so the work grows with the number of
        ' files times the number of list lines.
        Dateien = (From file In Root.EnumerateFiles("*.*", SearchOption.TopDirectoryOnly) Select file)
        For Each Verzeichnisinhalt As FileInfo In Dateien
            Behalten = False

            Using MyReader2 As New Microsoft.VisualBasic.FileIO.TextFieldParser(System.Environment.GetEnvironmentVariable("temp").ToString & "\Veraltet.txt")

                MyReader2.TextFieldType = FileIO.FieldType.Delimited
                MyReader2.SetDelimiters(";")
                Dim currentRow2 As String()

                'Loop durch die einzelnen Zeilen der Datei
                While Not (MyReader2.EndOfData)
                    Try
                        currentRow2 = MyReader2.ReadFields()

                        ' A file is kept when a list entry's first field equals its name, or when
                        ' that entry's base name plus ".msp" or ".msi" does. "abc.cab" on the list
                        ' therefore keeps "abc.msp" and "abc.msi", the files
                        ' VerzeichnisAufbereiten produces. Lines that fail to parse are skipped.
                        If currentRow2(0) = Verzeichnisinhalt.Name Then
                            Behalten = True
                            Exit While
                        End If
                        If Path.GetFileNameWithoutExtension(currentRow2(0)) & ".msp" = Verzeichnisinhalt.Name Then
                            Behalten = True
                            Exit While
                        End If
                        If Path.GetFileNameWithoutExtension(currentRow2(0)) & ".msi" = Verzeichnisinhalt.Name Then
                            Behalten = True
                            Exit While
                        End If
                    Catch ex As Exception
                    End Try
                End While
                MyReader2.Close()
            End Using
            If Not Behalten Then


                Try
                    ' A file that cannot be deleted is left in place and not counted. Each
                    ' deletion is logged as the full path followed by GetText10(1).
                    File.Delete(Verzeichnisinhalt.FullName)
                    EventLog10(Verzeichnisinhalt.FullName & " " & GetText10(1))
                    Anzahl = Anzahl + 1
                Catch ex As Exception
                End Try
            End If
        Next

        Verzeichnis_WSUS1 = Nothing

        ' Dateioperationen erledigen
        Kill_final_neu.Dispose()
        Kill_final_neu.Close()

        Try
            ' Both temp lists are removed; failures here are ignored.
            File.Delete(System.Environment.GetEnvironmentVariable("temp").ToString + "\Veraltet.txt")
            File.Delete(System.Environment.GetEnvironmentVariable("temp").ToString + "\Kill.txt")
        Catch ex As Exception
        End Try
        Return Anzahl
    End Function

    ''' <summary>
    ''' Builds an install package in a new random temp folder. It holds the files of each listed KB
    ''' number from Quelle, the files named in any listed .seq file, the per-phase lists SP.csv,
    ''' Prereq.csv and Install.csv, fixed program files, Updates.csv and GUI.txt. A common-desktop
    ''' shortcut named by GetText10(14) then points at the package's Starter.exe. The previous
    ''' shortcut and the folder it points into are removed first.
    ''' </summary>
    Public Function DateienKopieren(Quelle As String, KBNummern As String)

        Dim DateinamenUpdates As String = "Updates.csv"

        Dim DateinamenSP As String = "SP.csv"
        Dim DateinamenPrereq As String = "Prereq.csv"
        Dim DateinamenInstall As String = "Install.csv"

        Dim Installationspfad As String
        Dim Quellverzeichnis As String
        Dim Temporär As String
        Dim Anzahl As Integer = 0
        Dim LnkName As String = GetText10(14) & ".lnk"
        Dim ShortcutPath As String = Path.Combine(RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Desktop"), LnkName)

        'Alte Verknüpfung und ihr Zielverzeichnis entfernen
        Try
            Dim MyShortcut As Object
            Dim WShell As Object
            Dim Verknuepfungsordner As DirectoryInfo
            ' CreateShortcut on an existing link loads it, so its target path is still known after
            ' the link file is deleted. The folder holding that target, where this function's own
            ' shortcut points, is then deleted with all its contents. Any failure, such as no
            ' earlier link, just skips this cleanup.
            WShell = CreateObject("WScript.Shell")
            MyShortcut = WShell.CreateShortcut(ShortcutPath)
            If File.Exists(ShortcutPath) Then
                File.Delete(ShortcutPath)
            End If
            Verknuepfungsordner = New DirectoryInfo(Path.GetDirectoryName(MyShortcut.targetpath))
            Verknuepfungsordner.Delete(True)
            Verknuepfungsordner = Nothing
            WShell = Nothing
            MyShortcut = Nothing
        Catch ex As Exception
        End Try


        'Temp-Verzeichnis mit zufälligem Namen erstellen

        Dim Verzeichnis_WSUS1 As String

        ' GetRandomFileName gives a fresh name on each call, so each package lands in a new folder
        ' under temp.
        Verzeichnis_WSUS1 = Path.GetRandomFileName()
        Temporär = Path.Combine(System.Environment.GetEnvironmentVariable("temp"), Verzeichnis_WSUS1)

        Dim KBNummern2 As String
        KBNummern2 = KBNummern

        Dim root As DirectoryInfo

        root = New DirectoryInfo(Temporär)
        Try
            If (root.Exists = False) Then
                root.Create()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
            ' Without the package folder nothing else can proceed, so the function ends here and
            ' returns Nothing.
            Exit Function
        End Try
        Try
            Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"
            Try
                Dim key As RegistryKey
                key = Registry.LocalMachine.OpenSubKey(NodePath)
                Installationspfad = key.GetValue("Installationspfad")

                Quellverzeichnis = Installationspfad

            Catch
            End Try
            ' The language files 1031.txt and 1033.txt are copied here and again with the program
            ' files below. A failure here goes to the outer Catch and skips all KB copying.
            File.Copy(Path.Combine(Quellverzeichnis, "1031.txt"), root.ToString + "\1031.txt", True)
            File.Copy(Path.Combine(Quellverzeichnis, "1033.txt"), root.ToString + "\1033.txt", True)

            Dim KBListe As String()
            ' KB numbers arrive ";"-separated, e.g. "123;456", and each must equal Updates.csv
            ' column 6 as text.
            KBListe = Split(KBNummern2.ToString, ";")

            Dim Ziel As String
            Dim NodePath2 As String = "Software\Solvaren\BELSATEC.NET\"
            Dim UpdatesCsvPfad As String
            Try
                Dim key2 As RegistryKey
                key2 = Registry.LocalMachine.OpenSubKey(NodePath2)
                Ziel = key2.GetValue("Ziel")
                ' A failed read leaves UpdatesCsvPfad Nothing. Each TextFieldParser below then
                ' throws into its Catch, giving one message box per KB number and pass.
                UpdatesCsvPfad = Path.Combine(Ziel, "Updates.csv")
            Catch
            End Try

            For Each KBNummer As String In KBListe

                Try
                    'Datei holen und in Zielverzeichnis kopieren
                    Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(UpdatesCsvPfad)

                        MyReader.TextFieldType = FileIO.FieldType.Delimited
                        MyReader.SetDelimiters(";")
                        Dim currentRow() As String

                        'Loop durch die einzelnen Zeilen der Datei
                        While Not (MyReader.EndOfData)

                            currentRow = MyReader.ReadFields()

                            ' Column 0 holds the file name and column 6 the KB number. A row with
                            ' fewer than seven fields throws, and after a message box the pass for
                            ' this KB ends. The file of every matching row is copied from Quelle,
                            ' overwriting a file already in the package.
                            If currentRow(6) = KBNummer Then
                                File.Copy(Path.Combine(Quelle, currentRow(0)), root.ToString + "\" + currentRow(0), True)
                                Anzahl += 1
                                ' A .seq file lists one file per line, in its first field. Those
                                ' files are taken from the parent of Quelle, not from Quelle
                                ' itself: with Quelle "D:\U\Files" they come from "D:\U", and with
                                ' "D:\U\Files\" they come from Quelle.
                                If Path.GetExtension(currentRow(0)) = ".seq" Then
                                    Using MyReader2 As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(Quelle, currentRow(0)))

                                        MyReader2.TextFieldType = FileIO.FieldType.Delimited
                                        MyReader2.SetDelimiters(";")
                                        Dim currentRow2() As String

                                        'Loop durch die einzelnen Zeilen der Datei
                                        While Not (MyReader2.EndOfData)

                                            currentRow2 = MyReader2.ReadFields()
                                            File.Copy(Path.Combine(Path.GetDirectoryName(Quelle), currentRow2(0)), root.ToString + "\" + currentRow2(0), True)
                                            Anzahl += 1
                                        End While
                                    End Using
                                End If
                            End If
                        End While
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
                End Try

                Try

                    ' Second pass over Updates.csv. Rows of this KB are appended to SP.csv,
                    ' Prereq.csv or Install.csv according to phase column 4, written as file;
                    ' parameter; culture; OS folder, which is column order 0, 1, 3, 2. A phase
                    ' other than these three lands in no list.
                    Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(UpdatesCsvPfad)

                        MyReader.TextFieldType = FileIO.FieldType.Delimited
                        MyReader.SetDelimiters(";")
                        Dim currentRow() As String

                        'Loop durch die einzelnen Zeilen der Datei
                        While Not (MyReader.EndOfData)

                            currentRow = MyReader.ReadFields()

                            If currentRow(6) = KBNummer Then


                                'Sequenzen schreiben
                                If currentRow(4) = "sp" Then
                                    ' Each row opens its list in append mode and closes it again,
                                    ' so rows from several KB numbers collect in the same file.
                                    Dim sw As StreamWriter = New StreamWriter(root.ToString + "\" + DateinamenSP, True)
                                    sw.WriteLine(currentRow(0) + ";" + currentRow(1) + ";" + currentRow(3) + ";" + currentRow(2))
                                    sw.Close()
                                End If
                                If currentRow(4) = "prereq" Then
                                    Dim sw As StreamWriter = New StreamWriter(root.ToString + "\" + DateinamenPrereq, True)
                                    sw.WriteLine(currentRow(0) + ";" + currentRow(1) + ";" + currentRow(3) + ";" + currentRow(2))
                                    sw.Close()
                                End If
                                If currentRow(4) = "update" Then
                                    Dim sw As StreamWriter = New StreamWriter(root.ToString + "\" + DateinamenInstall, True)
                                    sw.WriteLine(currentRow(0) + ";" + currentRow(1) + ";" + currentRow(3) + ";" + currentRow(2))
                                    sw.Close()
                                End If

                            End If
                        End While
                    End Using
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")

                End Try
            Next
            KBListe = Nothing


            'Die genauen Kopiervorgänge
            Try
                ' Program files for the package. The three optional ones have their own Try, but a
                ' failure on any other file ends this block silently, and the files after it,
                ' including Updates.csv, are not copied.
                File.Copy(Path.Combine(Quellverzeichnis, "1031.txt"), root.ToString + "\1031.txt", True)
                File.Copy(Path.Combine(Quellverzeichnis, "1033.txt"), root.ToString + "\1033.txt", True)
                Try
                    File.Copy(Path.Combine(Quellverzeichnis, "LangUpdate.txt"), root.ToString + "\LangUpdate.txt", True)
                Catch ex As Exception
                End Try
                FileCopy(Path.Combine(Quellverzeichnis, "Autorun.inf"), Path.Combine(root.ToString, "Autorun.inf"))
                FileCopy(Path.Combine(Quellverzeichnis, "Starter.exe"), Path.Combine(root.ToString, "Starter.exe"))
                FileCopy(Path.Combine(Quellverzeichnis, "Installer.exe"), Path.Combine(root.ToString, "Installer.exe"))
                FileCopy(Path.Combine(Quellverzeichnis, "Installer2.exe"), Path.Combine(root.ToString, "Installer2.exe"))
                FileCopy(Path.Combine(Quellverzeichnis, "TaskbarLib.dll"), Path.Combine(root.ToString, "TaskbarLib.dll"))
                FileCopy(Path.Combine(Quellverzeichnis, "Installer.exe.manifest"), Path.Combine(root.ToString, "Installer.exe.manifest"))
                FileCopy(Path.Combine(Quellverzeichnis, "Starter.exe.manifest"), Path.Combine(root.ToString, "Starter.exe.manifest"))
                FileCopy(Path.Combine(Quellverzeichnis, "Interop.WUApiLib.dll"), Path.Combine(root.ToString, "Interop.WUApiLib.dll"))
                Try
                    FileCopy(Path.Combine(Quellverzeichnis, "Autologon.exe"), Path.Combine(root.ToString, "Autologon.exe"))
                Catch ex As Exception
                End Try
                FileCopy(Path.Combine(Quellverzeichnis, "Lang.dll"), Path.Combine(root.ToString, "Lang.dll"))
                FileCopy(Path.Combine(Quellverzeichnis, "LangInstaller.dll"), Path.Combine(root.ToString, "LangInstaller.dll"))
                Try
                    FileCopy(Path.Combine(Quellverzeichnis, "PsExec.exe"), Path.Combine(root.ToString, "PsExec.exe"))
                Catch ex As Exception
                End Try
                ' Copies the Updates.csv read above. UpdatesCsvPfad is Nothing when the registry read
                ' failed.
                FileCopy(UpdatesCsvPfad, Path.Combine(root.ToString, "Updates.csv"))

                'alt
                If File.Exists(Path.Combine(Quellverzeichnis, "runasspc.exe")) Then
                    FileCopy(Path.Combine(Quelle, "msvcp60.dll"), Path.Combine(root.ToString, "msvcp60.dll"))
                    FileCopy(Path.Combine(Quelle, "runasspc.exe"), Path.Combine(root.ToString, "runasspc.exe"))
                    FileCopy(Path.Combine(Quelle, "Starter.spc"), Path.Combine(root.ToString, "Starter.spc"))
                End If

            Catch ex As Exception
            End Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
        End Try

        'GUI.txt erstellen
        Dim NodePath3 As String = "Software\Solvaren\BELSATEC.NET\"
        Dim GUI As String

        Try
            Dim key3 As RegistryKey
            key3 = Registry.LocalMachine.OpenSubKey(NodePath3)
            ' GUI holds the language setting as "code;number", the same shape as the "ENU;1033"
            ' fallback written below and as what Sprache10 splits.
            GUI = key3.GetValue("GUI")
        Catch
        End Try

        Dim Ausgabe_GUI1 As StreamWriter

        ' ASCII encoding turns any non-ASCII character of the setting into "?".
        Ausgabe_GUI1 = New StreamWriter(Path.Combine(root.ToString(), "GUI.txt"), False, System.Text.Encoding.ASCII)

        Try
            ' In Visual Basic a String equals Nothing exactly when it is empty or Nothing, so both
            ' tests here ask the same thing. A set value is written as is, and an empty or missing
            ' one gives "ENU;1033".
            If GUI <> "" Or GUI <> Nothing Then
                Ausgabe_GUI1.WriteLine(GUI)
            End If
            If GUI = "" Or GUI = Nothing Then
                'Englisch
                Ausgabe_GUI1.WriteLine("ENU;1033")
            End If
        Catch ex As Exception
            Ausgabe_GUI1.WriteLine("ENU;1033")
        End Try
        Ausgabe_GUI1.Flush()
        Ausgabe_GUI1.Dispose()
        Ausgabe_GUI1.Close()

        'Verknüpfung anlegen
        LnkName = GetText10(14) & ".lnk"

        'Pfad der Verknüpfung
        ShortcutPath = RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Desktop")
        ' The shortcut targets Starter.exe in the new package and uses the package folder as
        ' working directory. The cleanup at the top of this function removes it, together with its
        ' folder, on the next call.
        CreateShortcut(Path.Combine(ShortcutPath, LnkName), root.ToString() + "\Starter.exe", "", GetText10(15), root.ToString)

        ' Anzahl counts every copy above, including repeats and files listed in sequence files.
        DateienKopieren = Anzahl

    End Function

    ''' <summary>
    ''' Returns the SHA-1 of the whole file as 40 lowercase hex digits without dashes; the file is
    ''' read into memory at once. On any error, such as a missing file, the exception message is
    ''' returned in place of a hash, so callers can tell the two apart only by the form of the text.
    ''' </summary>
    Function SHA1(file As String) As String

        'error handling, if cannot find file, return the exception message
        Try
            Using cryptoProvider As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider
                Return (BitConverter.ToString(cryptoProvider.ComputeHash(IO.File.ReadAllBytes(file))).Replace("-", String.Empty).ToLower)
            End Using
        Catch ex As Exception

            Return ex.Message

        End Try
    End Function

    ''' <summary>
    ''' Resets the update client. It stops wuauserv, bits, applockerfltr, appidsvc and cryptsvc with
    ''' net.exe, waiting for each, deletes %windir%\SoftwareDistribution, then starts appidsvc,
    ''' applockerfltr, cryptsvc, bits and wuauserv. net.exe reporting an error does not throw, so
    ''' the sequence goes on. A failure to launch net.exe ends it through the outer Catch, and the
    ''' later starts do not run. Returns "ok" either way.
    ''' </summary>
    Public Function UpdatedienstNeustart()

        '-----------------------------------------------------------------------------
        '-                 Windows Updatedienst neu starten                          -
        '-----------------------------------------------------------------------------

        Try
            Dim verz1 As String
            Dim SoftwareDistribution As DirectoryInfo
            Dim exec_wuauserv As Process
            Dim start_exec_wuauserv As ProcessStartInfo

            verz1 = System.Environment.GetEnvironmentVariable("windir").ToString + "\SoftwareDistribution"
            SoftwareDistribution = New DirectoryInfo(verz1)

            start_exec_wuauserv = New ProcessStartInfo()

            'Sicherstellen, dass der Windows Update Dienst wirklich sofort gestoppt wird
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "stop wuauserv" 'Hier muss stop wuauserv heißen
            start_exec_wuauserv.CreateNoWindow = True
            ' With UseShellExecute True, CreateNoWindow has no effect, and WindowStyle Hidden
            ' hides the console. The same ProcessStartInfo is reused for every command, with only
            ' Arguments changed.
            start_exec_wuauserv.UseShellExecute = True
            start_exec_wuauserv.WindowStyle = ProcessWindowStyle.Hidden
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            ' Waiting for each stop keeps the order, so the folder is deleted only after all five
            ' services have been asked to stop.
            exec_wuauserv.WaitForExit()

            'Sicherstellen, dass das Intelligente Übertragungsmodul wirklich sofort gestoppt wird
            'In Windows 7 und Vista benötigt man "stop bits" keine Abhängigkeiten
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "stop bits"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()

            'AppLocker-Dienst beenden
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "stop applockerfltr"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()


            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "stop appidsvc"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()
            'Kryptographiedienst beenden
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "stop cryptsvc"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()

            'SoftwareDistribution-Verzeichnis löschen
            Try
                ' Files still in use make the deletion fail. That is ignored, and the services are
                ' restarted anyway.
                SoftwareDistribution.Delete(True)
            Catch ex As Exception
            End Try

            'Dienste wieder starten
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "start appidsvc"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "start applockerfltr"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "start cryptsvc"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()

            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "start bits"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()
            start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
            start_exec_wuauserv.Arguments = "start wuauserv"
            exec_wuauserv = Process.Start(start_exec_wuauserv)
            exec_wuauserv.WaitForExit()


            SoftwareDistribution = Nothing

        Catch ex As Exception
        End Try

        UpdatedienstNeustart = "ok"
    End Function

    ''' <summary>
    ''' <para>Bei Neuinstallation werden die Verzeichnisse neu angelegt.</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Function UpdateverzeichnisNeuAnlegen()

        '-----------------------------------------------------------------------------
        '-                   Verzeichnisse anlegen, falls nicht vorhanden            -
        '-----------------------------------------------------------------------------

        Dim Vorlagedateien As String()

        ' Creates the update folder if needed and seeds it with template files from the install
        ' folder. Each template is copied only when it is not already there, so existing lists
        ' such as Updates.csv are not overwritten. Returns "ok".
        Dim Produktupdateverzeichnis As String
        Dim Zielverzeichnis As String
        Dim Installationsverzeichnis As String

        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse lesen                              -
        '-----------------------------------------------------------------------------
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            ' A failed read leaves both folders Nothing, and the Path.Combine in the Portable.txt
            ' test below then throws to the caller.
            Installationsverzeichnis = key.GetValue("Installationspfad")
            Zielverzeichnis = key.GetValue("Ziel")
        Catch
        End Try

        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse anlegen                            -
        '-                 Dabei die Dateien aus dem Programmverzeichnis kopieren    -
        '-----------------------------------------------------------------------------

        Try
            ' Template file names copied from the install folder into a new update folder, among
            ' them two .seq files.
            Vorlagedateien = New String() {"Exclude.txt", "msvcp60.dll", "Updates.csv", "Exclude_KB.txt", "Windows_11_2025-03_Update.seq", "Windows_11_2025-04_x64.seq"}
        Catch ex As Exception
        End Try

        Dim Quelle As String = Installationsverzeichnis

        ' With Portable.txt in the install folder, the update folder is "Updates\" under the
        ' install folder. Otherwise it is the "Ziel" registry value.
        If File.Exists(Path.Combine(Installationsverzeichnis, "Portable.txt")) = False Then
            Produktupdateverzeichnis = Zielverzeichnis
        End If

        If File.Exists(Path.Combine(Installationsverzeichnis, "Portable.txt")) Then
            Produktupdateverzeichnis = Path.Combine(Installationsverzeichnis, "Updates\")
        End If

        Dim Verzeichnis As DirectoryInfo
        ' Creates the parent of the update folder. With the trailing backslash, this is the folder
        ' itself: "D:\Updates\" creates "D:\Updates".
        Verzeichnis = New DirectoryInfo(Path.GetDirectoryName(Produktupdateverzeichnis))
        Try
            If (Verzeichnis.Exists = False) Then
                Verzeichnis.Create()
            End If

            Try
                ' One Try covers the whole loop, so the first failed copy ends it and the
                ' remaining templates are not copied. The failure goes to the event log.
                For Each Datei As String In Vorlagedateien

                    If File.Exists(Path.Combine(Produktupdateverzeichnis, Datei)) = False Then
                        FileCopy(Path.Combine(Quelle, Datei), Path.Combine(Produktupdateverzeichnis, Datei))
                        ' Each copy is logged as "source, target".
                        EventLog10(Path.Combine(Quelle, Datei) & ", " & Path.Combine(Produktupdateverzeichnis, Datei))
                    End If
                Next

            Catch ex As Exception
                EventLog10(ex.Message)
            End Try

        Catch ex As Exception
            EventLog10(ex.Message)

        End Try

        Verzeichnis = Nothing

        UpdateverzeichnisNeuAnlegen = "ok"
    End Function

    ''' <summary>
    ''' Refreshes a set of tools. It downloads a zip from the fixed URL into a random temp folder,
    ''' extracts it and copies its top-level files into the install folder, overwriting files
    ''' already there. A failed download is ignored, the extract then fails, and the Exception
    ''' object is returned instead of "ok".
    ''' </summary>
    Public Function SysinternalsSuiteAktualisieren()

        Dim Produktupdateverzeichnis As String
        Dim Installationsverzeichnis As String
        Dim Temp_Verzeichnis As String

        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse lesen                              -
        '-----------------------------------------------------------------------------
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            Produktupdateverzeichnis = key.GetValue("SysinternalsDownload")
            Installationsverzeichnis = key.GetValue("Installationspfad")
        Catch
        End Try

        ' Each call uses a new random folder under temp.
        Temp_Verzeichnis = Path.Combine(System.Environment.GetEnvironmentVariable("temp").ToString, Path.GetRandomFileName)

        Dim Verzeichnis As DirectoryInfo
        Verzeichnis = New DirectoryInfo(Temp_Verzeichnis)
        Try
            If (Verzeichnis.Exists = False) Then
                Verzeichnis.Create()
            End If
        Catch ex As Exception
        End Try

        '-----------------------------------------------------------------------------
        '-                      Downloaden der Sysinternals zip-Datei                -
        '-----------------------------------------------------------------------------
        Try
            ' DownloadFile blocks until the archive is saved.
            Downloadclient.DownloadFile(New Uri("https://download.sysinternals.com/files/SysinternalsSuite.zip"), Path.Combine(Verzeichnis.ToString, "SysinternalsSuite.zip"))
        Catch ex As Exception
        End Try

        '-----------------------------------------------------------------------------
        '-                      Programme aus .zip entpacken                         -
        '-----------------------------------------------------------------------------
        Try
            ' ExtractToDirectory throws if an entry would overwrite an existing file; the fresh
            ' folder holds only the zip at this point.
            ZipFile.ExtractToDirectory(Path.Combine(Verzeichnis.ToString, "SysinternalsSuite.zip"), Verzeichnis.ToString)
        Catch ex As Exception
            Return ex
        End Try

        Try
            'Entpackte Dateien ins Installationsverzeichnis kopieren
            Dim Dateien As IEnumerable(Of FileInfo)
            Dim Anzahldateien As Integer

            Dateien = (From file In New DirectoryInfo(Verzeichnis.ToString).EnumerateFiles("*.*", SearchOption.TopDirectoryOnly) Select file)

            Anzahldateien = (From file In New DirectoryInfo(Verzeichnis.ToString).EnumerateFiles("*.*", SearchOption.TopDirectoryOnly) Select file).Count

            For Each Verzeichnisinhalt As FileInfo In Dateien
                File.Copy(Verzeichnisinhalt.FullName, Path.Combine(Installationsverzeichnis, Verzeichnisinhalt.Name), True)
            Next

        Catch ex As Exception
            Return ex
        End Try

        SysinternalsSuiteAktualisieren = "ok"
    End Function


    ''' <summary>
    ''' Points this machine at a WSUS server. It writes WUServer, WUStatusServer,
    ''' UpdateServiceUrlAlternate and TargetGroup, plus fixed switches, under the WindowsUpdate
    ''' policy key, and fixed AU values under its AU subkey, each in both the native and the
    ''' Wow6432Node view. It then restarts the update services in the same order as
    ''' UpdatedienstNeustart, without deleting SoftwareDistribution, and starts wuauclt twice
    ''' without waiting. Returns "ok" even when a step failed.
    ''' </summary>
    Public Function Temp_WSUS_hinzufügen(WSUS_Server As String, WSUS_Status_Server As String, Alternativer_Download_Server As String, Computergruppe As String)

        Try
            'Windows WSUS-Client-Einstellungen
            Dim key As RegistryKey
            Dim key_wow As RegistryKey


            key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\")
            key_wow = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\WindowsUpdate\")

            ' CreateSubKey opens the key when it already exists, so these values are overwritten
            ' and any other values under the key stay.
            key.SetValue("WUServer", WSUS_Server, RegistryValueKind.String)
            key_wow.SetValue("WUServer", WSUS_Server, RegistryValueKind.String)

            key.SetValue("WUStatusServer", WSUS_Status_Server, RegistryValueKind.String)
            key_wow.SetValue("WUStatusServer", WSUS_Status_Server, RegistryValueKind.String)

            key.SetValue("UpdateServiceUrlAlternate", Alternativer_Download_Server, RegistryValueKind.String)
            key_wow.SetValue("UpdateServiceUrlAlternate", Alternativer_Download_Server, RegistryValueKind.String)

            key.SetValue("TargetGroup", Computergruppe, RegistryValueKind.String)
            key_wow.SetValue("TargetGroup", Computergruppe, RegistryValueKind.String)

            ' The DWord values are given as text, and SetValue converts "1" to the number 1.
            key.SetValue("TargetGroupEnabled", "1", RegistryValueKind.DWord)
            key_wow.SetValue("TargetGroupEnabled", "1", RegistryValueKind.DWord)
            key.SetValue("DisableDualScan", "1", RegistryValueKind.DWord)
            key_wow.SetValue("DisableDualScan", "1", RegistryValueKind.DWord)

            'Windows WSUS-Client-Einstellungen
            key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU")
            key_wow = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\WindowsUpdate\AU")


            key.SetValue("AUOptions", "4", RegistryValueKind.DWord)
            key_wow.SetValue("AUOptions", "4", RegistryValueKind.DWord)
            key.SetValue("NoAutoUpdate", "0", RegistryValueKind.DWord)
            key_wow.SetValue("NoAutoUpdate", "0", RegistryValueKind.DWord)
            key.SetValue("RebootRelaunchTimeout", "60", RegistryValueKind.DWord)
            key_wow.SetValue("RebootRelaunchTimeout", "60", RegistryValueKind.DWord)
            key.SetValue("RebootRelaunchTimeoutEnabled", "1", RegistryValueKind.DWord)
            key_wow.SetValue("RebootRelaunchTimeoutEnabled", "1", RegistryValueKind.DWord)
            key.SetValue("ScheduledInstallDay", "0", RegistryValueKind.DWord)
            key_wow.SetValue("ScheduledInstallDay", "0", RegistryValueKind.DWord)
            key.SetValue("ScheduledInstallTime", "3", RegistryValueKind.DWord)
            key_wow.SetValue("ScheduledInstallTime", "3", RegistryValueKind.DWord)
            ' UseWUServer set to 1 makes the client use the WUServer value written above.
            key.SetValue("UseWUServer", "1", RegistryValueKind.DWord)
            key_wow.SetValue("UseWUServer", "1", RegistryValueKind.DWord)


            '-----------------------------------------------------------------------------
            '-                     Windows Update Dienste neu starten                    -
            '-----------------------------------------------------------------------------
            Try
                Dim exec_wuauserv As Process
                Dim start_exec_wuauserv As ProcessStartInfo

                start_exec_wuauserv = New ProcessStartInfo()


                'Sicherstellen, dass der Windows Update Dienst wirklich sofort gestoppt wird
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop wuauserv" 'Hier muss stop wuauserv heißen
                start_exec_wuauserv.CreateNoWindow = True
                start_exec_wuauserv.UseShellExecute = True
                start_exec_wuauserv.WindowStyle = ProcessWindowStyle.Hidden
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


                'Sicherstellen, dass das Intelligente Übertragungsmodul wirklich sofort gestoppt wird
                'In Windows 7 und Vista benötigt man "stop bits" keine Abhängigkeiten
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'AppLocker-Dienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                'Kryptographiedienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'Dienste wieder starten
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()



                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start wuauserv"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
            Catch ex As Exception
            End Try

            ' Both wuauclt calls start without waiting, so they may still be running when the
            ' function returns.
            Process.Start(System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\wuauclt.exe", "/resetauthorization /detectnow")
            Process.Start(System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\wuauclt.exe", "/reportnow")


        Catch ex As Exception
        End Try

        Temp_WSUS_hinzufügen = "ok"
    End Function

    ''' <summary>
    ''' Removes the WSUS client policy. It stops the update services, deletes the WindowsUpdate
    ''' policy subtree in both registry views while they are stopped, restarts the services, then
    ''' asks wuauclt to detect updates and open its settings dialog. DeleteSubKeyTree throws when
    ''' the subtree is missing, which ends the inner block, so the restarts after it are skipped.
    ''' </summary>
    Public Function Temp_WSUS_entfernen()

        Try
            'Windows WSUS-Client-Einstellungen
            Dim key As RegistryKey
            Dim key_wow As RegistryKey


            ' CreateSubKey serves as a writable open of the parent key and creates the key when it
            ' is missing.
            key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\")
            key_wow = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\")

            '-----------------------------------------------------------------------------
            '-                     WSUS-Einstellungen entfernen                          -
            '-----------------------------------------------------------------------------
            Try
                Dim exec_wuauserv As Process
                Dim start_exec_wuauserv As ProcessStartInfo

                start_exec_wuauserv = New ProcessStartInfo()


                'Sicherstellen, dass der Windows Update Dienst wirklich sofort gestoppt wird
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop wuauserv" 'Hier muss stop wuauserv heißen
                start_exec_wuauserv.CreateNoWindow = True
                start_exec_wuauserv.UseShellExecute = True
                start_exec_wuauserv.WindowStyle = ProcessWindowStyle.Hidden
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


                'Sicherstellen, dass das Intelligente Übertragungsmodul wirklich sofort gestoppt wird
                'In Windows 7 und Vista benötigt man "stop bits" keine Abhängigkeiten

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'AppLocker-Dienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                'Kryptographiedienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'Windows WSUS-Client-Einstellungen
                key.DeleteSubKeyTree("WindowsUpdate")
                key_wow.DeleteSubKeyTree("WindowsUpdate")

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start wuauserv"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


            Catch ex As Exception
            End Try

            Process.Start(System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\wuauclt.exe", "/resetauthorization /detectnow")
            Process.Start(System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\wuauclt.exe", "/showsettingsdialog")


        Catch ex As Exception
        End Try

        Temp_WSUS_entfernen = "ok"
    End Function

    ''' <summary>
    ''' Writes the entries of this program's event source to Protokoll.txt in temp, newest first, as
    ''' "time;message", replacing any earlier file. The time is turned into text with the current
    ''' culture. A failure while reading the log ends the listing, keeping what was written so far.
    ''' </summary>
    Public Function EreignisprotokollAuflisten()

        Dim Protokoll As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Protokoll.txt", False, System.Text.Encoding.UTF8)

        Dim eventLogger As System.Diagnostics.EventLog
        eventLogger = New System.Diagnostics.EventLog
        ' The source name must match the one EventLog10 writes under, since entries are filtered
        ' on it.
        eventLogger.Source = "Get WSUS Content .NET"
        Try

            Dim Eintrag As Integer
            For Eintrag = eventLogger.Entries.Count - 1 To 0 Step -1

                If eventLogger.Entries(Eintrag).Source = "Get WSUS Content .NET" Then
                    Protokoll.WriteLine(CType(eventLogger.Entries(Eintrag).TimeGenerated, String) + ";" + eventLogger.Entries(Eintrag).Message)

                End If

            Next Eintrag

        Catch ex As Exception
        End Try

        Protokoll.Dispose()
        Protokoll.Close()

        EreignisprotokollAuflisten = "ok"
    End Function

    ''' <summary>
    ''' Applies automatic-update settings. With WUADefaultEinstellungen, it deletes the Wow6432Node
    ''' WindowsUpdate policy tree and the OSUpgrade key, then runs gpupdate /force and waits for it;
    ''' this branch returns Nothing. Otherwise the Byte arguments are written as DWord values under
    ''' the Wow6432Node AU policy key, the schedule values are removed again when WuaSonderfall is
    ''' 1, the update services are restarted, and "ok" is returned.
    ''' </summary>
    Public Function WUA_Einstellungen(WuaSonderfall As Byte, NoAutoUpdate As Byte, AuOptions As Byte, ScheduledInstallday As Byte, ScheduledInstalltime As Byte, RebootRelaunchtimeout As Byte, RebootRelaunchtimeoutEnabled As Byte, DeferUpgrade As Boolean, WUADefaultEinstellungen As Boolean)

        Dim key As RegistryKey
        Dim DeferUpgrade2 As Byte = If(DeferUpgrade, 1, 0)
        Dim Lizenzierung As Byte
        Dim WuaSonderfall2 As Byte = WuaSonderfall
        Dim WUADefaultEinstellungen2 As Boolean = WUADefaultEinstellungen

        If WUADefaultEinstellungen2 Then

            Try

                '******************************************************************************************
                '*----------------Registry löschen SOFTWARE\Policies\Microsoft----------------------------*
                '******************************************************************************************

                'Windows WSUS-Client-Einstellungen
                key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\")
                ' Both deletions share one Try, so when the WindowsUpdate tree is missing
                ' DeleteSubKeyTree throws and the OSUpgrade key is not deleted.
                key.DeleteSubKeyTree("WindowsUpdate")

                key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\")
                key.DeleteSubKeyTree("OSUpgrade")

            Catch ex As Exception
            End Try

            Dim exec_gpupdate As Process
            Dim start_exec_gpupdate As ProcessStartInfo
            start_exec_gpupdate = New ProcessStartInfo()

            start_exec_gpupdate.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\gpupdate.exe"
            start_exec_gpupdate.Arguments = "/force"
            start_exec_gpupdate.CreateNoWindow = True
            start_exec_gpupdate.UseShellExecute = True
            start_exec_gpupdate.WindowStyle = ProcessWindowStyle.Hidden
            exec_gpupdate = Process.Start(start_exec_gpupdate)
            ' gpupdate is waited for, so the policy refresh has finished when the function
            ' returns.
            exec_gpupdate.WaitForExit()

        Else

            Try
                'Windows WSUS-Client-Einstellungen
                key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Policies\Microsoft\Windows\WindowsUpdate\AU\")
                ' Each Byte is stored as a DWord of the same number. These values go only to the
                ' Wow6432Node view, whereas Temp_WSUS_hinzufügen writes both views.
                key.SetValue("NoAutoUpdate", NoAutoUpdate, RegistryValueKind.DWord)
                key.SetValue("AUOptions", AuOptions, RegistryValueKind.DWord)
                key.SetValue("ScheduledInstallDay", ScheduledInstallday, RegistryValueKind.DWord)
                key.SetValue("ScheduledInstallTime", ScheduledInstalltime, RegistryValueKind.DWord)
                key.SetValue("RebootRelaunchTimeout", RebootRelaunchtimeout, RegistryValueKind.DWord)
                key.SetValue("RebootRelaunchTimeoutEnabled", RebootRelaunchtimeoutEnabled, RegistryValueKind.DWord)

                If Lizenzierung >= 10 Then
                    key.SetValue("DeferUpgrade", DeferUpgrade2, RegistryValueKind.DWord)
                End If

                'Sonderfall prüfen (Registry löschen)
                If WuaSonderfall2 = 1 Then
                    ' With WuaSonderfall 1, the schedule and reboot values written just above are
                    ' deleted again, leaving NoAutoUpdate.
                    key.DeleteValue("AUOptions")
                    key.DeleteValue("ScheduledInstallDay")
                    key.DeleteValue("ScheduledInstallTime")
                    key.DeleteValue("RebootRelaunchTimeout")
                    key.DeleteValue("RebootRelaunchTimeoutEnabled")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            '******************************************************************************************
            '*----------------WUA neu starten---------------------------------------------------------*
            '******************************************************************************************

            Try
                Dim exec_wuauserv As Process
                Dim start_exec_wuauserv As ProcessStartInfo

                start_exec_wuauserv = New ProcessStartInfo()

                'Sicherstellen, dass der Windows Update Dienst wirklich sofort gestoppt wird
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop wuauserv" 'Hier muss stop wuauserv heißen
                start_exec_wuauserv.CreateNoWindow = True
                start_exec_wuauserv.UseShellExecute = True
                start_exec_wuauserv.WindowStyle = ProcessWindowStyle.Hidden
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


                'Sicherstellen, dass das Intelligente Übertragungsmodul wirklich sofort gestoppt wird
                'In Windows 7 und Vista benötigt man "stop bits" keine Abhängigkeiten

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'AppLocker-Dienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                'Kryptographiedienst beenden
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "stop cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                'Dienste wieder starten
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start appidsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start applockerfltr"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()
                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start cryptsvc"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()

                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start bits"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


                start_exec_wuauserv.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\net.exe"
                start_exec_wuauserv.Arguments = "start wuauserv"
                exec_wuauserv = Process.Start(start_exec_wuauserv)
                exec_wuauserv.WaitForExit()


            Catch ex As Exception
            End Try
            WUA_Einstellungen = "ok"
            Exit Function

        End If

    End Function

#End Region

#Region "Updaterollup - Extender"


    ''' <summary>
    ''' Prepares a disk through a diskpart script. Partition.txt in the current directory selects
    ''' disk DiskNummer and runs clean, which removes every partition on it. It then creates a 200
    ''' MB FAT32 partition, marked active, with the boot letter, followed by a primary NTFS
    ''' partition of the given size, also marked active, with the data letter. diskpart runs that
    ''' script and is waited for. Returns "ok" even when a step failed.
    ''' </summary>
    Public Function HDDVorbreiten(LaufwerkBootpartition As String, Partitionsgröße As String, LaufwerkDatenpartition As String, DiskNummer As Byte)

        '-----------------------------------------------------------------------------
        '-                      Festplatte vorbereiten                               -
        '-----------------------------------------------------------------------------

        'Diskpart-Sequenz schreiben
        Dim Partitionsgrösse As ULong

        Try
            If File.Exists(System.Environment.CurrentDirectory + "\Partition.txt") Then
                File.Delete(System.Environment.CurrentDirectory + "\Partition.txt")
            End If
            ' The size text is converted to an unsigned number of megabytes, so "500" gives 500.
            ' Text that is not a number throws before the script is written, and diskpart is not
            ' run.
            Partitionsgrösse = Partitionsgröße

            '''Datenträger vorbereiten
            Dim Partition_Neu As StreamWriter = New StreamWriter(System.Environment.CurrentDirectory + "\Partition.txt", False, System.Text.Encoding.UTF8)

            Partition_Neu.WriteLine("select disk " & DiskNummer)
            Partition_Neu.WriteLine("clean")
            Partition_Neu.WriteLine("create partition primary size=200")
            Partition_Neu.WriteLine("format fs=FAT32 label=""BELSATEC-Boot"" quick")
            Partition_Neu.WriteLine("active")
            ' The boot letter is written in full, upper-cased, while only the first character of
            ' the data letter is used, so "f:\" gives F.
            Partition_Neu.WriteLine("assign letter=" + UCase(LaufwerkBootpartition))
            Partition_Neu.WriteLine("create partition primary size=" & Partitionsgrösse)
            Partition_Neu.WriteLine("format fs=NTFS label=""BELSATEC-Data"" quick")
            Partition_Neu.WriteLine("active")
            Partition_Neu.WriteLine("assign letter=" + Left(LaufwerkDatenpartition.ToUpper, 1))
            Partition_Neu.Flush()
            Partition_Neu.Dispose()
            Partition_Neu.Close()

            'Diskpart mit Partition.txt ausführen
            Dim exec_diskpart As Process
            Dim start_exec_diskpart As ProcessStartInfo
            start_exec_diskpart = New ProcessStartInfo()
            start_exec_diskpart.FileName = System.Environment.GetEnvironmentVariable("windir").ToString + "\system32\diskpart.exe"
            ' The script path is quoted, so a current directory containing spaces still works.
            start_exec_diskpart.Arguments = "/s """ + System.Environment.CurrentDirectory + "\Partition.txt"""

            start_exec_diskpart.CreateNoWindow = True
            start_exec_diskpart.UseShellExecute = True
            start_exec_diskpart.WindowStyle = ProcessWindowStyle.Hidden
            exec_diskpart = Process.Start(start_exec_diskpart)
            exec_diskpart.WaitForExit()

        Catch ex As Exception
        End Try

        HDDVorbreiten = "ok"

    End Function

    ''' <summary>
    ''' Finds the disk index that holds the given drive letter. It returns that index only when
    ''' PrüfungDisknummerWMI reports the same letter for it; otherwise, or on any error, the Byte
    ''' default 0 is returned.
    ''' </summary>
    Public Function PrüfungHDD(LaufwerkBootpartition As String) As Byte

        '-----------------------------------------------------------------------------
        '-                         Prüfung HDD                                       -
        '-----------------------------------------------------------------------------
        Dim WMIAbfrage As String
        Dim WMIErgebnis As String
        Dim DiskNummer As Byte
        Dim Antecedent As String()
        Dim Laufwerksbuchstabe As String

        Try
            Dim WMIQuery2 As WMIQuery = New WMIQuery
            Dim Bootpartitions_Laufwerk As String = LaufwerkBootpartition

            'Abfrage der HDD-Nummer
            WMIAbfrage = "select * from Win32_LogicalDisktoPartition"

            Dim abfrage1 As New ManagementObjectSearcher(WMIAbfrage)

            For Each Zuordnung As ManagementObject In abfrage1.Get()

                ' The letter plus colon, e.g. "E:", is searched case-insensitively in the
                ' dependent path. When several mappings match, the last one decides.
                If (InStr(Zuordnung("dependent").ToString, Bootpartitions_Laufwerk + ":", CompareMethod.Text)) > 0 Then
                    WMIErgebnis = Zuordnung("antecedent")
                    ' The antecedent names the partition, e.g. DeviceID="Disk #1, Partition #0".
                    ' Splitting at "=" takes the quoted part, splitting at "," keeps "Disk #1",
                    ' and splitting at "#" leaves "1", which becomes the disk index.
                    Antecedent = Split(WMIErgebnis, "=")
                    Antecedent = Split(Antecedent(1), ",")
                    Antecedent = Split(Antecedent(0), "#")
                    DiskNummer = CByte(Antecedent(1))
                End If

            Next

            ' Quotes are stripped from the reported letter before it is compared with the
            ' upper-cased letter plus colon.
            Laufwerksbuchstabe = Replace(WMIQuery2.PrüfungDisknummerWMI(DiskNummer), ControlChars.Quote, "")

            If Laufwerksbuchstabe = UCase(Bootpartitions_Laufwerk) + ":" Then
                PrüfungHDD = DiskNummer
                Exit Function
            End If
            WMIErgebnis = Nothing
            Bootpartitions_Laufwerk = Nothing
            WMIAbfrage = Nothing

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Finishes a prepared disk. It clears read-only on every file of both drives, writes
    ''' sources\PID.txt with the product key and sources\ei.cfg at the data drive root, then writes
    ''' Bootloader.bat in temp with four bcdedit commands and runs it. The commands point device and
    ''' osdevice of the default entry, in both the EFI and the BIOS BCD store on the boot drive, at
    ''' boot.wim as a ramdisk on the data drive. Returns "ok".
    ''' </summary>
    Public Function HDDAbschließendeAufgaben(LaufwerkBoot As String, LaufwerkDaten As String, Productkey As String)

        '-----------------------------------------------------------------------------
        '-                      Festplatte abschliessend konfigurieren               -
        '-----------------------------------------------------------------------------

        Dim WindowsVerzeichnisDatei = From file In New DirectoryInfo(LaufwerkBoot).EnumerateFiles("*.*", SearchOption.AllDirectories)
                                      Select file
        ' Both queries enumerate all subfolders lazily. One Try covers both loops, so an
        ' unreadable folder stops the clearing for everything after it.
        Dim WindowsInstallVerzeichnisDatei = From file In New DirectoryInfo(LaufwerkDaten).EnumerateFiles("*.*", SearchOption.AllDirectories)
                                             Select file

        Try
            For Each verzeichnisinhalt As FileInfo In WindowsVerzeichnisDatei
                ' Xor flips the read-only bit, which clears it here because the test has just
                ' shown it is set.
                If (verzeichnisinhalt.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    verzeichnisinhalt.Attributes = verzeichnisinhalt.Attributes Xor FileAttributes.ReadOnly
                End If
            Next

            For Each verzeichnisinhalt As FileInfo In WindowsInstallVerzeichnisDatei
                If (verzeichnisinhalt.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    verzeichnisinhalt.Attributes = verzeichnisinhalt.Attributes Xor FileAttributes.ReadOnly
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' The key file goes to the root of the data drive, e.g. "F:\sources\PID.txt" for
            ' LaufwerkDaten "F:\Data". A missing sources folder makes this throw, and the Catch
            ' then skips ei.cfg as well.
            Dim Product_Key As New StreamWriter _
            (Path.Combine(Path.GetPathRoot(LaufwerkDaten), "sources", "PID.txt"), False, System.Text.Encoding.ASCII)

            Product_Key.WriteLine("[PID]")
            Product_Key.WriteLine("Value=" & Productkey)
            Product_Key.Flush()
            Product_Key.Dispose()
            Product_Key.Close()

            Dim Edition_ID As New StreamWriter(Path.Combine(Path.GetPathRoot(LaufwerkDaten), "sources", "ei.cfg"), False, System.Text.Encoding.ASCII)
            Edition_ID.WriteLine("[EditionID]")
            Edition_ID.WriteLine("")
            Edition_ID.WriteLine("[Channel]")
            Edition_ID.WriteLine("Retail")
            Edition_ID.WriteLine("[VL]")
            Edition_ID.WriteLine("0")
            Edition_ID.Flush()
            Edition_ID.Dispose()
            Edition_ID.Close()
        Catch ex As Exception
        End Try

        If File.Exists(System.Environment.GetEnvironmentVariable("temp").ToString + "\Bootloader.bat") Then
            File.Delete(System.Environment.GetEnvironmentVariable("temp").ToString + "\Bootloader.bat")
        End If

        Dim writer As StreamWriter

        writer = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\Bootloader.bat", False, System.Text.Encoding.ASCII)
        Dim Boot1 As String
        Dim Boot2 As String
        Dim Boot3 As String
        Dim Boot4 As String

        ' Templates with placeholders: "g:\" stands for the boot drive root and "[h:]" for the
        ' data drive.
        Boot1 = "bcdedit /store g:\efi\microsoft\boot\bcd /set {default} device ramdisk=[h:]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}"
        Boot2 = "bcdedit /store g:\efi\microsoft\boot\bcd /set {default} osdevice ramdisk=[h:]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}"
        Boot3 = "bcdedit /store g:\boot\bcd /set {default} device ramdisk=[h:]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}"
        Boot4 = "bcdedit /store g:\boot\bcd /set {default} osdevice ramdisk=[h:]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}"

        ' Replace compares case-sensitively, and the templates use lower case. With LaufwerkBoot
        ' "E:\" and LaufwerkDaten "F:\", the first line becomes "bcdedit /store
        ' E:\efi\microsoft\boot\bcd /set {default} device ramdisk=[F:]\sources\boot.wim,{...}".
        Boot1 = Replace(Boot1, "g:\", Path.GetPathRoot(LaufwerkBoot))
        Boot1 = Replace(Boot1, "[h:]", "[" & Left(Path.GetPathRoot(LaufwerkDaten), 2) & "]")
        Boot2 = Replace(Boot2, "g:\", Path.GetPathRoot(LaufwerkBoot))
        Boot2 = Replace(Boot2, "[h:]", "[" & Left(Path.GetPathRoot(LaufwerkDaten), 2) & "]")

        Boot3 = Replace(Boot3, "g:\", Path.GetPathRoot(LaufwerkBoot))
        Boot3 = Replace(Boot3, "[h:]", "[" & Left(Path.GetPathRoot(LaufwerkDaten), 2) & "]")
        Boot4 = Replace(Boot4, "g:\", Path.GetPathRoot(LaufwerkBoot))
        Boot4 = Replace(Boot4, "[h:]", "[" & Left(Path.GetPathRoot(LaufwerkDaten), 2) & "]")

        ' All four lines are written, and the batch runs each one even if an earlier command
        ' fails, for example when one of the two stores does not exist.
        writer.WriteLine(Boot1)
        writer.WriteLine(Boot2)
        writer.WriteLine(Boot3)
        writer.WriteLine(Boot4)
        writer.Flush()
        writer.Dispose()
        writer.Close()

        Try
            Dim BatchPfad As String = System.Environment.GetEnvironmentVariable("temp").ToString + "\Bootloader.bat"
            Dim args As String = ""

            Dim exec_Bootloader As Process
            Dim start_exec_Bootloader As ProcessStartInfo
            start_exec_Bootloader = New ProcessStartInfo()
            start_exec_Bootloader.FileName = BatchPfad
            start_exec_Bootloader.Arguments = args
            start_exec_Bootloader.CreateNoWindow = True
            start_exec_Bootloader.UseShellExecute = True
            start_exec_Bootloader.WindowStyle = ProcessWindowStyle.Hidden
            exec_Bootloader = Process.Start(start_exec_Bootloader)
            exec_Bootloader.WaitForExit()
        Catch ex As Exception

        End Try


        HDDAbschließendeAufgaben = "ok"

    End Function

    ''' <summary>
    ''' Writes an Information entry under this program's source in the Application log.
    ''' CreateEventSource throws once the source exists, so after that the entry is written from the
    ''' Catch. An error there, such as missing rights, reaches the caller.
    ''' </summary>
    Public Function EventLog10(Text As String) As Boolean

        'Log aufzeichnen
        Try
            System.Diagnostics.EventLog.CreateEventSource("Get WSUS Content .NET", "Application")
            System.Diagnostics.EventLog.WriteEntry("Get WSUS Content .NET", Text, System.Diagnostics.EventLogEntryType.Information, 0)

        Catch ex As Exception
            System.Diagnostics.EventLog.WriteEntry("Get WSUS Content .NET", Text, System.Diagnostics.EventLogEntryType.Information, 0)
        End Try

    End Function

    ''' <summary>
    ''' Chooses the DEU or ENU table through Sprache10. Any other language code gives the fixed text
    ''' "Fehler" for every index.
    ''' </summary>
    Public Function GetText10(Index As Integer) As String

        Dim Sprache As String

        Sprache = Sprache10()

        Select Case Sprache
            Case "DEU"
                Return DEU(Index)
            Case "ENU"
                Return ENU(Index)
            Case Else
                Return "Fehler"
        End Select
    End Function

    ''' <summary>
    ''' German table. Its index numbers must match ENU, since callers pick texts by number: 1 the
    ''' delete log, 2 and 3 the unhide and hide log, 4 and 14 the package link name, 5 the
    ''' prerequisite phase word, 6 to 13 the setup shortcuts, 15 the link description. Indexes
    ''' without a case fall through to "Keine Angabe".
    ''' </summary>
    Public Function DEU(Index As Integer) As String

        Try
            Select Case Index
                Case 0
                    Return "Keine Angabe"
                Case 1
                    Return "wurde gelöscht."
                Case 2
                    Return "wurde eingeblendet."
                Case 3
                    Return "wurde ausgeblendet."
                Case 4
                    Return "Updates jetzt installieren"
                Case 5
                    Return "Vorbereitung"
                Case 6
                    Return "Werde Fan auf Facebook"
                Case 7
                    Return "Aktuelle Informationen, Anregungen und Wünsche finden Sie auf Facebook"
                Case 8
                    Return "Untersucht den Rechner auf Microsoft Updates und installiert diese. Darüber hinaus können auch Updates von Drittherstellern installiert werden."
                Case 9
                    Return "Informationen über Get WSUS Content .NET"
                Case 10
                    Return "Get WSUS Content .NET entfernen"
                Case 11
                    Return "Entfernt Get WSUS Content .NET von diesem Rechner"
                Case 12
                    Return "Windows Update Agent Rückgabewerte"
                Case 13
                    Return "Erklärungen zu den Rückgabewerten des Windows Update Agent"
                Case 14
                    Return "Updates jetzt installieren"
                Case 15
                    Return "Installiert die von Ihnen ausgewählten Updates"
            End Select
        Catch ex As Exception
            Return ex.Message
        End Try

        Return "Keine Angabe"


    End Function

    ''' <summary>
    ''' English table with the same indexes; unknown indexes give "Not specified". Entries 4 and 14
    ''' have the same text in both tables, so the link name used for cleanup and for the package
    ''' link is the same.
    ''' </summary>
    Public Function ENU(Index As Integer) As String

        Try
            Select Case Index
                Case 0
                    Return "Not specified"
                Case 1
                    Return "was deleted."
                Case 2
                    Return "was displayed."
                Case 3
                    Return "was hidden."
                Case 4
                    Return "Install updates now"
                Case 5
                    Return "Preparation"
                Case 6
                    Return "Be a fan on Facebook"
                Case 7
                    Return "Up-to-date information, suggestions and wishes can be found on Facebook"
                Case 8
                    Return "Analyzes Windows computer for Microsoft Updates and installs them. In addition it can also install updates from third-party vendors and sources."
                Case 9
                    Return "Information about Get WSUS Content .NET"
                Case 10
                    Return "Remove Get WSUS Content .NET"
                Case 11
                    Return "Removes Get WSUS Content .NET from this computer"
                Case 12
                    Return "Windows Update Agent return values"
                Case 13
                    Return "Explanation for the Windows Update Agent return values"
                Case 14
                    Return "Install updates now"
                Case 15
                    Return "Installs the selected updates"
            End Select
        Catch ex As Exception
            Return ex.Message
        End Try

        Return "Not specified"

    End Function

    ''' <summary>
    ''' Returns the part of the GUI registry value before the first ";", e.g. "ENU" from "ENU;1033".
    ''' A missing key throws inside the Try and gives "ENU".
    ''' </summary>
    Public Function Sprache10() As String

        '-----------------------------------------------------------------------------
        '-                          Sprache der Oberfläche bestimmen                 -
        '-----------------------------------------------------------------------------
        'Zuerst Registry auslesen und dann Sprache entnehmen

        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"
        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            Dim GUI As String
            GUI = key.GetValue("GUI")
            Dim GUI2 As String() = Split(GUI, ";")
            Return GUI2(0)
        Catch
            Return "ENU"
        End Try

    End Function


#End Region

#Region "Updaterollup - Malwarefinder"
    ''' <summary>
    ''' True when the lower-cased file name contains "kb" followed by the first field of any
    ''' Exclude_KB.txt line and no further digit, so "123" matches "kb123.cab" but not "kb1234.cab".
    ''' False when no line matches.
    ''' </summary>
    Public Function KBAusgeschlossen(Datei As String) As Boolean
        Dim Datei2 As String
        Dim KB_Datei As String
        Dim Endung As String
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"

        ' Read outside any Try, so a missing program key or Ziel value throws to the caller, as
        ' does a missing Exclude_KB.txt below.
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(NodePath)
        Dim Ziel As String = key.GetValue("Ziel")

        KB_Datei = Path.Combine(Ziel, "Exclude_KB.txt")
        Datei2 = Datei.ToLower
        Endung = Path.GetExtension(Datei2)

        '-----------------------------------------------------------------------------
        '-               Datei gegen BELSATEC_Excludeliste prüfen                         -
        '-----------------------------------------------------------------------------

        Using MyReader2 As New Microsoft.VisualBasic.FileIO.TextFieldParser(KB_Datei)
            MyReader2.TextFieldType = FileIO.FieldType.Delimited
            MyReader2.SetDelimiters(";")
            Dim currentRow2 As String()

            'Loop durch die einzelnen Zeilen der Datei
            While Not (MyReader2.EndOfData)
                currentRow2 = MyReader2.ReadFields()
                ' The first field is escaped, so characters such as "." in it are matched
                ' literally. The file name was lower-cased above.
                If Text.RegularExpressions.Regex.IsMatch(Datei2, "kb" & Text.RegularExpressions.Regex.Escape(currentRow2(0)) & "(?!\d)", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Return True
                End If
            End While
        End Using

    End Function


#End Region

    ''' <summary>
    ''' Shows the image list of Ziel\DVD\sources\Install.wim. It writes WimInfo.bat in temp, which
    ''' runs dism /get-wiminfo and appends the output to WimInfo.txt, deletes any old WimInfo.txt,
    ''' and runs the batch, waiting for it. It then opens WimInfo.txt with its associated program
    ''' and waits until that program exits. Returns "ok".
    ''' </summary>
    Public Function WimInfo()

        Dim InstallWimPfad As String
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Zielverzeichnis As String

        '-----------------------------------------------------------------------------
        '-                          Verzeichnisse lesen                              -
        '-----------------------------------------------------------------------------

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            Zielverzeichnis = key.GetValue("Ziel")
            InstallWimPfad = Path.Combine(Zielverzeichnis, "DVD", "sources", "Install.wim")
        Catch
        End Try

        'Pfad für DISM anpassen

        Dim DISMPfad As String = Path.Combine(System.Environment.GetEnvironmentVariable("windir").ToString, "system32\dism.exe")
        ' The batch file is overwritten on every call.
        Dim WimInfoBatch As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.bat", False, System.Text.Encoding.UTF8)

        Try
            WimInfoBatch.WriteLine("@echo off")
            WimInfoBatch.WriteLine("cls")
            WimInfoBatch.WriteLine("pushd " + Path.GetDirectoryName(DISMPfad))
            ' The output is appended with ">>", which is why the old text file is deleted before
            ' the batch runs.
            WimInfoBatch.WriteLine("""" & DISMPfad & """" + " /get-wiminfo /wimfile:" + InstallWimPfad + ">>""" + System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.txt""")
            WimInfoBatch.Close()
            WimInfoBatch = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
        End Try

        Try
            If IO.File.Exists(System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.txt") = True Then
                IO.File.Delete(System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.txt")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")
        End Try

        Try

            Try
                Dim BatchPfad As String = System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.bat"
                Dim args As String = ""

                Dim exec_WimInfo As Process
                Dim start_exec_WimInfo As ProcessStartInfo
                start_exec_WimInfo = New ProcessStartInfo
                start_exec_WimInfo.FileName = BatchPfad
                start_exec_WimInfo.Arguments = args
                start_exec_WimInfo.CreateNoWindow = True
                start_exec_WimInfo.UseShellExecute = True
                start_exec_WimInfo.WindowStyle = ProcessWindowStyle.Hidden
                exec_WimInfo = Process.Start(start_exec_WimInfo)
                exec_WimInfo.WaitForExit()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Information")

        End Try

        'Ergebnis anzeigen
        Dim WimInfoTxt As String = System.Environment.GetEnvironmentVariable("temp").ToString + "\WimInfo.txt"
        Dim args_run As String = ""

        Dim exec_WimInfoAnzeige As Process
        Dim start_exec_WimInfoAnzeige As ProcessStartInfo
        start_exec_WimInfoAnzeige = New ProcessStartInfo
        start_exec_WimInfoAnzeige.FileName = WimInfoTxt
        start_exec_WimInfoAnzeige.Arguments = args_run
        start_exec_WimInfoAnzeige.CreateNoWindow = True
        start_exec_WimInfoAnzeige.UseShellExecute = True
        start_exec_WimInfoAnzeige.WindowStyle = ProcessWindowStyle.Hidden
        exec_WimInfoAnzeige = Process.Start(start_exec_WimInfoAnzeige)
        ' If DISM produced no WimInfo.txt, Process.Start throws here, and since this step is
        ' outside any Try the error reaches the caller.
        exec_WimInfoAnzeige.WaitForExit()

        WimInfo = "ok"
    End Function

    ''' <summary>
    ''' Mounts a WIM image with DISM through a temp batch file. WIM.bat holds the mount command,
    ''' e.g. "...\dism.exe" /Mount-wim /wimFile:D:\install.wim /index:1 /MountDir:D:\Mount, and
    ''' WIM_Problem.bat the matching unmount with /discard. The mount folder is created if needed,
    ''' then WIM.bat is run and waited for. If creating the folder throws, WIM_Problem.bat runs
    ''' instead and "nok" is returned; failures while running WIM.bat are ignored and give "ok".
    ''' </summary>
    Public Function Mount(PfadDISM As String, PfadImage As String, IndexImage As String, Mountdir As String) As String
        Dim PfadDISM2 As String = PfadDISM
        Dim MountBefehl As String
        Dim UmountBefehl As String
        Dim PfadImage2 As String = PfadImage 'Pfad wo sich die Image befindet
        Dim IndexImage2 As String = IndexImage
        Dim Mountdir2 As String = Mountdir 'Das Verzeichnis, wohin das Image gemountet wird

        ' Both batch files are written up front, in UTF-8. The unmount file runs only on the
        ' failure path.
        Dim WIM_Bearbeitung As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat", False, System.Text.Encoding.UTF8)
        Dim WIM_Bearbeitung2 As StreamWriter = New StreamWriter(System.Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat", False, System.Text.Encoding.UTF8)
        Dim MountZeile As StringBuilder = New StringBuilder
        Dim UnmountZeile As StringBuilder = New StringBuilder

        UmountBefehl = ("/Unmount-wim" & " " & "/Mountdir:" + Mountdir2 + " " & "/discard")
        MountBefehl = ("/Mount-wim" & " " & "/wimFile:" + PfadImage2 + " " & "/index:" + IndexImage2 + " " & "/MountDir:" + Mountdir)

        WIM_Bearbeitung.WriteLine("@echo off")
        WIM_Bearbeitung.WriteLine("cls")

        MountZeile.Append("""" & PfadDISM2 & """")
        MountZeile.Append(" " & MountBefehl)
        WIM_Bearbeitung.WriteLine(MountZeile.ToString)
        WIM_Bearbeitung.Flush()
        WIM_Bearbeitung.Dispose()
        WIM_Bearbeitung.Close()

        WIM_Bearbeitung2.WriteLine("@echo off")
        WIM_Bearbeitung2.WriteLine("cls")

        UnmountZeile.Append("""" & PfadDISM2 & """")
        UnmountZeile.Append(" " & UmountBefehl)
        WIM_Bearbeitung2.WriteLine(UnmountZeile.ToString)
        WIM_Bearbeitung2.Flush()

        WIM_Bearbeitung.Dispose()
        WIM_Bearbeitung2.Close()

        Try
            Dim Verzeichnis_WSUS1 As DirectoryInfo = New DirectoryInfo(Mountdir2)
            If Verzeichnis_WSUS1.Exists = False Then
                Verzeichnis_WSUS1.Create()
                Verzeichnis_WSUS1 = Nothing

            End If

            Try
                Dim BatchPfad As String = System.Environment.GetEnvironmentVariable("temp").ToString + "\WIM.bat"
                Dim args As String = ""

                Dim exec_WIM As Process
                Dim start_exec_WIM As ProcessStartInfo
                start_exec_WIM = New ProcessStartInfo
                start_exec_WIM.FileName = BatchPfad
                start_exec_WIM.Arguments = args
                start_exec_WIM.CreateNoWindow = True
                start_exec_WIM.UseShellExecute = True
                start_exec_WIM.WindowStyle = ProcessWindowStyle.Hidden
                exec_WIM = Process.Start(start_exec_WIM)
                exec_WIM.WaitForExit()
            Catch ex As Exception
            End Try
        Catch ex As Exception


            Dim wimProblem As String = System.Environment.GetEnvironmentVariable("temp").ToString + "\WIM_Problem.bat"
            Dim args As String = ""

            Dim exec_WIM As Process
            Dim start_exec_WIM As ProcessStartInfo
            start_exec_WIM = New ProcessStartInfo
            start_exec_WIM.FileName = wimProblem
            start_exec_WIM.Arguments = args
            start_exec_WIM.CreateNoWindow = True
            start_exec_WIM.UseShellExecute = True
            start_exec_WIM.WindowStyle = ProcessWindowStyle.Hidden
            exec_WIM = Process.Start(start_exec_WIM)
            exec_WIM.WaitForExit()

            Return "nok"

        End Try
        Return "ok"
    End Function


    ''' <summary>
    ''' Exports the drivers of the running system into Ziel with dism /online /export-driver,
    ''' creating the folder first. Errors from either step go to the event log, and the export still
    ''' runs when creating the folder failed.
    ''' </summary>
    Public Sub TreiberExtrahieren(Ziel As String)

        Dim Ziel2 As String = Ziel
        Try
            Dim Ziel3 As DirectoryInfo = New DirectoryInfo(Ziel2)
            If Ziel3.Exists = False Then
                Ziel3.Create()
            End If
        Catch ex As Exception

            EventLog10(ex.Message)

        End Try

        'Treiber extrahieren
        Try
            Dim DISMPfad As String = Path.Combine(System.Environment.GetEnvironmentVariable("windir").ToString, "system32\dism.exe")
            Dim args As String = "/online /export-driver " + "/destination:" + Ziel2

            Dim exec_dism As Process
            Dim start_exec_dism As ProcessStartInfo
            start_exec_dism = New ProcessStartInfo
            start_exec_dism.FileName = DISMPfad
            start_exec_dism.Arguments = args
            start_exec_dism.CreateNoWindow = True
            start_exec_dism.UseShellExecute = True
            start_exec_dism.WindowStyle = ProcessWindowStyle.Hidden
            exec_dism = Process.Start(start_exec_dism)
            exec_dism.WaitForExit()
        Catch ex As Exception
            EventLog10(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the listed work files from temp and from the folder of the running assembly. Each
    ''' file has its own Try, so a failure skips only that file. It then removes the user's desktop
    ''' link named by GetText10(4) and the folder its target lies in.
    ''' </summary>
    Public Sub NichtNotwendigeDateienAufräumen()
        Dim Dateien_loeschen As String() = {"Output.csv", "UpdateInfo.txt", "Beschreibung.csv", "Inventar.csv", "Veraltet.txt", "Download.txt", "Auflistung_WSUS.txt", "WIM.bat", "WIM2.bat", "WIM_Problem.bat",
                                            "Integration.bat", "Integration.txt", "WimInfo.bat", "WimInfo.txt", "DVD-ISO.bat", "Kill.txt", "Updateinfos_KBs.txt", "Updateinfos_Schlüssel.txt", "Partition.txt", "WIM_Cleanup.bat",
                                            "Computer.txt", "WSUS_Dateien.txt", "Protokoll.txt", "Sequenz.csv"}
        Dim Temp_Verzeichnis As String
        Dim Instalationsverzeichnis As String


        ' Each name is tried in both folders, temp first.
        Temp_Verzeichnis = System.Environment.GetEnvironmentVariable("temp").ToString
        Instalationsverzeichnis = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        For Each Datei As String In Dateien_loeschen
            Try
                If File.Exists(Path.Combine(Temp_Verzeichnis, Datei)) Then
                    File.Delete(Path.Combine(Temp_Verzeichnis, Datei))
                End If
                If File.Exists(Path.Combine(Instalationsverzeichnis, Datei)) Then
                    File.Delete(Path.Combine(Instalationsverzeichnis, Datei))
                End If
            Catch ex As Exception
            End Try
        Next

        Try
            Dim WshShell As Object = CreateObject("WScript.Shell")
            Dim MyShortcut As Object
            ' The link is loaded before it is deleted, so its target path can still be read for
            ' the folder removal below.
            MyShortcut = WshShell.CreateShortcut(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + GetText10(4) + ".lnk")

            If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + GetText10(4) + ".lnk") Then
                File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\" + GetText10(4) + ".lnk")
            End If

            Try
                Dim Verknuepfungsordner As DirectoryInfo
                Verknuepfungsordner = New DirectoryInfo(Path.GetDirectoryName(MyShortcut.targetpath))
                Verknuepfungsordner.Delete(True)
                Verknuepfungsordner = Nothing
            Catch ex As Exception
            End Try
            WshShell = Nothing
            MyShortcut = Nothing

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the file list in temp Sequenz.csv into a sequence file. It writes Dateiname into Ziel
    ''' with one row per matching Updates.csv entry, appends a "seq" row for it to Updates.csv, and
    ''' adds its name to Exclude.txt in Ziel and to ExcludeKill.txt in the install folder, so
    ''' VeralteteDateienLöschen keeps it.
    ''' </summary>
    Public Sub Sequenz_schreiben(Dateiname As String, Phase As String, Beschreibung As String, KBNummer As String, Titel As String, Link As String)
        Dim Registry_Pfad As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Schlüssel As RegistryKey
        Dim Ziel As String
        Dim Dateiname2 As String
        Dim Phase2 As String
        Dim Beschreibung2 As String
        Dim KBNummer2 As String
        Dim Titel2 As String
        Dim Datum As String
        Dim Link2 As String

        Dateiname2 = Dateiname
        Phase2 = Phase
        Beschreibung2 = Beschreibung
        KBNummer2 = KBNummer
        Titel2 = Titel
        Link2 = Link
        ' The date column gets today's date in the current culture's short format.
        Datum = Now.ToShortDateString

        'Ersatz für seq-Skript
        Try
            Schlüssel = Registry.LocalMachine.OpenSubKey(Registry_Pfad)
            ' A failed read leaves Ziel Nothing, and the first Path.Combine with it throws to the
            ' caller.
            Ziel = Schlüssel.GetValue("Ziel")
        Catch
        End Try

        'Sequenzdatei erstellen, befüllen und kopieren
        'Dateiname liegt in einer Sequenz und muss pro Zeile ausgegeben werden

        Dim Textindatei_einlesen As StreamReader = New StreamReader(Path.Combine(System.Environment.GetEnvironmentVariable("temp"), "Sequenz.csv"))
        Dim Dateinamen As String()

        ' Only the last line of Sequenz.csv survives this loop. An empty file leaves
        ' Dateinamen Nothing, and the For Each below throws.
        Do While Not Textindatei_einlesen.EndOfStream
            Dateinamen = Split(Textindatei_einlesen.ReadLine(), ";")
        Loop
        Textindatei_einlesen.Close()
        Textindatei_einlesen.Dispose()

        Dim Zählvariable1 As Integer = 0

        'Sequenzdatei erstellen
        Dim Textdatei_updates As StreamWriter = New StreamWriter(Path.Combine(Ziel, Dateiname2), False)

        ' The sequence file was opened with append False, so it is replaced; it is written in the
        ' order of the listed names and closed after the loop.
        For Each Datei As String In Dateinamen

            Zählvariable1 = Zählvariable1 + 1

            'Updates.csv einlesen
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(Path.Combine(Ziel, "Updates.csv"))
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(";")
                Dim currentRow() As String
                'Loop durch die einzelnen Zeilen der Datei
                While Not MyReader.EndOfData
                    currentRow = MyReader.ReadFields()

                    ' Each listed name is compared with the file name part of column 0 in every
                    ' row of Updates.csv, which is read again for each name. Matches are written
                    ' as "file;parameter;culture;OS folder" in list order.
                    If Path.GetFileName(currentRow(0)) = Datei Then
                        'Datei in die Sequenzdatei eintragen
                        Textdatei_updates.WriteLine(currentRow(0) & ";" & currentRow(1) & ";" & currentRow(3) & ";" & currentRow(2))
                    End If
                End While
            End Using
        Next
        Textdatei_updates.Close()

        'Datei in Updates.csv und Exclude.txt schreiben
        'Abfragen, ob einer der vorgesehenen Strings übereinstimmt

        Select Case LCase(Phase2)
            ' Unlike Erfassung_zusätzlicher_Dateien, the prerequisite word here is the
            ' GetText10(5) text of the configured language, in lower case. "Vorbereitung"
            ' therefore matches only when the language is DEU, and "preparation" only when it is
            ' ENU.
            Case "service pack"
                Phase2 = "sp"
            Case LCase(GetText10(5))
                Phase2 = "prereq"
            Case "update"
                Phase2 = "update"
            Case Else
                Phase2 = ""
        End Select

        '-----------------------------------------------------------------------------
        '-                       Betriebssystem bestimmen                            -
        '-----------------------------------------------------------------------------
        Dim ComputerOS As String()
        Dim OS_Erkennung2 As OS_Erkennung
        OS_Erkennung2 = New OS_Erkennung
        Dim ComputerOS2 As String

        ' The local OS string must split into at least four parts, or the indexing below throws.
        ' Part 1 becomes the culture column of the new row.
        ComputerOS2 = OS_Erkennung2.OSLokalBestimmen(System.Environment.MachineName)


        ComputerOS = Split(ComputerOS2, ";")
        Dim Produkt As String = ComputerOS(0)
        Dim Kultur As String = ComputerOS(1)
        Dim Version As String = ComputerOS(2)
        Dim Sprachname As String = ComputerOS(3)


        Dim Updates_csv As StreamWriter = New StreamWriter(Path.Combine(Ziel, "Updates.csv"), True)
        ' The sequence row has "seq" as both parameter and folder, so DateienKopieren copies the
        ' .seq file and then every file listed in it.
        Updates_csv.WriteLine(Dateiname2 & ";" & "seq" & ";" & "seq" & ";" & Kultur & ";" & Phase2 & ";" & Beschreibung2 & ";" & KBNummer2 & ";" & Datum & ";" & Titel2 & ";" & Link2)
        Updates_csv.Flush()
        Updates_csv.Dispose()
        Updates_csv.Close()

        ' Exclude.txt in Ziel gets the name appended, one line per call.
        Dim Excludedatei As StreamWriter = New StreamWriter(Path.Combine(Ziel, "Exclude.txt"), True)
        Excludedatei.WriteLine(Dateiname2)
        Excludedatei.Flush()
        Excludedatei.Dispose()
        Excludedatei.Close()

        Try
            Schlüssel = Registry.LocalMachine.OpenSubKey(Registry_Pfad)
            Ziel = Schlüssel.GetValue("Installationspfad")

            Dim ExcludeKill As String
            ExcludeKill = Path.Combine(Ziel, "ExcludeKill.txt")
            Dim Excludedatei2 As StreamWriter = New StreamWriter(ExcludeKill, True)
            Excludedatei2.WriteLine(Dateiname2)
            Excludedatei2.Flush()
            Excludedatei2.Dispose()
            Excludedatei2.Close()
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Creates or overwrites a .lnk through WScript.Shell. Targets starting with "http" get the
    ''' .ico file from the install folder as their icon, and other targets their own first icon.
    ''' Window style 1 is a normal window.
    ''' </summary>
    Public Sub CreateShortcut(sLinkFile As String, sTargetFile As String, Optional sArguments As String = "", Optional sDescription _
                    As String = "", Optional sWorkingDir As String = "")

        '-----------------------------------------------------------------------------
        '-                          Installationspfad bestimmen                      -
        '-----------------------------------------------------------------------------
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Ziel As String

        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(NodePath)
            ' Used only for the icon of web links. A failed read leaves Ziel Nothing, and the icon
            ' path then becomes just the backslash and file name.
            Ziel = key.GetValue("Installationspfad")
        Catch
        End Try

        Dim WshShell As Object = CreateObject("WScript.Shell")
        Dim MyShortcut As Object

        MyShortcut = WshShell.CreateShortcut(sLinkFile)
        MyShortcut.TargetPath = sTargetFile
        MyShortcut.WindowStyle = 1
        If Left(sTargetFile, 4) = "http" Then
            MyShortcut.IconLocation = Ziel + "\HP-Network.ico"
        End If
        If Left(sTargetFile, 4) <> "http" Then
            MyShortcut.IconLocation = sTargetFile + ",0"
        End If
        MyShortcut.WorkingDirectory = sWorkingDir
        MyShortcut.Save()

    End Sub

    ''' <summary>
    ''' Returns a value from under HKLM, or Nothing when the key or value is missing, since the Try
    ''' catches the error. The value passes through a String, so a number comes back as its text,
    ''' e.g. DWord 1 as "1", which is what the Portable tests compare against.
    ''' </summary>
    Public Function RegLesen(Schlüssel As String, Zeichenfolge As String)

        Dim Wert As String
        Try
            Dim key As RegistryKey
            key = Registry.LocalMachine.OpenSubKey(Schlüssel)
            Wert = key.GetValue(Zeichenfolge)
        Catch ex As Exception

        End Try
        Return Wert
    End Function

    ''' <summary>
    ''' Creates shortcuts after setup. With Portable "0", it creates a start-menu folder holding
    ''' links to the documents, the main program, the uninstaller and two web pages, plus a
    ''' common-desktop link to the main program. With "1", it creates one link beside the install
    ''' folder. Any other value, including a missing one, creates nothing.
    ''' </summary>
    Public Sub AufgabenBeimSetup(Zielverzeichnis As String)

        Dim Startmenüordner As DirectoryInfo
        Dim Zielverzeichnis2 As String
        Dim Facebook2 As String

        Zielverzeichnis2 = Zielverzeichnis
        Facebook2 = "https://facebook.example/BELSATEC.NET"

        Dim Portable As String = RegLesen("SOFTWARE\Solvaren\BELSATEC.NET\", "Portable")
        '-----------------------------------------------------------------------------
        '-                      Startmenüordner anlegen, wenn nicht vorhanden        -
        '-----------------------------------------------------------------------------

        If Portable = "0" Then
            ' Create does nothing when the folder already exists.
            Startmenüordner = New DirectoryInfo(RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Programs") & "\Get WSUS Content.NET")
            Startmenüordner.Create()
        End If

        Dim Startmenue_Common As String = RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Programs")
        Dim Desktop_Common As String = RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Desktop")
        Dim Installation_Ordner As String = RegLesen("SOFTWARE\Solvaren\BELSATEC.NET\", "Installationspfad")
        Dim FacebookName As String = GetText10(6)
        Dim FacebookText As String = GetText10(7)
        Dim Kurzbeschreibung As String = GetText10(8)
        Dim Quelltextname As String = GetText10(9)
        Dim Deinstaller As String = GetText10(10)
        Dim DeinstallerText As String = GetText10(11)
        Dim ParametrTitel As String = GetText10(12)
        Dim ParameterText As String = GetText10(13)

        If Portable = "0" Then
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET\Handbuch.lnk"), Zielverzeichnis2 + "\Handbuch.pdf", "", "Ausführliches Handbuch", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET\Kurzanleitung.lnk"), Zielverzeichnis2 + "\1031.pdf", "", "Kurzanleitung", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET\Readme.lnk"), Zielverzeichnis2 + "\Readme.pdf", "", "Detailed manual", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET\Brief instruction.lnk"), Zielverzeichnis2 + "\1033.pdf", "", "Brief instruction", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", FacebookName & ".lnk"), Facebook2, "", FacebookText, Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", "Get WSUS Content.NET.lnk"), Zielverzeichnis2 + "\BELSATEC.exe", "", Kurzbeschreibung, Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", "Changelog.lnk"), Zielverzeichnis2 + "\Changelog.txt", "", "Changelog", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", "Credits.lnk"), Zielverzeichnis2 + "\Credits.txt", "", "Credits", Zielverzeichnis2)
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", Deinstaller & ".lnk"), System.Environment.GetEnvironmentVariable("windir") + "\BELSATEC_Deinstaller.exe", "", DeinstallerText, System.Environment.GetEnvironmentVariable("windir"))
            ' Web targets get the install-folder icon through CreateShortcut's "http" test.
            CreateShortcut(Path.Combine(Startmenue_Common, "Get WSUS Content.NET", ParametrTitel & ".lnk"), "http://technet.microsoft.com/en-us/library/cc720442%28WS.10%29.aspx", "", ParameterText, Zielverzeichnis2)
            CreateShortcut(Path.Combine(Desktop_Common, "Get WSUS Content.NET.lnk"), Zielverzeichnis2 + "\BELSATEC.exe", "", Kurzbeschreibung, Zielverzeichnis2)
        End If


        If Portable = "1" Then
            Dim Laenge As Byte
            Dim Namensabgleich As String()
            Dim z As Byte
            Dim Pfad As String
            ' Cuts off the last path part, so "D:\Tools\BELSATEC" gives "D:\Tools\". With a trailing
            ' backslash the last part is empty, and the shortcut lands inside the install folder.
            Namensabgleich = Split(Installation_Ordner, "\")
            z = Namensabgleich.GetUpperBound(0)
            Laenge = Len(Namensabgleich(z))
            Namensabgleich = Nothing

            Pfad = Left(Installation_Ordner, Len(Installation_Ordner) - Laenge)
            CreateShortcut(Path.Combine(Pfad, "Get WSUS Content.NET Portable.lnk"), Zielverzeichnis2 + "\BELSATEC.exe", "", Kurzbeschreibung, Zielverzeichnis2)
        End If
    End Sub

    ''' <summary>
    ''' Start-up tasks. It writes the GUI setting to LangUpdate.txt in the current directory and
    ''' makes sure the Ziel registry value ends with a backslash. It removes the package desktop
    ''' link made by DateienKopieren, together with the folder it points into, and in portable mode
    ''' recreates the link beside the install folder.
    ''' </summary>
    Public Sub AufgabenBeimStartVB()

        'Links auf Desktop löschen

        Dim LnkName As String
        LnkName = GetText10(14) & ".lnk"

        Dim ShortcutPath As String

        ShortcutPath = Path.Combine(RegLesen("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders\", "Common Desktop"), LnkName)

        'Sprachdatei erstellen
        Dim LangUpdate As StreamWriter = New StreamWriter(Path.Combine(Environment.CurrentDirectory, "LangUpdate.txt"), False, System.Text.Encoding.UTF8)
        ' The file goes into whatever the current directory is and is overwritten on each start.
        LangUpdate.WriteLine(RegLesen("Software\Solvaren\BELSATEC.NET\", "GUI"))
        LangUpdate.Flush()
        LangUpdate.Dispose()
        LangUpdate.Close()


        '-----------------------------------------------------------------------------
        '-                          Zielverzeichnis prüfen                           -
        '-----------------------------------------------------------------------------
        Dim NodePath As String = "Software\Solvaren\BELSATEC.NET\"
        Dim Zielverzeichnis As String
        Try
            Dim key As RegistryKey
            ' The key is opened writable so the value can be corrected; without write rights the
            ' Catch skips the fix.
            key = Registry.LocalMachine.OpenSubKey(NodePath, True)
            Zielverzeichnis = key.GetValue("Ziel")

            ' A missing trailing backslash is added, so "D:\Updates" becomes "D:\Updates\".
            ' VerzeichnisAufbereiten and VeralteteDateienLöschen take the parent part of this
            ' value and need the backslash to get the folder itself.
            If Right(Zielverzeichnis, 1) <> "\" Then
                key.SetValue("Ziel", Zielverzeichnis + "\")
            End If
        Catch
        End Try
        '-----------------------------------------------------------------------------
        '-                          Verknüpfungen löschen                            -
        '-----------------------------------------------------------------------------
        Try


            Dim WshShell As Object = CreateObject("WScript.Shell")
            Dim MyShortcut As Object
            Dim Verknuepfungsordner As DirectoryInfo
            ' Loading the link before deleting it keeps its target path readable. The folder of
            ' that target, the package folder DateienKopieren created, is then deleted with its
            ' contents.
            MyShortcut = WshShell.CreateShortcut(ShortcutPath)
            If File.Exists(ShortcutPath) Then
                File.Delete(ShortcutPath)
            End If
            Verknuepfungsordner = New DirectoryInfo(Path.GetDirectoryName(MyShortcut.targetpath))
            Verknuepfungsordner.Delete(True)
            Verknuepfungsordner = Nothing
            WshShell = Nothing
            MyShortcut = Nothing

        Catch ex As Exception
        End Try

        '-----------------------------------------------------------------------------
        '-                          Verknüpfungen anlegen                            -
        '-----------------------------------------------------------------------------


        Dim Portable As String
        Dim Installationsverzeichnis As String
        Dim Kurzbeschreibung As String

        '-----------------------------------------------------------------------------
        '-                        Konfiguration einlesen: Portable                   -
        '-----------------------------------------------------------------------------
        Portable = RegLesen("SOFTWARE\Solvaren\BELSATEC.NET\", "Portable")
        Installationsverzeichnis = RegLesen("SOFTWARE\Solvaren\BELSATEC.NET\", "Installationspfad")
        Kurzbeschreibung = GetText10(8)

        If Portable = "1" Then
            Dim Laenge As Byte
            Dim Namensabgleich As String()
            Dim z As Byte
            Dim Pfad As String

            Namensabgleich = Split(Installationsverzeichnis, "\")
            z = Namensabgleich.GetUpperBound(0)
            Laenge = Len(Namensabgleich(z))
            Namensabgleich = Nothing

            Pfad = Left(Installationsverzeichnis, Len(Installationsverzeichnis) - Laenge)
            ' The portable link is written anew on each start, overwriting the previous one.
            CreateShortcut(Path.Combine(Pfad, "Get WSUS Content.NET Portable.lnk"), Installationsverzeichnis + "\BELSATEC.exe", "", Kurzbeschreibung, Installationsverzeichnis)
        End If
    End Sub
End Module
