Imports System.IO

''' <summary>
''' Helpers of the test projects: fresh folders and child processes under Mono.
''' </summary>
Public Module TestKit

    ''' <summary>A new empty folder under the system's temp folder.</summary>
    Public Function NeuerOrdner(Optional Name As String = "t") As String
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "belsatec-test", Name & "-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(Ordner)
        Return Ordner
    End Function

    ''' <summary>The folder of the running test assembly (its build output).</summary>
    Public Function AusgabeOrdner() As String
        Return Path.GetDirectoryName(GetType(TestKit).Assembly.Location)
    End Function

    ''' <summary>Copies the test assembly's build output into a fresh folder and returns it.</summary>
    Public Function AusgabeKopieren(Optional Name As String = "kopie") As String
        Dim Ziel As String = NeuerOrdner(Name)
        For Each Datei As String In Directory.GetFiles(AusgabeOrdner())
            File.Copy(Datei, Path.Combine(Ziel, Path.GetFileName(Datei)))
        Next
        Return Ziel
    End Function

    ''' <summary>
    ''' Runs "mono Programm Argumente" in Arbeitsordner with the current environment plus Umgebung,
    ''' waits at most Sekunden and returns the exit code (-1 on a time-out) and what it printed.
    ''' </summary>
    Public Function Kind(Programm As String, Argumente As String, Arbeitsordner As String, Optional Umgebung As Dictionary(Of String, String) = Nothing, Optional Sekunden As Integer = 60) As Tuple(Of Integer, String)
        Dim Info As New ProcessStartInfo("mono", """" & Programm & """ " & Argumente)
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Info.RedirectStandardError = True
        Info.WorkingDirectory = Arbeitsordner
        If Umgebung IsNot Nothing Then
            For Each Paar As KeyValuePair(Of String, String) In Umgebung
                Info.EnvironmentVariables(Paar.Key) = Paar.Value
            Next
        End If
        Using P As Process = Process.Start(Info)
            Dim Fehler = P.StandardError.ReadToEndAsync()
            Dim Ausgabe = P.StandardOutput.ReadToEndAsync()
            If Not P.WaitForExit(Sekunden * 1000) Then
                P.Kill()
                Return Tuple.Create(-1, Ausgabe.Result & Fehler.Result)
            End If
            Return Tuple.Create(P.ExitCode, Ausgabe.Result & Fehler.Result)
        End Using
    End Function

    ''' <summary>
    ''' Starts a WinForms timer that hands every open window to Aktion until Aktion returns True, so a
    ''' test can answer a modal dialog or message box that the code under test opens.
    ''' </summary>
    Public Function Antworten(Aktion As Func(Of System.Windows.Forms.Form, Boolean)) As System.Windows.Forms.Timer
        Dim Uhr As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler Uhr.Tick, Sub()
                                 For Each Fenster As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                     If Aktion(Fenster) Then Uhr.Stop() : Exit For
                                 Next
                             End Sub
        Uhr.Start()
        Return Uhr
    End Function

    ''' <summary>The value of a non-public field of an object of the WinForms library (e.g. a message box's text).</summary>
    Public Function Feld(Objekt As Object, Name As String) As Object
        Dim Typ As Type = Objekt.GetType()
        Do While Typ IsNot Nothing
            Dim Info = Typ.GetField(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
            If Info IsNot Nothing Then Return Info.GetValue(Objekt)
            Typ = Typ.BaseType
        Loop
        Return Nothing
    End Function

End Module
