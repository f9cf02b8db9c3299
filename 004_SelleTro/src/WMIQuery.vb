' Runs WMI queries and returns one property of the first matching object as a string.
' RemoteWMIAbfrage connects to root\cimv2 on another machine with a password taken from
' BGW_Austausch. LokaleWMIAbfrage queries the local machine. PrüfungDisknummerWMI maps a physical
' disk number to a logical disk, and GrößeLaufwerkWMI reads a drive's size. Errors are mostly
' swallowed, so callers get Nothing, or translated text 000 in the remote case, instead of an
' exception.
Imports System.Management

Public Class WMIQuery
    Dim SpracheDiesesSystem As String = "DEU"
    Dim Austausch_Modulübergreifend As New BGW_Austausch
    Dim SpracheGUI As New Translation
    Public Function RemoteWMIAbfrage(ByVal QueryString As String, ByVal Computer As String, ByVal GesuchteInformation As String) As String
        Dim options As New ConnectionOptions()
        ' The account is the target machine's local administrator, written as
        ' COMPUTER\administrator.
        options.Username = Computer + "\administrator"
        options.Password = Austausch_Modulübergreifend.PasswortFürRemoteWMI
        Dim Scope As New ManagementScope("\\" + Computer + "\root\cimv2", options)
        Try
            ' A failed connect only shows a message box; the query below still runs, and its
            ' failure lands in the outer Catch that returns text 000.
            Scope.Connect()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            Dim Searchstring As New ObjectQuery(QueryString)
            Dim Searcher As New ManagementObjectSearcher(Scope, Searchstring)
            Dim Results As ManagementObjectCollection = Searcher.Get
            ' Only the first result is used. An empty result set ends the loop and the function
            ' returns Nothing; a missing or null property makes ToString throw and returns text
            ' 000.
            For Each Treffer As ManagementObject In Results
                Try
                    Return Treffer(GesuchteInformation).ToString
                Catch ex As Exception
                    Return SpracheGUI.GetText(SpracheDiesesSystem, 000)
                End Try
            Next
        Catch ex As Exception
            Return SpracheGUI.GetText(SpracheDiesesSystem, 000)
        End Try
    End Function

    Public Function LokaleWMIAbfrage(ByVal QueryString As String, ByVal GesuchteInformation As String) As String
        Dim Untersuchung As ManagementObject
        Try
            Dim Searcher As New ManagementObjectSearcher(QueryString)
            ' Returns on the first hit; no hits, or any error caught by the empty Catch, leave the
            ' result Nothing.
            For Each Untersuchung In Searcher.Get
                Return Untersuchung(GesuchteInformation).ToString
            Next
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the text after "=" in the dependent path of the first match, e.g. "\"C:\"" with its
    ''' quotes. The match is "Disk #" with the number and its comma, so disk 1 does not match "Disk #10".
    ''' </summary>
    Public Function PrüfungDisknummerWMI(ByVal DiskNummer As Byte) As String
        Dim Abhängig As String
        Dim sSearchString As String = "select * from Win32_LogicalDisktoPartition"
        Dim Teile As String()

        Try
            Dim Untersuchung As New ManagementObjectSearcher(sSearchString)
            For Each Ermittlung As ManagementObject In Untersuchung.Get
                If InStr(Ermittlung("antecedent").ToString, "Disk #" & DiskNummer & ",", CompareMethod.Text) > 0 Then
                    Abhängig = Ermittlung("dependent")
                    Teile = Split(Abhängig, "=")
                    ' Teile(1) is only the text between the first and second "=".
                    Return Teile(1)
                End If
            Next
        Catch ex As Exception
        End Try
    End Function
    Public Function GrößeLaufwerkWMI(ByVal Laufwerk As String) As String
        Dim AbfrageBasis As String
        Dim Abfrage As String
        Dim Laufw As String
        ' Builds a quoted WQL literal: the input is uppercased, backslashes are doubled, quotes
        ' are escaped and a colon is appended, so "d" makes the query end in name ="D:".
        Laufw = ControlChars.Quote + Replace(Replace(UCase(Laufwerk), "\", "\\"), ControlChars.Quote, "\" + ControlChars.Quote) + ":" + ControlChars.Quote
        AbfrageBasis = "select size from Win32_LogicalDisk where name ="
        Abfrage = AbfrageBasis + Laufw
        'select size,FreeSpace from Win32_LogicalDisk where name = "C:" 
        Try
            Dim Searcher As New System.Management.ManagementObjectSearcher(Abfrage)
            For Each Untersuchung As System.Management.ManagementObject In Searcher.Get()
                ' Size is in bytes; the Object is converted to String on return. An unknown drive
                ' gives no rows and thus Nothing.
                Return Untersuchung("size")
            Next
        Catch ex As Exception

        End Try
    End Function
End Class
