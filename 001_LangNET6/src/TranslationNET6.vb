' Looks up display text by index in the DEU or ENU tables, with the language taken from the caller
' or from the first entry of a machine-wide registry value; any other language returns "Fehler".
Imports Microsoft.Win32

Partial Public Module TranslationNET6

  Function Übersetzer(ThreeLetterWindowsLanguageName As String) As String


    ' Matching ignores case, and only ENU gets a non-empty credit string.
    Select Case ThreeLetterWindowsLanguageName.ToUpper
      Case "ENU"
        Return "TranslationNET6: Jan Novak and Lena Ford"

      Case Else
        Return ""
    End Select


  End Function

  Function GetText(ThreeLetterWindowsLanguageName As String, Index As Integer) As String

    Dim LNG As String = ThreeLetterWindowsLanguageName.ToUpper
    Select Case LNG

      Case "DEU"
        Return DEU(Index)

      Case "ENU"
        Return ENU(Index)

      Case Else
        Return "Fehler"
    End Select

  End Function

  Function GetText2(Index As Integer) As String
    Dim Token As String()
    Dim GUI As String
    ' If the key or value is missing, the resulting exception is caught and the language falls
    ' back to ENU.
    Try
      Dim Schlüssel As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Solvaren\BELSATEC.NET")
      GUI = Schlüssel.GetValue("GUI")
      Token = Split(GUI.ToUpper, ";")
    Catch ex As Exception
      GUI = "ENU"
      Token = New String() {GUI}
    End Try

    ' Only the first semicolon-separated entry counts, so "deu;enu" selects DEU.
    Dim LNG As String = Token(0)
    Select Case LNG

      Case "DEU"
        Return DEU(Index)

      Case "ENU"
        Return ENU(Index)

      Case Else
        Return "Fehler"
    End Select

  End Function

End Module
