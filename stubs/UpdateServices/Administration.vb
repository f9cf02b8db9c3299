Imports System.IO
Imports System.Collections.ObjectModel

' Stand-in for Microsoft.UpdateServices.Administration, the administration interface of the update
' server, a server that commands other machines. Only the members SelleTro calls. The server on
' "this machine" is a data file named by the environment variable WSUS_DATEN, one line per
' computer and update:   <full domain name>;<update ID>;<installation state>;<title>

Public Enum UpdateInstallationState
    Unknown
    NotApplicable
    NotInstalled
    Downloaded
    Installed
    ''' <summary>
    ''' The library's enum also has InstalledPendingReboot and All. They are missing here, so a data
    ''' line with either state makes Enum.Parse in GetUpdateInstallationInfoPerUpdate throw
    ''' ArgumentException.
    ''' </summary>
    Failed
End Enum

Public Interface IUpdateServer
    Function SearchUpdates(searchText As String) As UpdateCollection
    Function GetComputerTargets() As ComputerTargetCollection
End Interface

Public Interface IUpdate
    ReadOnly Property Id As UpdateRevisionId
    Function GetSummaryPerComputerTargetGroup() As UpdateSummaryCollection
End Interface

Public Interface IComputerTarget
    ReadOnly Property FullDomainName As String
    Function GetUpdateInstallationInfoPerUpdate() As UpdateInstallationInfoCollection
End Interface

Public Interface IUpdateInstallationInfo
    ReadOnly Property UpdateInstallationState As UpdateInstallationState
    Function GetUpdate() As IUpdate
End Interface

''' <summary>
''' The library's UpdateRevisionId also carries a RevisionNumber, but this one holds only UpdateId.
''' </summary>
Public Class UpdateRevisionId
    Public Property UpdateId As Guid
End Class

Public Class UpdateCollection
    Inherits Collection(Of IUpdate)
End Class

Public Class ComputerTargetCollection
    Inherits Collection(Of IComputerTarget)
End Class

Public Class UpdateInstallationInfoCollection
    Inherits Collection(Of IUpdateInstallationInfo)
End Class

''' <summary>The data file holds no computer target groups, so a summary stays empty.</summary>
Public Class UpdateSummaryCollection
End Class

Public Class AdminProxy

    ''' <summary>The update server on this machine; throws when WSUS_DATEN names no file.</summary>
    Public Shared Function GetUpdateServer() As IUpdateServer
        Dim Datei As String = Environment.GetEnvironmentVariable("WSUS_DATEN")
        If String.IsNullOrEmpty(Datei) OrElse Not File.Exists(Datei) Then Throw New InvalidOperationException("No update server on this machine.")
        Return New Server(File.ReadAllLines(Datei).Where(Function(z) z.Trim <> "").Select(Function(z) z.Split(";"c)).ToList())
    End Function

    Private Class Server
        Implements IUpdateServer
        Private ReadOnly Zeilen As List(Of String())

        Sub New(Zeilen As List(Of String()))
            Me.Zeilen = Zeilen
        End Sub

        ''' <summary>Updates whose ID or title holds the text, ignoring case.</summary>
        Public Function SearchUpdates(searchText As String) As UpdateCollection Implements IUpdateServer.SearchUpdates
            Dim Ergebnis As New UpdateCollection
            For Each Z In Zeilen.Where(Function(x) (x(1) & ";" & x(3)).IndexOf(searchText, StringComparison.OrdinalIgnoreCase) >= 0).GroupBy(Function(x) x(1))
                Ergebnis.Add(New Update(Z.Key))
            Next
            Return Ergebnis
        End Function

        Public Function GetComputerTargets() As ComputerTargetCollection Implements IUpdateServer.GetComputerTargets
            Dim Ergebnis As New ComputerTargetCollection
            ' Unlike a real server, this lists a computer only if the file has a line for it.
            ' Names are grouped case-sensitively, so two spellings of one name give two targets.
            For Each Z In Zeilen.GroupBy(Function(x) x(0))
                Ergebnis.Add(New Computer(Z.Key, Z.ToList()))
            Next
            Return Ergebnis
        End Function
    End Class

    Private Class Update
        Implements IUpdate
        Private ReadOnly Kennung As UpdateRevisionId

        Sub New(UpdateID As String)
            Kennung = New UpdateRevisionId With {.UpdateId = New Guid(UpdateID)}
        End Sub

        Public ReadOnly Property Id As UpdateRevisionId Implements IUpdate.Id
            Get
                Return Kennung
            End Get
        End Property

        Public Function GetSummaryPerComputerTargetGroup() As UpdateSummaryCollection Implements IUpdate.GetSummaryPerComputerTargetGroup
            Return New UpdateSummaryCollection
        End Function
    End Class

    Private Class Computer
        Implements IComputerTarget
        Private ReadOnly Name As String
        Private ReadOnly Zeilen As List(Of String())

        Sub New(Name As String, Zeilen As List(Of String()))
            Me.Name = Name
            Me.Zeilen = Zeilen
        End Sub

        Public ReadOnly Property FullDomainName As String Implements IComputerTarget.FullDomainName
            Get
                Return Name
            End Get
        End Property

        Public Function GetUpdateInstallationInfoPerUpdate() As UpdateInstallationInfoCollection Implements IComputerTarget.GetUpdateInstallationInfoPerUpdate
            Dim Ergebnis As New UpdateInstallationInfoCollection
            For Each Z In Zeilen
                Ergebnis.Add(New Installation(CType([Enum].Parse(GetType(UpdateInstallationState), Z(2), True), UpdateInstallationState), New Update(Z(1))))
            Next
            Return Ergebnis
        End Function
    End Class

    Private Class Installation
        Implements IUpdateInstallationInfo
        Private ReadOnly Zustand As UpdateInstallationState
        Private ReadOnly Aktualisierung As IUpdate

        Sub New(Zustand As UpdateInstallationState, Aktualisierung As IUpdate)
            Me.Zustand = Zustand
            Me.Aktualisierung = Aktualisierung
        End Sub

        Public ReadOnly Property UpdateInstallationState As UpdateInstallationState Implements IUpdateInstallationInfo.UpdateInstallationState
            Get
                Return Zustand
            End Get
        End Property

        Public Function GetUpdate() As IUpdate Implements IUpdateInstallationInfo.GetUpdate
            Return Aktualisierung
        End Function
    End Class

End Class
