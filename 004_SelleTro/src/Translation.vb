''' <summary>
''' The German and English text tables of LangNET6 (module TranslationNET6), held as an object by
''' the classes of this library.
''' </summary>
Public Class Translation

    Public Function GetText(ThreeLetterWindowsLanguageName As String, Index As Integer) As String
        Return LangNET6.TranslationNET6.GetText(ThreeLetterWindowsLanguageName, Index)
    End Function

End Class
