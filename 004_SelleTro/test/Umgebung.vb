Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' What each test sets up for itself: a fresh folder as the lower-case "temp" value and the program's
''' registry key HKLM\Software\Solvaren\BELSATEC.NET\ with only the given values.
''' </summary>
Module Umgebung

    ''' <summary>The key in the form SelleTro opens it (Mono keeps "X\" and "X" apart within a process).</summary>
    Public Const Schlüssel As String = "Software\Solvaren\BELSATEC.NET\"

    ''' <summary>Takes name/value pairs; returns the new temp folder.</summary>
    Public Function Vorbereiten(ParamArray NamenUndWerte() As String) As String
        Dim Temp As String = NeuerOrdner("temp")
        Environment.SetEnvironmentVariable("temp", Temp)
        Registry.LocalMachine.DeleteSubKeyTree(Schlüssel, False)
        Using Schlüsselwerte As RegistryKey = Registry.LocalMachine.CreateSubKey(Schlüssel)
            For i As Integer = 0 To NamenUndWerte.Length - 1 Step 2
                Schlüsselwerte.SetValue(NamenUndWerte(i), NamenUndWerte(i + 1))
            Next
        End Using
        Return Temp
    End Function

    ''' <summary>A new update folder, ending with a separator as the value Ziel does.</summary>
    Public Function Updateordner() As String
        Return NeuerOrdner("updates") & Path.DirectorySeparatorChar
    End Function

End Module
