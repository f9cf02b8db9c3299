Imports Microsoft.Win32

Partial Public Module TranslationNET6

  Function Übersetzer(ThreeLetterWindowsLanguageName As String) As String


    Select Case ThreeLetterWindowsLanguageName.ToUpper
      Case "ENU"
        Return "TranslationNET6: Jan Novak and Lena Ford"

      ' Only English has a credit line.
      Case Else
        Return ""
    End Select


  End Function

  Function GetText(ThreeLetterWindowsLanguageName As String, Index As Integer) As String

    Dim LNG As String = ThreeLetterWindowsLanguageName.ToUpper
    Dim IDX As String = Index
    Select Case LNG

      Case "DEU"
        Return DEU(IDX)

      Case "ENU"
        Return ENU(IDX)

      Case Else
        Return "Fehler"
    End Select

  End Function

  Function GetText2(Index As Integer) As String
    Dim Token As String()
    Dim b As String
    Try
      ' Any failure here, including a missing key or value, falls back to English.
      Dim a As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Solvaren\BELSATEC.NET")
      b = a.GetValue("GUI")
      ' Only the text before the first semicolon selects the language.
      Token = Split(b.ToUpper, ";")
    Catch ex As Exception
      b = "ENU"
      Token = New String() {b}
    End Try

    Dim LNG As String = Token(0).ToString()
    Dim IDX As String = Index
    Select Case LNG

      Case "DEU"
        Return DEU(IDX)

      Case "ENU"
        Return ENU(IDX)

      ' Unknown codes get this fixed text, not English.
      Case Else
        Return "Fehler"
    End Select

  End Function

End Module
