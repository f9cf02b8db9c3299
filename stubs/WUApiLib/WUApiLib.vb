' Stand-in for WUApiLib, the Windows Update Agent: a Windows host component reached through COM
' (its interop assembly Interop.WUApiLib). It holds only the types and members that 004_SelleTro
' calls. Its searcher answers from an update catalog, a plain text file: the scan file registered
' with IUpdateServiceManager.AddScanPackageService when the searcher is set to that service, else
' the file named by the environment value WUA_KATALOG. The catalog holds one block per update,
' one "Name=value" a line, "#" starting a comment; the names marked * may repeat:
'
'   [Update]
'   UpdateID=3c5e0c1e-7a3b-4f0e-9d6a-0a1b2c3d4e5f
'   Type=Software
'   KBArticleID=5034441 *
'   MoreInfoUrl=https://support.example/kb/5034441 *
'   Title=...
'   Description=...
'   Category=Windows 10 *
'   MsrcSeverity=Critical
'   LastDeploymentChangeTime=2024-01-09
'   MaxDownloadSize=52428800
'   DownloadPriority=dpNormal
'   IsInstalled=0          (IsHidden, IsMandatory, PerUser likewise: 1 or 0, missing is 0)
'   SupersededUpdateID=... *
'   BundledUpdate=<handler ID>|<download address>|<download address>... *   (one line per bundled update)
'
' Setting IsHidden writes the new value back into the catalog.
Imports System.IO
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Collections.ObjectModel

Public Enum ServerSelection
    ssDefault = 0
    ssManagedServer = 1
    ssWindowsUpdate = 2
    ssOthers = 3
End Enum

Public Enum DownloadPriority
    dpLow = 1
    dpNormal = 2
    ''' <summary>
    ''' The agent's enum also has dpExtraHigh. Without it, a catalog DownloadPriority of dpExtraHigh
    ''' makes Enum.Parse in the Update constructor throw ArgumentException.
    ''' </summary>
    dpHigh = 3
End Enum

Public Interface IUpdateSession2
    Function CreateUpdateSearcher() As IUpdateSearcher
End Interface

Public Interface IUpdateSearcher
    Property ServerSelection As ServerSelection
    Property ServiceID As String
    Property Online As Boolean
    Function Search(criteria As String) As ISearchResult
End Interface

Public Interface IUpdateServiceManager
    Function AddScanPackageService(serviceName As String, scanFileLocation As String, flags As Integer) As IUpdateService
End Interface

Public Interface IUpdateService
    ReadOnly Property ServiceID As String
End Interface

Public Interface ISearchResult
    ReadOnly Property Updates As UpdateCollection
End Interface

Public Interface ICategoryCollection
    Inherits IReadOnlyList(Of Category)
End Interface

Public Interface IUpdateDownloadContent
    ReadOnly Property DownloadUrl As String
End Interface

Public Interface IUpdate
    ReadOnly Property Identity As UpdateIdentity
    ReadOnly Property KBArticleIDs As IReadOnlyList(Of String)
    ReadOnly Property MoreInfoUrls As IReadOnlyList(Of String)
    ReadOnly Property Title As String
    ReadOnly Property Description As String
    ReadOnly Property DownloadPriority As DownloadPriority
    ReadOnly Property IsInstalled As Boolean
    ReadOnly Property LastDeploymentChangeTime As Date
    ReadOnly Property MaxDownloadSize As Decimal
    ReadOnly Property MsrcSeverity As String
    ReadOnly Property Categories As ICategoryCollection
    ReadOnly Property BundledUpdates As UpdateCollection
    ReadOnly Property HandlerID As String
    ReadOnly Property DownloadContents As IReadOnlyList(Of IUpdateDownloadContent)
    ReadOnly Property IsMandatory As Boolean
    Property IsHidden As Boolean
    ReadOnly Property SupersededUpdateIDs As IReadOnlyList(Of String)
    Sub AcceptEula()
End Interface

Public Interface IUpdate4
    Inherits IUpdate
    ReadOnly Property PerUser As Boolean
End Interface

<ComVisible(True), ProgId("Microsoft.Update.Session")>
Public Class UpdateSession
    Implements IUpdateSession2

    Public Function CreateUpdateSearcher() As IUpdateSearcher Implements IUpdateSession2.CreateUpdateSearcher
        Return New UpdateSearcher
    End Function
End Class

<ComVisible(True), ProgId("Microsoft.Update.ServiceManager")>
Public Class UpdateServiceManager
    Implements IUpdateServiceManager

    ''' <summary>Scan file of each registered scan package service, by service ID.</summary>
    Friend Shared ReadOnly Dienste As New Dictionary(Of String, String)

    ''' <summary>
    ''' serviceName and flags are ignored. The registration lives only in the shared Dienste
    ''' dictionary of this process, whereas the agent keeps a scan package service registered, so a
    ''' ServiceID kept from an earlier run is unknown here and Search throws COMException.
    ''' </summary>
    Public Function AddScanPackageService(serviceName As String, scanFileLocation As String, flags As Integer) As IUpdateService Implements IUpdateServiceManager.AddScanPackageService
        If Not File.Exists(scanFileLocation) Then Throw New COMException("Scan file not found: " & scanFileLocation)
        Dim Dienst As New UpdateService(Guid.NewGuid.ToString)
        SyncLock Dienste
            Dienste(Dienst.ServiceID) = Path.GetFullPath(scanFileLocation)
        End SyncLock
        Return Dienst
    End Function
End Class

Friend Class UpdateService
    Implements IUpdateService
    Public ReadOnly Property ServiceID As String Implements IUpdateService.ServiceID

    Friend Sub New(ID As String)
        ServiceID = ID
    End Sub
End Class

<ComVisible(True), ProgId("Microsoft.Update.UpdateColl")>
Public Class UpdateCollection
    Inherits List(Of IUpdate)
End Class

Public Class WindowsUpdateAgentInfo
    ''' <summary>Only "ProductVersionString" is known: the version of this stand-in.</summary>
    Public Function GetInfo(varInfoIdentifier As Object) As Object
        ' The agent also answers ApiMajorVersion and ApiMinorVersion, but here any identifier
        ' other than ProductVersionString throws ArgumentException.
        If CStr(varInfoIdentifier) <> "ProductVersionString" Then Throw New ArgumentException("Unknown info identifier: " & CStr(varInfoIdentifier))
        Return GetType(WindowsUpdateAgentInfo).Assembly.GetName.Version.ToString
    End Function
End Class

Public Class UpdateIdentity
    Public ReadOnly Property UpdateID As String

    Friend Sub New(ID As String)
        UpdateID = ID
    End Sub
End Class

Public Class Category
    Public ReadOnly Property Name As String

    Friend Sub New(Name As String)
        Me.Name = Name
    End Sub
End Class

Friend Class CategoryCollection
    Inherits ReadOnlyCollection(Of Category)
    Implements ICategoryCollection

    Friend Sub New(Liste As IList(Of Category))
        MyBase.New(Liste)
    End Sub
End Class

Friend Class DownloadContent
    Implements IUpdateDownloadContent
    Public ReadOnly Property DownloadUrl As String Implements IUpdateDownloadContent.DownloadUrl

    Friend Sub New(Url As String)
        DownloadUrl = Url
    End Sub
End Class

Friend Class SearchResult
    Implements ISearchResult
    Public ReadOnly Property Updates As New UpdateCollection Implements ISearchResult.Updates
End Class

Friend Class UpdateSearcher
    Implements IUpdateSearcher
    Public Property ServerSelection As ServerSelection Implements IUpdateSearcher.ServerSelection
    Public Property ServiceID As String = "" Implements IUpdateSearcher.ServiceID
    ''' <summary>
    ''' Online is never read, so Search answers from the catalog file whatever its value. Every
    ''' ServerSelection other than ssOthers uses the file named by WUA_KATALOG.
    ''' </summary>
    Public Property Online As Boolean = True Implements IUpdateSearcher.Online

    ''' <summary>
    ''' Criteria are conditions "Name=value" or "Name='value'" joined by "and"; Name is a catalog
    ''' name (Type, IsInstalled, IsHidden, ...). An update without the name counts as "0".
    ''' </summary>
    Public Function Search(criteria As String) As ISearchResult Implements IUpdateSearcher.Search
        Dim KatalogDatei As String
        If ServerSelection = ServerSelection.ssOthers Then
            SyncLock UpdateServiceManager.Dienste
                If Not UpdateServiceManager.Dienste.TryGetValue(ServiceID, KatalogDatei) Then Throw New COMException("Unknown service: " & ServiceID)
            End SyncLock
        Else
            KatalogDatei = Environment.GetEnvironmentVariable("WUA_KATALOG")
            If String.IsNullOrEmpty(KatalogDatei) Then Throw New COMException("No update catalog: set WUA_KATALOG")
        End If

        Dim Bedingungen As New List(Of Match)
        For Each Teil As String In Regex.Split(criteria.Trim, "\s+and\s+", RegexOptions.IgnoreCase)
            ' Only equality conditions joined by "and" are understood, unlike the agent's criteria
            ' language, which also has "or" and "!=". An "or" is not rejected: "IsInstalled=0 or
            ' IsHidden=1" stays one part whose value is "0 or IsHidden=1", so no update matches. A
            ' "!=" makes the match fail and throws COMException.
            Dim m As Match = Regex.Match(Teil, "^\s*(\w+)\s*=\s*'?([^']*)'?\s*$")
            If Not m.Success Then Throw New COMException("Criteria not understood: " & Teil)
            Bedingungen.Add(m)
        Next

        Dim Ergebnis As New SearchResult
        For Each Eintrag In Katalog.Lesen(KatalogDatei)
            If Bedingungen.All(Function(b) String.Equals(Katalog.Wert(Eintrag, b.Groups(1).Value, "0"), b.Groups(2).Value, StringComparison.OrdinalIgnoreCase)) Then
                Ergebnis.Updates.Add(New Update(Eintrag, KatalogDatei))
            End If
        Next
        Return Ergebnis
    End Function
End Class

Friend Class Update
    Implements IUpdate4

    Private ReadOnly KatalogDatei As String
    Private HiddenWert As Boolean

    Public ReadOnly Property Identity As UpdateIdentity Implements IUpdate.Identity
    Public ReadOnly Property KBArticleIDs As IReadOnlyList(Of String) Implements IUpdate.KBArticleIDs
    Public ReadOnly Property MoreInfoUrls As IReadOnlyList(Of String) Implements IUpdate.MoreInfoUrls
    Public ReadOnly Property Title As String Implements IUpdate.Title
    Public ReadOnly Property Description As String Implements IUpdate.Description
    Public ReadOnly Property DownloadPriority As DownloadPriority Implements IUpdate.DownloadPriority
    Public ReadOnly Property IsInstalled As Boolean Implements IUpdate.IsInstalled
    Public ReadOnly Property LastDeploymentChangeTime As Date Implements IUpdate.LastDeploymentChangeTime
    Public ReadOnly Property MaxDownloadSize As Decimal Implements IUpdate.MaxDownloadSize
    Public ReadOnly Property MsrcSeverity As String Implements IUpdate.MsrcSeverity
    Public ReadOnly Property Categories As ICategoryCollection Implements IUpdate.Categories
    Public ReadOnly Property BundledUpdates As New UpdateCollection Implements IUpdate.BundledUpdates
    Public ReadOnly Property HandlerID As String Implements IUpdate.HandlerID
    Public ReadOnly Property DownloadContents As IReadOnlyList(Of IUpdateDownloadContent) Implements IUpdate.DownloadContents
    Public ReadOnly Property IsMandatory As Boolean Implements IUpdate.IsMandatory
    Public ReadOnly Property SupersededUpdateIDs As IReadOnlyList(Of String) Implements IUpdate.SupersededUpdateIDs
    Public ReadOnly Property PerUser As Boolean Implements IUpdate4.PerUser

    ''' <summary>An update of the catalog, or (KatalogDatei Nothing) one of its bundled updates.</summary>
    Friend Sub New(Eintrag As Dictionary(Of String, List(Of String)), KatalogDatei As String)
        Me.KatalogDatei = KatalogDatei
        Identity = New UpdateIdentity(Katalog.Wert(Eintrag, "UpdateID", ""))
        KBArticleIDs = Katalog.Werte(Eintrag, "KBArticleID")
        MoreInfoUrls = Katalog.Werte(Eintrag, "MoreInfoUrl")
        Title = Katalog.Wert(Eintrag, "Title", "")
        Description = Katalog.Wert(Eintrag, "Description", "")
        DownloadPriority = [Enum].Parse(GetType(DownloadPriority), Katalog.Wert(Eintrag, "DownloadPriority", "dpNormal"), True)
        IsInstalled = Katalog.Wert(Eintrag, "IsInstalled", "0") = "1"
        HiddenWert = Katalog.Wert(Eintrag, "IsHidden", "0") = "1"
        IsMandatory = Katalog.Wert(Eintrag, "IsMandatory", "0") = "1"
        PerUser = Katalog.Wert(Eintrag, "PerUser", "0") = "1"
        Dim Datum As String = Katalog.Wert(Eintrag, "LastDeploymentChangeTime", "")
        If Datum <> "" Then LastDeploymentChangeTime = Date.Parse(Datum, CultureInfo.InvariantCulture)
        MaxDownloadSize = Decimal.Parse(Katalog.Wert(Eintrag, "MaxDownloadSize", "0"), CultureInfo.InvariantCulture)
        MsrcSeverity = Katalog.Wert(Eintrag, "MsrcSeverity", "")
        Categories = New CategoryCollection(Katalog.Werte(Eintrag, "Category").Select(Function(n) New Category(n)).ToList)
        HandlerID = Katalog.Wert(Eintrag, "HandlerID", "")
        DownloadContents = Katalog.Werte(Eintrag, "DownloadUrl").Select(Function(u) CType(New DownloadContent(u), IUpdateDownloadContent)).ToList
        SupersededUpdateIDs = Katalog.Werte(Eintrag, "SupersededUpdateID")
        For Each Bündel As String In Katalog.Werte(Eintrag, "BundledUpdate")
            Dim Teile As String() = Bündel.Split("|"c)
            Dim Unter As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase) From {
                {"HandlerID", New List(Of String) From {Teile(0).Trim}},
                {"DownloadUrl", Teile.Skip(1).Select(Function(t) t.Trim).Where(Function(t) t <> "").ToList}}
            BundledUpdates.Add(New Update(Unter, Nothing))
        Next
    End Sub

    ''' <summary>Hiding or showing an update of the catalog is written back into it.</summary>
    Public Property IsHidden As Boolean Implements IUpdate.IsHidden
        Get
            Return HiddenWert
        End Get
        Set(value As Boolean)
            HiddenWert = value
            If KatalogDatei IsNot Nothing Then Katalog.Setzen(KatalogDatei, Identity.UpdateID, "IsHidden", If(value, "1", "0"))
        End Set
    End Property

    ''' <summary>The catalog's updates carry no licence terms to accept.</summary>
    Public Sub AcceptEula() Implements IUpdate.AcceptEula
    End Sub
End Class

''' <summary>Reads and changes the catalog file described at the top of this file.</summary>
Friend Module Katalog
    Private ReadOnly Sperre As New Object

    Function Lesen(Datei As String) As List(Of Dictionary(Of String, List(Of String)))
        Dim Zeilen As String()
        SyncLock Sperre
            Zeilen = File.ReadAllLines(Datei)
        End SyncLock
        Return Blöcke(Zeilen).Select(Function(b) Eintrag(Zeilen, b.Key, b.Value)).ToList
    End Function

    ''' <summary>Sets Name=Wert in the block of the update with that ID, adding the line if missing.</summary>
    Sub Setzen(Datei As String, UpdateID As String, Name As String, Wert As String)
        SyncLock Sperre
            Dim Zeilen As List(Of String) = File.ReadAllLines(Datei).ToList
            For Each b In Blöcke(Zeilen.ToArray)
                If Katalog.Wert(Eintrag(Zeilen.ToArray, b.Key, b.Value), "UpdateID", "") <> UpdateID Then Continue For
                Dim Stelle As Integer = Enumerable.Range(b.Key + 1, b.Value - b.Key - 1).FirstOrDefault(Function(i) Zeilen(i).Trim.StartsWith(Name & "=", StringComparison.OrdinalIgnoreCase))
                If Stelle > 0 Then Zeilen(Stelle) = Name & "=" & Wert Else Zeilen.Insert(b.Key + 1, Name & "=" & Wert)
                File.WriteAllLines(Datei, Zeilen)
                Return
            Next
        End SyncLock
        Throw New COMException("Update not in catalog: " & UpdateID)
    End Sub

    Function Wert(Eintrag As Dictionary(Of String, List(Of String)), Name As String, Vorgabe As String) As String
        Dim Liste As List(Of String) = Nothing
        Return If(Eintrag.TryGetValue(Name, Liste) AndAlso Liste.Count > 0, Liste(0), Vorgabe)
    End Function

    Function Werte(Eintrag As Dictionary(Of String, List(Of String)), Name As String) As List(Of String)
        Dim Liste As List(Of String) = Nothing
        Return If(Eintrag.TryGetValue(Name, Liste), Liste, New List(Of String))
    End Function

    ''' <summary>Start line ("[Update]") and end line (exclusive) of each block.</summary>
    Private Function Blöcke(Zeilen As String()) As List(Of KeyValuePair(Of Integer, Integer))
        Dim Anfänge As List(Of Integer) = Enumerable.Range(0, Zeilen.Length).Where(Function(i) Zeilen(i).Trim.Equals("[Update]", StringComparison.OrdinalIgnoreCase)).ToList
        Return Anfänge.Select(Function(a, n) New KeyValuePair(Of Integer, Integer)(a, If(n + 1 < Anfänge.Count, Anfänge(n + 1), Zeilen.Length))).ToList
    End Function

    Private Function Eintrag(Zeilen As String(), Von As Integer, Bis As Integer) As Dictionary(Of String, List(Of String))
        Dim e As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        For i As Integer = Von + 1 To Bis - 1
            Dim z As String = Zeilen(i).Trim
            If z = "" OrElse z.StartsWith("#") OrElse Not z.Contains("=") Then Continue For
            Dim Name As String = z.Substring(0, z.IndexOf("=")).Trim
            If Not e.ContainsKey(Name) Then e(Name) = New List(Of String)
            e(Name).Add(z.Substring(z.IndexOf("=") + 1).Trim)
        Next
        Return e
    End Function
End Module
