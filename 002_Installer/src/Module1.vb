' Holds process-wide installer state as public module fields. Any class can read or set the
' language, OS and install-phase values without passing them around.
Option Explicit On
Option Strict On

Imports Installer.frmInstallation
Imports TaskbarLib
Imports System.Security.Permissions


Module Module1
    Public DiesesOS As String
    Public Sprache As String
    Public BSVersionWMI As String
    Public Austausch_Modulübergreifend As New BGW_Austausch

    Public NächsteDateiExklusiveInstallation As Boolean
    Public IsPassiveInstallation As Boolean
    Public PhaseInst As String
    Public AnzSP As Integer
    Public AnzPrereq As Integer
    Public AnzUpdate As Integer
    Public VistaUndHöher As Boolean
    Public LCIDSprache As String
    Public KürzelSprache As String
    Public VerwendungDISM As Boolean
    Public SpracheDiesesSystem As String
    Public SpracheDiesesSystemVorher As String
    Public SpracheDiesesOS As String
    Public UAC_Aktivieren As Boolean
    ''' <summary>
    ''' Declared with slots 0 to 999. SpracheGUIinArrayEinlesen fills slots 0 to 37 and then shrinks
    ''' the array to 38 entries.
    ''' </summary>
    Public SpracheGuiArray(999) As String

End Module
