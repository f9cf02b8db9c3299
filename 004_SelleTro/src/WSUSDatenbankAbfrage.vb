' Lists the content files of Windows Server Update Services updates by reading the SUSDB tables,
' turning each file digest into a path under the content folder, and writing the results to text
' files in the TEMP folder. Each of the three database methods reads the content folder and the
' SQL server and database names from the WSUS Setup registry key. It then picks a connection from
' BELSATEC.WSUSVersionIntern: versions starting with "6" or "10" use SqlClient over the Windows
' Internal Database named pipe, and every other version uses OLE DB against the registered server.
' DateienErmitteln resolves one update through the revision, bundle and file tables, while
' VollzugriffWSUS and DateienWSUS walk every file-to-revision link. Updates_pro_Computer uses the
' WSUS administration API to find a computer's updates and feeds each ID into DateienErmitteln, so
' Auflistung_WSUS.txt grows across calls while each call rewrites Infos.txt.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.ComponentModel.Design
Imports Microsoft.UpdateServices.Administration
Imports System.Management

''' <summary>
''' The only member the methods share is the BELSATEC field; each call opens and closes its own
''' database connection and output writers.
''' </summary>
Public Class WSUSDatenbankAbfrage
    ''' <summary>
    ''' Read only through WSUSVersionIntern, whose leading characters choose the connection type in
    ''' every database method: a value beginning with "6" or "10" means the named-pipe SqlClient
    ''' path.
    ''' </summary>
    Private BELSATEC As New BELSATEC_Instanz

    ''' <summary>
    ''' Finds the files of one update in four steps: it collects the revision IDs of updates whose
    ''' ID contains UpdateID, keeps the highest, collects the revisions bundled into it, and then
    ''' reads each bundled revision's files. Files found on disk are written as "UpdateID;file name"
    ''' to Infos.txt and appended as "full path;file name" to Auflistung_WSUS.txt. Database and
    ''' query exceptions are shown in a message box and not rethrown.
    ''' </summary>
    Public Function DateienErmitteln(UpdateID As String) As Boolean
        Dim con1 As New OleDbConnection
        Dim con2 As New SqlConnection

        Dim SQLString As String
        ' These are fixed buffers of 1000 slots, indexes 0 to 999. A 1001st revision, bundled
        ' revision or file row raises IndexOutOfRangeException, which the Catch below reports in a
        ' message box.
        Dim BundleOut(999) As String
        Dim revisionsIDOut As String
        Dim revisionsIDOutArray(999) As String
        Dim EinzelDateiOut(999) As String
        ' Holds each row's raw digest as an Object. The loops below enumerate it byte by byte, so
        ' the column must come back as a byte array.
        Dim DigestOut(999) As Object
        ' Uppercase hex form of each digest, built two characters per byte. Each slot starts as
        ' Nothing, which string concatenation treats as empty.
        Dim AlleDigestOutArray(999) As String
        Dim Datei As String
        ' i and anz are reused as row index and row count by each query loop. In the file loop
        ' they keep running across bundles, so all files land in one contiguous list.
        Dim i, anz, ZaehlerDaten, AlleDigestAnzahl, AlleDigestGesamtAnz, AnzahlDateien As Integer
        Dim regWSUS As RegistryKey

        Dim WSUSContentOrdner, WSUSSQLServer, WSUSSQLDatenbank As String
        ' The registry reads, then the TEMP lookup and the writers all run before the Try. A
        ' missing Setup key or TEMP variable therefore throws to the caller instead of showing a
        ' message box, and a missing Setup key throws before any writer is open.
        regWSUS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Update Services\Server\Setup\")

        ' ContentDir is the root under which the WsusContent folder with the downloaded files is
        ' looked up. The SQL server and database names are used only by the OLE DB branch.
        WSUSContentOrdner = regWSUS.GetValue("ContentDir")
        WSUSSQLServer = regWSUS.GetValue("SqlServerName")
        WSUSSQLDatenbank = regWSUS.GetValue("SqlDatabaseName")
        ' Opened with append set to False, so each call truncates Infos.txt. After
        ' Updates_pro_Computer has run, the file holds only the lines of the last call.
        Dim outInfos As New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\Infos.txt", False, System.Text.Encoding.UTF8)
        ' Opened with append set to True, so lines accumulate across calls. VollzugriffWSUS
        ' appends to the same file in the same format.
        Dim outDateien As New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\Auflistung_WSUS.txt", True, System.Text.Encoding.UTF8)

        ' Only the connection string is set here. For example, "6.3.9600" takes this branch and
        ' "10.0.17763" takes the next, and both use the Windows Internal Database pipe with the
        ' current Windows account. "3.2.7600" falls to the OLE DB branch built from the registry
        ' values.
        If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        Else
            con1.ConnectionString = "Server=" + WSUSSQLServer + ";" _
              + "database=" + WSUSSQLDatenbank + ";" _
              + "Integrated Security=SSPI;" _
              + "Provider=SQLOLEDB"
        End If

        ' Opening happens inside the Try, so an unreachable database ends in the message box and
        ' the Finally still releases the connection and both writers.
        Try
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Open()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Open()
            Else
                con1.Open()

            End If
            ' Returns the revision IDs of every update whose UpdateID contains the argument
            ' anywhere, because LIKE has % on both sides. Only revisions with a localized property
            ' in language 1033 are included, and a revision with several such properties comes
            ' back once per property. Single quotes in the argument are doubled so they stay
            ' inside the literal.
            SQLString = _
            "SELECT [SUSDB].[dbo].[tbRevision].[revisionid] from [SUSDB].[dbo].[tbRevision], [SUSDB].[dbo].[tbUpdate], [SUSDB].[dbo]. [tbupdatetype], [SUSDB].[dbo].[tblocalizedPropertyforRevision], [SUSDB].[dbo].[tblocalizedProperty] WHERE ([SUSDB].[dbo].[tbUpdate].[UpdateID] Like '%" + Replace(UpdateID, "'", "''") + "%') and [SUSDB].[dbo].[tbupdate].[localupdateid] = [SUSDB].[dbo].[tbrevision].[localupdateid] and [SUSDB].[dbo].[tbupdate].[updatetypeid] = [SUSDB].[dbo].[tbupdatetype].[updatetypeid] and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[revisionid] = [SUSDB].[dbo].[tbrevision].[revisionid] and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[localizedpropertyid] = [SUSDB].[dbo].[tblocalizedProperty].[localizedpropertyid] and [SUSDB].[dbo].[tblocalizedPropertyforRevision].[languageid] = 1033"
            ' Pipe branch. The "10" and OLE DB branches below repeat the same four steps: collect
            ' revision IDs, keep the largest, collect its bundled revisions, and collect their
            ' files.
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                Dim objCmd4 As New SqlCommand(SQLString, con2)
                Dim SQLData4 As SqlDataReader = objCmd4.ExecuteReader()

                ' Objektdatensätze abrufen
                i = 0
                anz = 0
                ' The rows fill revisionsIDOutArray from slot 0, and i and anz both end at the row
                ' count.
                While SQLData4.Read

                    revisionsIDOutArray(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While

                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing
                ' The IDs are sorted by their number, and the unused Nothing slots count as 0 and
                ' come first, so the last slot holds the largest ID. If no row matched, every slot
                ' is Nothing and the bundle query compares against an empty literal.
                Array.Sort(revisionsIDOutArray, Function(x, y) Val(x).CompareTo(Val(y)))

                ' Die Revisions-ID mit der höchsten Versionsnummer wählen
                revisionsIDOut = revisionsIDOutArray(revisionsIDOutArray.Length - 1)

                ' The chosen revision is inserted as a quoted literal, and the server converts it
                ' to the numeric column for the comparison. The result lists the revisions bundled
                ' into it, which carry the actual files.
                SQLString = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=" + "'" + revisionsIDOut + "'"
                objCmd4 = New SqlCommand(SQLString, con2)
                SQLData4 = objCmd4.ExecuteReader()

                ' Dateien auslesen    
                i = 0
                anz = 0
                While SQLData4.Read

                    BundleOut(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While
                ' Trims BundleOut to the rows read, because its length drives the next loop. With
                ' no bundled revisions the length is 0, AlleDigestAnzahl becomes -1 and the file
                ' loop does not run.
                Array.Resize(BundleOut, anz)
                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing

                ZaehlerDaten = 0
                AlleDigestAnzahl = BundleOut.Length - 1
                i = 0
                AlleDigestGesamtAnz = 0
                anz = 0

                ' Runs one file query per bundled revision. i is not reset here, so the second
                ' bundle's files continue after the first's. Example: 2 bundles with 3 and 2 files
                ' fill slots 0-2 and 3-4, and anz ends at 5.
                For ZaehlerDaten = 0 To AlleDigestAnzahl

                    ' Joins tbfile with tbfileforrevision on the digest to get each file's name
                    ' and digest for the current bundled revision.
                    SQLString = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = " + "'" + BundleOut(ZaehlerDaten) + "'"
                    objCmd4 = New SqlCommand(SQLString, con2)
                    SQLData4 = objCmd4.ExecuteReader()

                    ' Objektdatensätze abrufen

                    Do While SQLData4.Read()

                        EinzelDateiOut(i) = SQLData4.GetValue(0)
                        DigestOut(i) = SQLData4.GetValue(1)
                        ' Each byte becomes two uppercase hex digits. Byte 10 gives Hex "A", which
                        ' is padded to "0A"; byte 171 gives "AB".
                        For Each Wert As Byte In DigestOut(i)
                            AlleDigestOutArray(i) = AlleDigestOutArray(i) + Hex(Wert).PadLeft(2, "0")
                        Next
                        anz = anz + 1
                        i = i + 1

                    Loop
                    AlleDigestGesamtAnz = AlleDigestGesamtAnz + 1
                    ' Each reader is closed before the next ExecuteReader, since a connection
                    ' without multiple active result sets allows only one open reader.
                    SQLData4.Close()
                    SQLData4 = Nothing
                Next

                ' Trims the name list to the files read, so the loop below visits only filled
                ' slots. AlleDigestOutArray keeps its 1000 slots and is indexed in step with it.
                Array.Resize(EinzelDateiOut, anz)

                AnzahlDateien = 0
                For i = 0 To EinzelDateiOut.GetUpperBound(0)

                    ' Builds ContentDir\WsusContent\<last two hex digits>\<full hex digest>.<last
                    ' three characters of the file name>. Example: a digest ending in "3F" for
                    ' "patch.cab" gives ...\WsusContent\3F\<digest>.cab.
                    Datei = WSUSContentOrdner + "\" + "WsusContent\" + Right(AlleDigestOutArray(i), 2) + "\" + AlleDigestOutArray(i) + "." + Right(EinzelDateiOut(i), 3)
                    ' Only files present in the content folder are listed; entries whose file is
                    ' not on disk are skipped without notice.
                    If System.IO.File.Exists(Datei) Then
                        outInfos.WriteLine(UpdateID.ToString + ";" + EinzelDateiOut(i))
                        outDateien.WriteLine(Datei + ";" + EinzelDateiOut(i))
                        AnzahlDateien = AnzahlDateien + 1
                    End If
                Next

            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                ' Same steps for versions starting with "10", on the same named-pipe connection.
                ' It reuses the revision query built before the version test.
                Dim objCmd4 As New SqlCommand(SQLString, con2)
                Dim SQLData4 As SqlDataReader = objCmd4.ExecuteReader()

                ' Objektdatensätze abrufen
                i = 0
                anz = 0
                While SQLData4.Read

                    revisionsIDOutArray(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While

                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing
                ' Sorts numerically through Val, so "100" orders after "99". A plain string sort
                ' would put "100" first and pick the wrong revision.
                Array.Sort(revisionsIDOutArray, Function(x, y) Val(x).CompareTo(Val(y)))

                ' Die Revisions-ID mit der höchsten Versionsnummer wählen
                revisionsIDOut = revisionsIDOutArray(revisionsIDOutArray.Length - 1)

                SQLString = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=" + "'" + revisionsIDOut + "'"
                objCmd4 = New SqlCommand(SQLString, con2)
                SQLData4 = objCmd4.ExecuteReader()

                ' Dateien auslesen    
                i = 0
                anz = 0
                While SQLData4.Read

                    BundleOut(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While
                ' As in the pipe branch, the trimmed length sets the bound of the bundle loop.
                Array.Resize(BundleOut, anz)
                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing

                ZaehlerDaten = 0
                AlleDigestAnzahl = BundleOut.Length - 1
                i = 0
                AlleDigestGesamtAnz = 0
                anz = 0

                For ZaehlerDaten = 0 To AlleDigestAnzahl

                    SQLString = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = " + "'" + BundleOut(ZaehlerDaten) + "'"
                    objCmd4 = New SqlCommand(SQLString, con2)
                    SQLData4 = objCmd4.ExecuteReader()

                    ' Objektdatensätze abrufen

                    Do While SQLData4.Read()

                        EinzelDateiOut(i) = SQLData4.GetValue(0)
                        DigestOut(i) = SQLData4.GetValue(1)
                        For Each Wert As Byte In DigestOut(i)
                            AlleDigestOutArray(i) = AlleDigestOutArray(i) + Hex(Wert).PadLeft(2, "0")
                        Next
                        anz = anz + 1
                        i = i + 1

                    Loop
                    AlleDigestGesamtAnz = AlleDigestGesamtAnz + 1
                    SQLData4.Close()
                    SQLData4 = Nothing
                Next

                Array.Resize(EinzelDateiOut, anz)

                AnzahlDateien = 0
                ' Walks exactly anz slots. The same i used while reading now indexes both the name
                ' list and the digest list.
                For i = 0 To EinzelDateiOut.GetUpperBound(0)

                    Datei = WSUSContentOrdner + "\" + "WsusContent\" + Right(AlleDigestOutArray(i), 2) + "\" + AlleDigestOutArray(i) + "." + Right(EinzelDateiOut(i), 3)
                    If System.IO.File.Exists(Datei) Then
                        outInfos.WriteLine(UpdateID.ToString + ";" + EinzelDateiOut(i))
                        outDateien.WriteLine(Datei + ";" + EinzelDateiOut(i))
                        AnzahlDateien = AnzahlDateien + 1
                    End If
                Next

            Else
                ' OLE DB branch for every other version. It sends the same queries through the
                ' SQLOLEDB provider, using the connection string built from the registry server
                ' and database names.
                Dim objCmd4 As New OleDbCommand(SQLString, con1)
                Dim SQLData4 As OleDbDataReader = objCmd4.ExecuteReader()

                ' Objektdatensätze abrufen
                i = 0
                anz = 0
                While SQLData4.Read

                    revisionsIDOutArray(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While

                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing
                Array.Sort(revisionsIDOutArray, Function(x, y) Val(x).CompareTo(Val(y)))

                ' Die Revisions-ID mit der höchsten Versionsnummer wählen
                revisionsIDOut = revisionsIDOutArray(revisionsIDOutArray.Length - 1)

                SQLString = "SELECT [SUSDB].[dbo].[tbBundleDependency].[BundledRevisionID] from [SUSDB].[dbo].[tbBundleDependency] where [SUSDB].[dbo].[tbBundleDependency].[revisionid]=" + "'" + revisionsIDOut + "'"
                objCmd4 = New OleDbCommand(SQLString, con1)
                SQLData4 = objCmd4.ExecuteReader()

                ' Dateien auslesen    
                i = 0
                anz = 0
                While SQLData4.Read

                    BundleOut(i) = SQLData4.GetValue(0)

                    anz = anz + 1

                    i += 1

                End While
                Array.Resize(BundleOut, anz)
                SQLData4.Close()
                objCmd4 = Nothing
                SQLData4 = Nothing

                ZaehlerDaten = 0
                AlleDigestAnzahl = BundleOut.Length - 1
                i = 0
                AlleDigestGesamtAnz = 0
                anz = 0

                For ZaehlerDaten = 0 To AlleDigestAnzahl

                    ' The bundled revision is again inserted as a quoted literal, and the server
                    ' converts it for the comparison.
                    SQLString = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest] and [SUSDB].[dbo].[tbfileforrevision].[revisionid] = " + "'" + BundleOut(ZaehlerDaten) + "'"
                    objCmd4 = New OleDbCommand(SQLString, con1)
                    SQLData4 = objCmd4.ExecuteReader()

                    ' Objektdatensätze abrufen

                    Do While SQLData4.Read()

                        EinzelDateiOut(i) = SQLData4.GetValue(0)
                        DigestOut(i) = SQLData4.GetValue(1)
                        For Each Wert As Byte In DigestOut(i)
                            AlleDigestOutArray(i) = AlleDigestOutArray(i) + Hex(Wert).PadLeft(2, "0")
                        Next
                        anz = anz + 1
                        i = i + 1

                    Loop
                    AlleDigestGesamtAnz = AlleDigestGesamtAnz + 1
                    SQLData4.Close()
                    SQLData4 = Nothing
                Next

                Array.Resize(EinzelDateiOut, anz)

                AnzahlDateien = 0
                For i = 0 To EinzelDateiOut.GetUpperBound(0)

                    Datei = WSUSContentOrdner + "\" + "WsusContent\" + Right(AlleDigestOutArray(i), 2) + "\" + AlleDigestOutArray(i) + "." + Right(EinzelDateiOut(i), 3)
                    ' Existing files are written to both outputs exactly as in the two SqlClient
                    ' branches.
                    If System.IO.File.Exists(Datei) Then
                        outInfos.WriteLine(UpdateID.ToString + ";" + EinzelDateiOut(i))
                        outDateien.WriteLine(Datei + ";" + EinzelDateiOut(i))
                        AnzahlDateien = AnzahlDateien + 1
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure after the writers are open ends here. Lines already written stay in the
            ' files, because the Finally closes the writers and flushes them.
            MsgBox(ex.Message)
        Finally
            ' The same version test picks which of the two connections to release; the other one
            ' was never opened.
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Dispose()
                con2.Close()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Dispose()
                con2.Close()
            Else
                con1.Dispose()
                con1.Close()
            End If
            ' Disposing the writers flushes buffered lines and releases the files, so a later call
            ' can open the same paths.
            outInfos.Dispose()
            outInfos.Close()
            outDateien.Dispose()
            outDateien.Close()
            EinzelDateiOut = Nothing
            DigestOut = Nothing
            AlleDigestOutArray = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lists every file referenced by any revision in SUSDB. It reads names and digests into arrays
    ''' that grow with each row, then appends "full path;file name" to Auflistung_WSUS.txt for each
    ''' file found in the content folder. A file linked to several revisions is listed once per
    ''' link. Failures after the registry reads are shown in a message box.
    ''' </summary>
    Public Function VollzugriffWSUS() As Boolean
        Dim con1 As New OleDbConnection
        Dim con2 As New SqlConnection

        Dim SQLString As String
        ' Each array starts with two slots and grows by one after every row. After the read loop
        ' the last slot is empty, and both slots are empty if no row was read.
        Dim DateienOut(1) As String
        Dim DigestOut(1) As Object
        Dim DigestOutArray(1) As String
        Dim WsusContent As String
        ' lngAllesDigestAnzahl is the write index during reading and equals the row count
        ' afterwards. LngInt is the index used when checking files.
        Dim LngInt, AnzahlDateien, lngAllesDigestAnzahl As Long
        Dim regWSUS As RegistryKey

        Dim WSUSContentOrdner, WSUSSQLServer, WSUSSQLDatenbank As String
        regWSUS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Update Services\Server\Setup\")

        WSUSContentOrdner = regWSUS.GetValue("ContentDir")
        WSUSSQLServer = regWSUS.GetValue("SqlServerName")
        WSUSSQLDatenbank = regWSUS.GetValue("SqlDatabaseName")
        ' Appends to the same Auflistung_WSUS.txt as DateienErmitteln, in the same "path;name"
        ' format.
        Dim outDateien As New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\Auflistung_WSUS.txt", True, System.Text.Encoding.UTF8)

        If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        Else
            con1.ConnectionString = "Server=" + WSUSSQLServer + ";" _
              + "database=" + WSUSSQLDatenbank + ";" _
              + "Integrated Security=SSPI;" _
              + "Provider=SQLOLEDB"
        End If

        Try
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Open()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Open()
            Else
                con1.Open()
            End If

            lngAllesDigestAnzahl = 0

            ' There is no revision filter, so the query returns one row per file-revision link
            ' across the whole database.
            SQLString = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest]"
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                Dim objCmd6 As New SqlCommand(SQLString, con2)
                ' This first reader is closed without being read, and the query runs again below;
                ' only the second reader's rows are used.
                Dim SQLData6 As SqlDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New SqlCommand(SQLString, con2)
                SQLData6 = objCmd6.ExecuteReader

                ' Writes the row into the current slot, then grows all three arrays together with
                ' ReDim Preserve so the next row has room and the arrays stay index-aligned.
                ' Example: after 3 rows the count is 3 and each array has slots 0 to 3, with slot
                ' 3 still empty.
                Do While SQLData6.Read()

                    DateienOut(lngAllesDigestAnzahl) = SQLData6.GetValue(0)
                    DigestOut(lngAllesDigestAnzahl) = SQLData6.GetValue(1)
                    For Each wert In DigestOut(lngAllesDigestAnzahl)
                        DigestOutArray(lngAllesDigestAnzahl) = DigestOutArray(lngAllesDigestAnzahl) + Hex(wert).PadLeft(2, "0")
                    Next
                    lngAllesDigestAnzahl += 1
                    ReDim Preserve DateienOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOutArray(lngAllesDigestAnzahl)
                Loop
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                Dim objCmd6 As New SqlCommand(SQLString, con2)
                Dim SQLData6 As SqlDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New SqlCommand(SQLString, con2)
                SQLData6 = objCmd6.ExecuteReader

                ' Row handling matches the pipe branch above.
                Do While SQLData6.Read()

                    DateienOut(lngAllesDigestAnzahl) = SQLData6.GetValue(0)
                    DigestOut(lngAllesDigestAnzahl) = SQLData6.GetValue(1)
                    For Each wert In DigestOut(lngAllesDigestAnzahl)
                        DigestOutArray(lngAllesDigestAnzahl) = DigestOutArray(lngAllesDigestAnzahl) + Hex(wert).PadLeft(2, "0")
                    Next
                    lngAllesDigestAnzahl += 1
                    ReDim Preserve DateienOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOutArray(lngAllesDigestAnzahl)
                Loop
            Else
                ' OLE DB branch with the same query and the same array growth, over con1.
                Dim objCmd6 As New OleDbCommand(SQLString, con1)
                Dim SQLData6 As OleDbDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New OleDbCommand(SQLString, con1)
                SQLData6 = objCmd6.ExecuteReader

                Do While SQLData6.Read()

                    DateienOut(lngAllesDigestAnzahl) = SQLData6.GetValue(0)
                    DigestOut(lngAllesDigestAnzahl) = SQLData6.GetValue(1)
                    For Each wert In DigestOut(lngAllesDigestAnzahl)
                        DigestOutArray(lngAllesDigestAnzahl) = DigestOutArray(lngAllesDigestAnzahl) + Hex(wert).PadLeft(2, "0")
                    Next
                    lngAllesDigestAnzahl += 1
                    ReDim Preserve DateienOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOut(lngAllesDigestAnzahl)
                    ReDim Preserve DigestOutArray(lngAllesDigestAnzahl)
                Loop
            End If

            AnzahlDateien = 0

            ' Runs through GetUpperBound, which includes the trailing empty slot. There Right of
            ' Nothing yields "", so the path ends in "\WsusContent\\." and File.Exists returns
            ' False; nothing is written for that slot.
            For LngInt = 0 To DateienOut.GetUpperBound(0)

                ' Same layout as in DateienErmitteln: the subfolder is named after the digest's
                ' last two hex digits, and the file after the whole digest plus the last three
                ' characters of the original name.
                WsusContent = WSUSContentOrdner + "\" + "WsusContent\" + Right(DigestOutArray(LngInt), 2) + "\" + DigestOutArray(LngInt) + "." + Right(DateienOut(LngInt), 3)

                If System.IO.File.Exists(WsusContent) Then
                    outDateien.WriteLine(WsusContent + ";" + DateienOut(LngInt))
                    AnzahlDateien = AnzahlDateien + 1
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closes whichever connection the version test opened.
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Close()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Close()
            Else
                con1.Close()
            End If
            DateienOut = Nothing
            DigestOut = Nothing
            DigestOutArray = Nothing
            ' Disposing the writer flushes the appended lines even when the read stopped partway
            ' through.
            outDateien.Dispose()
            outDateien.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes every file name in SUSDB with its expected content path to WSUS_Dateien.txt as "file
    ''' name;path", without checking whether the file exists. It uses the same query and array
    ''' growth as VollzugriffWSUS, so a file linked to several revisions appears once per link.
    ''' </summary>
    Public Function DateienWSUS() As Boolean
        Dim con1 As New OleDbConnection
        Dim con2 As New SqlConnection

        Dim SQLString As String
        Dim DateienOut(1) As String
        Dim DigestOut(1) As Object
        Dim DigestOutArray(1) As String
        Dim WsusContent As String
        Dim LngInt, AnzahlDateien As Integer
        Dim regWSUS As RegistryKey

        Dim WSUSContentOrdner, WSUSSQLServer, WSUSSQLDatenbank As String
        regWSUS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Update Services\Server\Setup\")

        WSUSContentOrdner = regWSUS.GetValue("ContentDir")
        WSUSSQLServer = regWSUS.GetValue("SqlServerName")
        WSUSSQLDatenbank = regWSUS.GetValue("SqlDatabaseName")
        ' Append is False, so each call replaces WSUS_Dateien.txt. With no encoding argument the
        ' writer uses StreamWriter's default UTF-8 encoding.
        Dim outWSUSDateien As New System.IO.StreamWriter(Environment.GetEnvironmentVariable("temp").ToString + "\WSUS_Dateien.txt", False)

        If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
            con2.ConnectionString = "Server=\\.\pipe\Microsoft##WID\tsql\query;Integrated Security=true"
        Else
            con1.ConnectionString = "Server=" + WSUSSQLServer + ";" _
              + "database=" + WSUSSQLDatenbank + ";" _
              + "Integrated Security=SSPI;" _
              + "Provider=SQLOLEDB"
        End If

        Try
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Open()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Open()
            Else
                con1.Open()
            End If

            ' LngInt is the write index while reading and is reused as the loop variable when
            ' writing.
            LngInt = 0

            SQLString = "SELECT [SUSDB].[dbo].[tbfile].[filename], [SUSDB].[dbo].[tbfile].[filedigest] from [SUSDB].[dbo].[tbfile], [SUSDB].[dbo].[tbfileforrevision] where [SUSDB].[dbo].[tbfileforrevision].[filedigest] = [SUSDB].[dbo].[tbfile].[filedigest]"
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                Dim objCmd6 As New SqlCommand(SQLString, con2)
                Dim SQLData6 As SqlDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New SqlCommand(SQLString, con2)
                SQLData6 = objCmd6.ExecuteReader

                ' Each row fills the current slot and then every array grows by one, leaving an
                ' empty slot at the end after the loop.
                Do While SQLData6.Read()

                    DateienOut(LngInt) = SQLData6.GetValue(0)
                    DigestOut(LngInt) = SQLData6.GetValue(1)
                    For Each wert As Byte In DigestOut(LngInt)
                        DigestOutArray(LngInt) = DigestOutArray(LngInt) + Hex(wert).PadLeft(2, "0")
                    Next
                    LngInt += 1
                    ReDim Preserve DateienOut(LngInt)
                    ReDim Preserve DigestOut(LngInt)
                    ReDim Preserve DigestOutArray(LngInt)
                Loop
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                Dim objCmd6 As New SqlCommand(SQLString, con2)
                Dim SQLData6 As SqlDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New SqlCommand(SQLString, con2)
                SQLData6 = objCmd6.ExecuteReader

                Do While SQLData6.Read()

                    DateienOut(LngInt) = SQLData6.GetValue(0)
                    DigestOut(LngInt) = SQLData6.GetValue(1)
                    For Each wert As Byte In DigestOut(LngInt)
                        DigestOutArray(LngInt) = DigestOutArray(LngInt) + Hex(wert).PadLeft(2, "0")
                    Next
                    LngInt += 1
                    ReDim Preserve DateienOut(LngInt)
                    ReDim Preserve DigestOut(LngInt)
                    ReDim Preserve DigestOutArray(LngInt)
                Loop
            Else
                ' OLE DB branch with the same read pattern.
                Dim objCmd6 As New OleDbCommand(SQLString, con1)
                Dim SQLData6 As OleDbDataReader = objCmd6.ExecuteReader()

                ' Objektdatensätze abrufen

                SQLData6.Close()
                objCmd6 = Nothing
                SQLData6 = Nothing

                objCmd6 = New OleDbCommand(SQLString, con1)
                SQLData6 = objCmd6.ExecuteReader

                Do While SQLData6.Read()

                    DateienOut(LngInt) = SQLData6.GetValue(0)
                    DigestOut(LngInt) = SQLData6.GetValue(1)
                    For Each wert As Byte In DigestOut(LngInt)
                        DigestOutArray(LngInt) = DigestOutArray(LngInt) + Hex(wert).PadLeft(2, "0")
                    Next
                    LngInt += 1
                    ReDim Preserve DateienOut(LngInt)
                    ReDim Preserve DigestOut(LngInt)
                    ReDim Preserve DigestOutArray(LngInt)
                Loop
            End If

            For LngInt = 0 To DateienOut.GetUpperBound(0)

                WsusContent = WSUSContentOrdner + "\" + "WsusContent\" + Right(DigestOutArray(LngInt), 2) + "\" + DigestOutArray(LngInt) + "." + Right(DateienOut(LngInt), 3)
                Try
                    ' In the trailing empty slot DateienOut is Nothing, so ToString throws
                    ' NullReferenceException. The inner Catch swallows it and the loop moves on,
                    ' so that slot is left out without reaching the outer message box. Rows with
                    ' an empty file name are also left out.
                    If DateienOut(LngInt).ToString <> "" Then outWSUSDateien.WriteLine(DateienOut(LngInt) + ";" + WsusContent)
                Catch ex As Exception
                End Try

                AnzahlDateien += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Left(BELSATEC.WSUSVersionIntern, 1) = "6" And Left(BELSATEC.WSUSVersionIntern, 1) <> "3" Then
                con2.Close()
            ElseIf Left(BELSATEC.WSUSVersionIntern, 2) = "10" Then
                con2.Close()
            Else
                con1.Close()
            End If
            ' Closing the writer flushes its lines; this also runs after a failure, so the file is
            ' not left open.
            outWSUSDateien.Dispose()
            outWSUSDateien.Close()
            DateienOut = Nothing
            DigestOut = Nothing
            DigestOutArray = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Connects to the local WSUS server through the administration API, searches its updates for
    ''' the given value and fetches each hit's per-computer-group summary. GesuchteID is converted
    ''' to the search string when SearchUpdates is called.
    ''' </summary>
    Public Function KB_zu_UpdateID(GesuchteID As Object) As Boolean
        Dim WSUS_Admin As AdminProxy
        Dim WSUS_Server As IUpdateServer
        Dim Updates As UpdateCollection
        Dim Zusammenfassung As UpdateSummaryCollection = New UpdateSummaryCollection

        Try
            WSUS_Admin = New AdminProxy
            WSUS_Server = AdminProxy.GetUpdateServer()
            ' Returns the updates matching the search text. An empty result skips the loop and
            ' still yields True.
            Updates = WSUS_Server.SearchUpdates(GesuchteID)

            ' Zusammenfassung is replaced on each pass. The result is True once the search has
            ' run; an exception from the connection or the search gives False.
            For Each Update_Objekt As IUpdate In Updates
                Zusammenfassung = Update_Objekt.GetSummaryPerComputerTargetGroup
            Next
            KB_zu_UpdateID = True
        Catch ex As Exception

        Finally
        End Try
        ' These lines come after the Try, so they also run after a caught exception. A failed
        ' connection or search leaves Updates as Nothing.
        Updates = Nothing
        Zusammenfassung = Nothing

    End Function

    ''' <summary>
    ''' Finds every WSUS computer whose full domain name equals the argument and runs
    ''' DateienErmitteln for each of its updates not reported as NotApplicable. This code runs
    ''' outside any Try, so connection or API errors go to the caller, while errors inside
    ''' DateienErmitteln are shown there per update. Each update opens its own database connection,
    ''' appends to Auflistung_WSUS.txt and rewrites Infos.txt.
    ''' </summary>
    Public Function Updates_pro_Computer(Computer As String) As Boolean
        Dim GewaehlterComputer As String = Computer
        Dim WSUS_Admin As New AdminProxy
        Dim WSUS_Server As IUpdateServer = AdminProxy.GetUpdateServer()
        ' Loads all computer targets and compares names in the loop below instead of asking the
        ' server for a single computer.
        Dim AlleComputer As ComputerTargetCollection = WSUS_Server.GetComputerTargets()

        Dim Updateliste As UpdateInstallationInfoCollection
        Dim Updateinfo As IUpdateInstallationInfo

        For Each AktuellerComputer As IComputerTarget In AlleComputer

            ' Compares whole strings with =, so a short host name without its domain does not
            ' match. Every matching target is processed, not just the first.
            If AktuellerComputer.FullDomainName = GewaehlterComputer Then

                ' Gets one installation-info entry per update the server tracks for this computer.
                Updateliste = AktuellerComputer.GetUpdateInstallationInfoPerUpdate

                For Each Updateinfo In Updateliste

                    ' Compares the state enum by its name, so only NotApplicable is skipped and
                    ' every other state passes. The update's GUID string becomes
                    ' DateienErmitteln's LIKE pattern, which matches that update's ID.
                    If Updateinfo.UpdateInstallationState.ToString <> "NotApplicable" Then DateienErmitteln(Updateinfo.GetUpdate().Id.UpdateId.ToString)
                Next
            End If
        Next

    End Function

End Class
