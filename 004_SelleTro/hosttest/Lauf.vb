Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The host surroundings of one test: fresh temp, current and desktop folders, a windir whose
''' system32 holds the program stand-ins (their calls land in windir/calls.log), the WMI data of
''' Daten/WMI and the registry values the library reads.
''' </summary>
Friend Class Lauf
    Implements IDisposable

    Public ReadOnly Temp As String = NeuerOrdner("temp")
    Public ReadOnly Windir As String = NeuerOrdner("windir")
    Public ReadOnly Desktop As String = NeuerOrdner("desktop")
    Public ReadOnly Arbeitsordner As String = NeuerOrdner("cwd")
    Private ReadOnly AlterOrdner As String = Environment.CurrentDirectory

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Windir, "system32"))
        For Each Programm As String In Directory.GetFiles(Path.Combine(AusgabeOrdner(), "windir", "system32"))
            File.Copy(Programm, Path.Combine(Windir, "system32", Path.GetFileName(Programm)))
        Next
        Environment.SetEnvironmentVariable("temp", Temp)
        Environment.SetEnvironmentVariable("windir", Windir)
        Environment.SetEnvironmentVariable("WINDIR_LOG", Nothing)
        Environment.SetEnvironmentVariable("WMI_DATA", Path.Combine(AusgabeOrdner(), "Daten", "WMI"))
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Desktop)
        Environment.CurrentDirectory = Arbeitsordner
        Setzen("Software\Solvaren\BELSATEC.NET", "GUI", "DEU;1031")
    End Sub

    ''' <summary>The recorded calls of the program stand-ins, in order.</summary>
    Public Function Aufrufe() As String()
        Dim Datei As String = Path.Combine(Windir, "calls.log")
        Return If(File.Exists(Datei), File.ReadAllLines(Datei), New String() {})
    End Function

    ''' <summary>Sets an HKLM value under both spellings of the key (with and without the trailing "\"), as Mono keeps them apart in one process.</summary>
    Public Shared Sub Setzen(Schlüssel As String, Name As String, Wert As Object)
        For Each Form As String In {Schlüssel, Schlüssel & "\"}
            Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(Form)
                Key.SetValue(Name, Wert)
            End Using
        Next
    End Sub

    Public Shared Function Lesen(Schlüssel As String, Name As String) As Object
        Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(Schlüssel)
            Return If(Key Is Nothing, Nothing, Key.GetValue(Name))
        End Using
    End Function

    ''' <summary>Whether the key is there. Mono keeps a key read with a trailing "\" in memory after it is deleted, so ask without one.</summary>
    Public Shared Function Vorhanden(Schlüssel As String) As Boolean
        Using Key As RegistryKey = Registry.LocalMachine.OpenSubKey(Schlüssel.TrimEnd("\"c))
            Return Key IsNot Nothing
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = AlterOrdner
    End Sub

End Class
