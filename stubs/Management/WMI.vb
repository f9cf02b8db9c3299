' Stand-in for the WMI service (root\cimv2) and the System.Management types SelleTro uses.
' Mono's System.Management throws NotImplementedException on every query, so this answers
' "select <properties or *> from <class> [where <property> = <value>]" from plain data files:
' the folder that the environment value WMI_DATA names holds one file <class>.txt per WMI class,
' in the list form "Property=Value", one line each, a blank line between two instances.
' A remote computer's data is the subfolder named after that computer.
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>A WMI error (invalid query, unknown class or property, unreachable computer).</summary>
Public Class ManagementException
    Inherits Exception
    Public Sub New(Text As String)
        MyBase.New(Text)
    End Sub
End Class

''' <summary>The account used to connect to a remote computer.</summary>
Public Class ConnectionOptions
    Public Property Username As String
    Public Property Password As String
End Class

''' <summary>A WQL query text.</summary>
Public Class ObjectQuery
    Public Property QueryString As String
    Public Sub New(Query As String)
        QueryString = Query
    End Sub
End Class

''' <summary>A WMI namespace on a computer, "\\computer\root\cimv2"; the data folder of that computer.</summary>
Public Class ManagementScope
    Public ReadOnly Property Path As String
    Public Property Options As ConnectionOptions
    Public Property IsConnected As Boolean

    Public Sub New(ScopePath As String, Optional Options As ConnectionOptions = Nothing)
        Path = ScopePath
        Me.Options = Options
    End Sub

    ''' <summary>The folder that holds the data of this scope's computer; throws when there is none.</summary>
    Friend Function Datenordner() As String
        Dim Basis As String = Environment.GetEnvironmentVariable("WMI_DATA")
        If String.IsNullOrEmpty(Basis) OrElse Not Directory.Exists(Basis) Then Throw New ManagementException("WMI service not available (WMI_DATA names no folder)")
        Dim Computer As String = "."
        If Path IsNot Nothing AndAlso Path.StartsWith("\\") Then Computer = Path.Substring(2).Split("\"c)(0)
        If Computer = "." OrElse String.Equals(Computer, Environment.MachineName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Computer, "localhost", StringComparison.OrdinalIgnoreCase) Then Return Basis
        Dim Ordner As String = Directory.GetDirectories(Basis).FirstOrDefault(Function(d) String.Equals(IO.Path.GetFileName(d), Computer, StringComparison.OrdinalIgnoreCase))
        If Ordner Is Nothing Then Throw New ManagementException("The RPC server is unavailable: " & Computer)
        Return Ordner
    End Function

    Public Sub Connect()
        Datenordner()
        IsConnected = True
    End Sub
End Class

''' <summary>One instance of a WMI class with the selected properties.</summary>
Public Class ManagementObject
    Private ReadOnly Werte As Dictionary(Of String, Object)

    Friend Sub New(Eigenschaften As Dictionary(Of String, Object))
        Werte = Eigenschaften
    End Sub

    Default Public Property Item(Eigenschaft As String) As Object
        Get
            If Not Werte.ContainsKey(Eigenschaft) Then Throw New ManagementException("Not found: " & Eigenschaft)
            Return Werte(Eigenschaft)
        End Get
        Set(Wert As Object)
            Werte(Eigenschaft) = Wert
        End Set
    End Property
End Class

''' <summary>The result of a query.</summary>
Public Class ManagementObjectCollection
    Implements IEnumerable(Of ManagementObject)
    Private ReadOnly Liste As List(Of ManagementObject)

    Friend Sub New(Objekte As List(Of ManagementObject))
        Liste = Objekte
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Liste.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
        Return Liste.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Liste.GetEnumerator()
    End Function
End Class

''' <summary>Runs a WQL query against a scope (the local computer when none is given).</summary>
Public Class ManagementObjectSearcher
    Private ReadOnly Bereich As ManagementScope
    Private ReadOnly Abfrage As ObjectQuery

    Public Sub New(Query As String)
        Me.New(New ManagementScope("\\.\root\cimv2"), New ObjectQuery(Query))
    End Sub

    Public Sub New(Scope As ManagementScope, Query As ObjectQuery)
        Bereich = Scope
        Abfrage = Query
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim Teile As Match = Regex.Match(Abfrage.QueryString, "^\s*select\s+(?<p>.+?)\s+from\s+(?<k>\w+)(\s+where\s+(?<w>\w+)\s*=\s*(?<v>.+?))?\s*$", RegexOptions.IgnoreCase)
        If Not Teile.Success Then Throw New ManagementException("Invalid query: " & Abfrage.QueryString)
        Dim Klasse As String = Teile.Groups("k").Value
        Dim Datei As String = Directory.GetFiles(Bereich.Datenordner(), "*.txt").FirstOrDefault(Function(d) String.Equals(Path.GetFileNameWithoutExtension(d), Klasse, StringComparison.OrdinalIgnoreCase))
        If Datei Is Nothing Then Throw New ManagementException("Invalid class: " & Klasse)
        Dim Gewählt As String() = Teile.Groups("p").Value.Split(","c).Select(Function(p) p.Trim()).ToArray()
        Dim Ergebnis As New List(Of ManagementObject)
        For Each Instanz As Dictionary(Of String, Object) In Instanzen(Datei)
            If Teile.Groups("w").Success Then
                If Not Instanz.ContainsKey(Teile.Groups("w").Value) Then Throw New ManagementException("Invalid query: " & Abfrage.QueryString)
                If Not String.Equals(CStr(Instanz(Teile.Groups("w").Value)), Wert(Teile.Groups("v").Value), StringComparison.OrdinalIgnoreCase) Then Continue For
            End If
            If Gewählt(0) <> "*" Then
                Dim Auswahl As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For Each Name As String In Gewählt
                    If Not Instanz.ContainsKey(Name) Then Throw New ManagementException("Invalid query: " & Abfrage.QueryString)
                    Auswahl(Name) = Instanz(Name)
                Next
                Instanz = Auswahl
            End If
            Ergebnis.Add(New ManagementObject(Instanz))
        Next
        Return New ManagementObjectCollection(Ergebnis)
    End Function

    ''' <summary>The instances of a class file: "Property=Value" lines, a blank line between two.</summary>
    Private Shared Function Instanzen(Datei As String) As List(Of Dictionary(Of String, Object))
        Dim Liste As New List(Of Dictionary(Of String, Object))
        Dim Aktuell As Dictionary(Of String, Object) = Nothing
        For Each Zeile As String In File.ReadAllLines(Datei)
            If Zeile.Trim() = "" Then
                Aktuell = Nothing
            ElseIf Zeile.Contains("=") Then
                If Aktuell Is Nothing Then
                    Aktuell = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    Liste.Add(Aktuell)
                End If
                Aktuell(Zeile.Substring(0, Zeile.IndexOf("="c)).Trim()) = Zeile.Substring(Zeile.IndexOf("="c) + 1)
            End If
        Next
        Return Liste
    End Function

    ''' <summary>A WQL literal: a quoted string with \\ and \" escapes, or a bare value.</summary>
    Private Shared Function Wert(Literal As String) As String
        If Literal.Length >= 2 AndAlso (Literal(0) = """"c OrElse Literal(0) = "'"c) AndAlso Literal.EndsWith(Literal(0)) Then
            Return Regex.Replace(Literal.Substring(1, Literal.Length - 2), "\\(.)", "$1")
        End If
        Return Literal
    End Function
End Class
