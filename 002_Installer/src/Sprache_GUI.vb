' Loads the installer's interface texts for the current system language into the shared
' SpracheGuiArray. The language key comes from SpracheDiesesSystem, so it must be set before
' SpracheGUIinArrayEinlesen runs. The method then cuts the array down to the 38 filled entries.
Option Explicit On
Option Strict On

Imports LangInstaller


Public Class Sprache_GUI

    Private SpracheGUI As New LangInstaller.TranslationOfflineInstaller

    Public Sub New()

    End Sub

    Public Sub SpracheGUIinArrayEinlesen()
        ' Slot numbers do not follow the text IDs. Slots 0 to 9 take IDs 17, 15, 16 and 18 to 24,
        ' so slot 1 holds ID 15 and slot 3 holds ID 18.
        SpracheGuiArray(0) = SpracheGUI.GetText(SpracheDiesesSystem, 17)
        SpracheGuiArray(1) = SpracheGUI.GetText(SpracheDiesesSystem, 15)
        SpracheGuiArray(2) = SpracheGUI.GetText(SpracheDiesesSystem, 16)
        SpracheGuiArray(3) = SpracheGUI.GetText(SpracheDiesesSystem, 18)
        SpracheGuiArray(4) = SpracheGUI.GetText(SpracheDiesesSystem, 19)
        SpracheGuiArray(5) = SpracheGUI.GetText(SpracheDiesesSystem, 20)
        SpracheGuiArray(6) = SpracheGUI.GetText(SpracheDiesesSystem, 21)
        SpracheGuiArray(7) = SpracheGUI.GetText(SpracheDiesesSystem, 22)
        SpracheGuiArray(8) = SpracheGUI.GetText(SpracheDiesesSystem, 23)
        SpracheGuiArray(9) = SpracheGUI.GetText(SpracheDiesesSystem, 24)
        ' Slots 10 to 19 take IDs 31 to 40 in order, so slot n holds ID n + 21.
        SpracheGuiArray(10) = SpracheGUI.GetText(SpracheDiesesSystem, 31)
        SpracheGuiArray(11) = SpracheGUI.GetText(SpracheDiesesSystem, 32)
        SpracheGuiArray(12) = SpracheGUI.GetText(SpracheDiesesSystem, 33)
        SpracheGuiArray(13) = SpracheGUI.GetText(SpracheDiesesSystem, 34)
        SpracheGuiArray(14) = SpracheGUI.GetText(SpracheDiesesSystem, 35)
        SpracheGuiArray(15) = SpracheGUI.GetText(SpracheDiesesSystem, 36)
        SpracheGuiArray(16) = SpracheGUI.GetText(SpracheDiesesSystem, 37)
        SpracheGuiArray(17) = SpracheGUI.GetText(SpracheDiesesSystem, 38)
        SpracheGuiArray(18) = SpracheGUI.GetText(SpracheDiesesSystem, 39)
        SpracheGuiArray(19) = SpracheGUI.GetText(SpracheDiesesSystem, 40)
        ' Slots 20 to 28 take IDs 1 to 9, so slot n holds ID n - 19.
        SpracheGuiArray(20) = SpracheGUI.GetText(SpracheDiesesSystem, 1)
        SpracheGuiArray(21) = SpracheGUI.GetText(SpracheDiesesSystem, 2)
        SpracheGuiArray(22) = SpracheGUI.GetText(SpracheDiesesSystem, 3)
        SpracheGuiArray(23) = SpracheGUI.GetText(SpracheDiesesSystem, 4)
        SpracheGuiArray(24) = SpracheGUI.GetText(SpracheDiesesSystem, 5)
        SpracheGuiArray(25) = SpracheGUI.GetText(SpracheDiesesSystem, 6)
        SpracheGuiArray(26) = SpracheGUI.GetText(SpracheDiesesSystem, 7)
        SpracheGuiArray(27) = SpracheGUI.GetText(SpracheDiesesSystem, 8)
        SpracheGuiArray(28) = SpracheGUI.GetText(SpracheDiesesSystem, 9)
        ' Slot 29 comes from Übersetzer rather than from a numbered text.
        SpracheGuiArray(29) = SpracheGUI.Übersetzer(SpracheDiesesSystem)
        ' Slots 30 to 35 take IDs 25 to 30 (slot n holds ID n - 5). Slots 36 and 37 take IDs 112
        ' and 113.
        SpracheGuiArray(30) = SpracheGUI.GetText(SpracheDiesesSystem, 25)
        SpracheGuiArray(31) = SpracheGUI.GetText(SpracheDiesesSystem, 26)
        SpracheGuiArray(32) = SpracheGUI.GetText(SpracheDiesesSystem, 27)
        SpracheGuiArray(33) = SpracheGUI.GetText(SpracheDiesesSystem, 28)
        SpracheGuiArray(34) = SpracheGUI.GetText(SpracheDiesesSystem, 29)
        SpracheGuiArray(35) = SpracheGUI.GetText(SpracheDiesesSystem, 30)
        SpracheGuiArray(36) = SpracheGUI.GetText(SpracheDiesesSystem, 112)
        SpracheGuiArray(37) = SpracheGUI.GetText(SpracheDiesesSystem, 113)


        ' Drops slots 38 to 999, so later code sees Length 38. A repeat call still works because
        ' it writes only to indices 0 to 37.
        System.Array.Resize(SpracheGuiArray, 38)
    End Sub
End Class
