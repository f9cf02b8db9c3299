Imports LangNET6

''' <summary>
''' Example of the text tables: prints a text in German and English, the text for the language
''' stored in the registry (GUI), and the translator line.
''' </summary>
Module Beispiel

    Sub Main()
        Console.WriteLine("DEU 2:  " & TranslationNET6.GetText("DEU", 2))
        Console.WriteLine("ENU 2:  " & TranslationNET6.GetText("ENU", 2))
        Dim Schlüssel = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Solvaren\BELSATEC.NET")
        Schlüssel.SetValue("GUI", "DEU;1031")
        Schlüssel.Close()
        Console.WriteLine("GUI 400: " & TranslationNET6.GetText2(400))
        Console.WriteLine("Übersetzer: " & TranslationNET6.Übersetzer("ENU"))
    End Sub

End Module
