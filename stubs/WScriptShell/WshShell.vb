' Stand-in for the Windows Script Host shell object, COM ProgId "WScript.Shell", with the shortcut
' object that its CreateShortcut gives. There is no COM here: Mono's CreateObject("WScript.Shell")
' creates the class of the program's folder whose ProgId fits. A shortcut (.lnk) is kept as a
' plain text file of "Property=Value" lines.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell
    ''' <summary>The shortcut at Pfad: read back from the file when it exists, else a new empty one.</summary>
    Public Function CreateShortcut(Pfad As String) As WshShortcut
        Return New WshShortcut(Pfad)
    End Function
End Class

Public Class WshShortcut
    Public ReadOnly Property FullName As String
    Public Property TargetPath As String = ""
    Public Property WindowStyle As Integer = 1
    Public Property IconLocation As String = ""
    Public Property WorkingDirectory As String = ""

    Friend Sub New(Pfad As String)
        FullName = Pfad
        If Not File.Exists(Pfad) Then Return
        For Each Zeile As String In File.ReadAllLines(Pfad)
            Dim Teile As String() = Zeile.Split(New Char() {"="c}, 2)
            If Teile.Length < 2 Then Continue For
            Select Case Teile(0)
                Case "TargetPath" : TargetPath = Teile(1)
                Case "WindowStyle" : WindowStyle = CInt(Teile(1))
                Case "IconLocation" : IconLocation = Teile(1)
                Case "WorkingDirectory" : WorkingDirectory = Teile(1)
            End Select
        Next
    End Sub

    ''' <summary>Writes the shortcut file.</summary>
    Public Sub Save()
        File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation, "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
