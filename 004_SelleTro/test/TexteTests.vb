Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' GetText10 takes the language from the value GUI: DEU and ENU pick their table, FRA gives
''' "Fehler", and a missing key gives English.
''' </summary>
Public Class TexteTests

    <Fact>
    Public Sub GetText10_folgt_dem_Registrywert_GUI()
        Vorbereiten("GUI", "DEU;1031")
        Assert.Equal("wurde gelöscht.", GetText10(1))
        Assert.Equal("Keine Angabe", GetText10(99))
        Vorbereiten("GUI", "ENU;1033")
        Assert.Equal("was deleted.", GetText10(1))
        Assert.Equal("Not specified", GetText10(99))
        Vorbereiten("GUI", "FRA;1036")
        Assert.Equal("Fehler", GetText10(1))
        ' Without the key: English.
        Registry.LocalMachine.DeleteSubKeyTree(Schlüssel, False)
        Assert.Equal("was hidden.", GetText10(3))
    End Sub

End Class
