Imports Microsoft.Win32
Imports Xunit

Public Class TranslationNET6Tests

    <Fact>
    Public Sub GetText_liest_die_deutsche_und_englische_Tabelle()
        ' Language codes match regardless of case; an id outside the table gives that language's
        ' "not specified" text, and an unsupported code such as FRA gives "Fehler".
        Assert.Equal("Aktualisiert wird:", TranslationNET6.GetText("deu", 2))
        Assert.Equal("Yes", TranslationNET6.GetText("ENU", 400))
        Assert.Equal("Keine Angabe", TranslationNET6.GetText("DEU", 99999))
        Assert.Equal("Not specified", TranslationNET6.GetText("ENU", -1))
        Assert.Equal("Fehler", TranslationNET6.GetText("FRA", 2))
    End Sub

    <Fact>
    Public Sub GetText2_folgt_dem_Registrywert_GUI()
        ' Passing False lets the cleanup run even when the key is absent, so the test starts from
        ' a known state.
        Registry.LocalMachine.DeleteSubKeyTree("Software\Solvaren\BELSATEC.NET", False)
        ' No key: English.
        Assert.Equal("Yes", TranslationNET6.GetText2(400))
        Dim Schlüssel As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Solvaren\BELSATEC.NET")
        Try
            ' Key without the value: English.
            Assert.Equal("Yes", TranslationNET6.GetText2(400))
            ' The part of the GUI value before the semicolon picks the table.
            Schlüssel.SetValue("GUI", "deu;1031")
            Assert.Equal("Aktualisiert wird:", TranslationNET6.GetText2(2))
            Schlüssel.SetValue("GUI", "ENU;1033")
            Assert.Equal("Yes", TranslationNET6.GetText2(400))
            Schlüssel.SetValue("GUI", "FRA;1036")
            ' An unsupported code in the registry gives the same "Fehler" result as a direct call.
            Assert.Equal("Fehler", TranslationNET6.GetText2(400))
        Finally
            Schlüssel.Close()
            ' Removing the key again keeps later tests from inheriting the last GUI value.
            Registry.LocalMachine.DeleteSubKeyTree("Software\Solvaren\BELSATEC.NET", False)
        End Try
    End Sub

    <Fact>
    Public Sub Übersetzer_nennt_nur_für_Englisch_eine_Zeile()
        Assert.Equal("TranslationNET6: Jan Novak and Lena Ford", TranslationNET6.Übersetzer("enu"))
        ' Only English has a credit line; German gives an empty string.
        Assert.Equal("", TranslationNET6.Übersetzer("DEU"))
    End Sub

End Class
