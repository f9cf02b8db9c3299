Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>The setup window as a user runs it, under Xvfb.</summary>
Public Class frmSetupTests
    Implements IDisposable

    ''' <summary>
    ''' Fresh folders stand in for the user profile and program files. Their paths are the expected
    ''' roots of the default program folders.
    ''' </summary>
    Private ReadOnly Benutzer As String = NeuerOrdner("userprofile")
    Private ReadOnly Programme As String = NeuerOrdner("programfiles")
    Private ReadOnly Fenster As Setup.frmSetup

    ''' <summary>
    ''' The environment variables and the English UI culture are set before frmSetup is built,
    ''' because the window derives its defaults from them. Tests that need German change the culture
    ''' before Öffnen.
    ''' </summary>
    Public Sub New()
        Environment.SetEnvironmentVariable("userprofile", Benutzer)
        Environment.SetEnvironmentVariable("programfiles", Programme)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Fenster = New Setup.frmSetup
    End Sub

    ''' <summary>
    ''' Disposes the window after each test, so no form outlives its test instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Fenster.Dispose()
    End Sub

    ''' <summary>
    ''' Searches child controls recursively by name and casts the first match. A missing name throws
    ''' on the empty result.
    ''' </summary>
    Private Function Element(Of T As Control)(Name As String) As T
        Return Kind.Element(Of T)(Fenster, Name)
    End Function

    ''' <summary>
    ''' DoEvents runs the pending messages after Show, so the window's load handling is done before
    ''' anything is read.
    ''' </summary>
    Private Sub Öffnen()
        Fenster.Show()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Öffnen_zeigt_Sprachliste_und_portable_Vorgaben()
        Öffnen()
        Dim Sprache = Element(Of ComboBox)("cmbSprache")
        ' The list holds exactly two cultures, English first and German second. Index 0 and 1 are
        ' what Kind's language argument and the other tests select.
        Assert.Equal({New CultureInfo(1033).DisplayName, New CultureInfo(1031).DisplayName}, Sprache.Items.Cast(Of String).ToArray())
        Assert.Equal(0, Sprache.SelectedIndex)
        Assert.Equal("&Next", Element(Of Button)("btnWeiter").Text)
        ' Portable is the default: the program folder is Downloads under the user profile, and the
        ' update folder is that plus "Updates", locked while portable.
        Assert.True(Element(Of CheckBox)("chkPortable").Checked)
        Dim Programmordner As String = Path.Combine(Benutzer, "Downloads", "BELSATEC")
        Assert.Equal(Programmordner, Element(Of TextBox)("txtProgrammverzeichnis").Text)
        Assert.Equal(Path.Combine(Programmordner, "Updates"), Element(Of TextBox)("txtUpdateverzeichnis").Text)
        Assert.False(Element(Of TextBox)("txtUpdateverzeichnis").Enabled)
    End Sub

    <Fact>
    Public Sub Öffnen_mit_deutscher_Oberfläche_wählt_Deutsch()
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("de-DE")
        Öffnen()
        ' Under a German UI culture the window preselects index 1 and shows German labels.
        Assert.Equal(1, Element(Of ComboBox)("cmbSprache").SelectedIndex)
        Assert.Equal("Programmverzeichnis:", Element(Of Label)("lblProgrammverzeichnis").Text)
    End Sub

    <Fact>
    Public Sub Sprache_Portable_und_Programmordner_ändern_die_Anzeige()
        Öffnen()
        Dim Sprache = Element(Of ComboBox)("cmbSprache")
        ' Setting Text to an item's string selects that item, which relabels every control.
        Sprache.Text = Sprache.Items(1).ToString
        Assert.Equal({"Sprache:", "Programmverzeichnis:", "Updateverzeichnis:", "&Ende", "&Weiter", "Als Portable verwenden"},
                     {Element(Of Label)("lblSprache").Text, Element(Of Label)("lblProgrammverzeichnis").Text, Element(Of Label)("lblUpdateverzeichnis").Text,
                      Element(Of Button)("btnEnde").Text, Element(Of Button)("btnWeiter").Text, Element(Of CheckBox)("chkPortable").Text})
        Sprache.Text = Sprache.Items(0).ToString
        Assert.Equal("Installation path:", Element(Of Label)("lblProgrammverzeichnis").Text)

        Dim Programm = Element(Of TextBox)("txtProgrammverzeichnis")
        Dim Update = Element(Of TextBox)("txtUpdateverzeichnis")
        ' Without portable, the program folder moves under program files and the update folder
        ' becomes a fixed, editable path.
        Element(Of CheckBox)("chkPortable").Checked = False
        Assert.Equal(Path.Combine(Programme, "BELSATEC"), Programm.Text)
        Assert.Equal("C:\Updates", Update.Text)
        Assert.True(Update.Enabled)

        ' Leaving the program box sets the update folder, also outside portable mode.
        Programm.Focus()
        ' The update folder follows only when focus leaves the program box. DoEvents lets that
        ' event run before the check.
        Programm.Text = "/daten/prog"
        Update.Focus()
        Application.DoEvents()
        Assert.Equal(Path.Combine("/daten/prog", "Updates"), Update.Text)
    End Sub

    <Fact>
    Public Sub Ordnerknöpfe_übernehmen_den_gewählten_Ordner()
        Öffnen()
        Dim Gewählt As String = NeuerOrdner("gewaehlt")
        Dim Beschreibung As String = Nothing
        ' Answers the folder dialog with Gewählt and OK, as a user picking that folder.
        Dim Wählen As Func(Of Form, Boolean) =
            Function(Dialog)
                ' Mono's folder dialog form keeps its FolderBrowserDialog in the field "owner".
                ' Any other form is left alone, and the dialog's own OK button closes it with the
                ' chosen path.
                Dim Besitzer = TryCast(Feld(Dialog, "owner"), FolderBrowserDialog)
                If Besitzer Is Nothing Then Return False
                Beschreibung = Besitzer.Description
                Besitzer.SelectedPath = Gewählt
                CType(Feld(Besitzer, "okButton"), Button).PerformClick()
                Return True
            End Function

        ' The answer is registered before the click, because the dialog is modal and PerformClick
        ' returns only once it closes.
        Antworten(Wählen)
        Element(Of Button)("btnProgrammverzeichnis").PerformClick()
        Assert.Equal("Please specify the target folder where the files should be stored.", Beschreibung)
        Assert.Equal(Gewählt, Element(Of TextBox)("txtProgrammverzeichnis").Text)
        ' Portable: the update folder follows the program folder.
        Assert.Equal(Path.Combine(Gewählt, "Updates"), Element(Of TextBox)("txtUpdateverzeichnis").Text)

        ' With portable off, the update button fills the update folder with the chosen path
        ' instead of deriving it.
        Element(Of CheckBox)("chkPortable").Checked = False
        Antworten(Wählen)
        Element(Of Button)("btnUpdateverzeichnis").PerformClick()
        Assert.Equal(Gewählt, Element(Of TextBox)("txtUpdateverzeichnis").Text)
    End Sub

    <Fact>
    Public Sub Weiter_weist_einen_Ordner_mit_BELSATEC_exe_in_der_gewählten_Sprache_ab()
        Öffnen()
        ' A program folder that already holds the main executable is refused, with the message in
        ' the language chosen in the list.
        Dim Ordner As String = NeuerOrdner("vorhanden")
        File.WriteAllText(Path.Combine(Ordner, "BELSATEC.exe"), "")
        Dim Sprache = Element(Of ComboBox)("cmbSprache")
        Sprache.Text = Sprache.Items(1).ToString
        Element(Of TextBox)("txtProgrammverzeichnis").Text = Ordner
        Dim Meldung As String = Nothing
        Dim Lesen As Func(Of Form, Boolean) =
            Function(Box)
                ' Keeps the message box text and closes the box, so the blocked click can return.
                If Box.GetType().Name <> "MessageBoxForm" Then Return False
                Meldung = CStr(Feld(Box, "msgbox_text"))
                Box.Close()
                Return True
            End Function
        Antworten(Lesen)
        Element(Of Button)("btnWeiter").PerformClick()
        Assert.Equal("Aus technischen Gründen kann nicht das gleiche Programmverzeichnis verwendet werden. Bitte wählen Sie ein anderes Verzeichnis.", Meldung)
        ' The window is still shown, meaning Next stopped and did not go on to the write and
        ' start.
        Assert.True(Fenster.Visible)

        ' A folder in the place of Parameter.txt beside Setup: the file cannot be written, and the user is told.
        Dim Sperre As String = Directory.CreateDirectory(Path.Combine(AusgabeOrdner(), "Parameter.txt")).FullName
        ' A directory named Parameter.txt beside Setup makes writing that file fail. Finally
        ' removes it again, whatever the asserts do.
        Try
            Element(Of TextBox)("txtProgrammverzeichnis").Text = NeuerOrdner("ziel")
            Meldung = Nothing
            Antworten(Lesen)
            Element(Of Button)("btnWeiter").PerformClick()
            Assert.Contains("Parameter.txt", Meldung)
            Assert.True(Fenster.Visible)
        Finally
            Directory.Delete(Sperre)
        End Try
    End Sub

    <Theory>
    <InlineData("1", "0", "ENU;1033")>
    <InlineData("0", "1", "DEU;1031")>
    Public Sub Weiter_schreibt_Parameter_txt_startet_BELSATEC_und_endet(Portable As String, Deutsch As String, Sprachfeld As String)
        ' The child ends through End and writes beside its executable, so it runs from a private
        ' copy of the output.
        Dim Ordner As String = AusgabeKopieren("setup")
        ' The main program is not in this repository: its stand-in (stubs/BELSATEC) records its start in BELSATEC.log.
        Dim Programmordner As String = Path.Combine(Ordner, "ziel")

        ' Kind's arguments are the program folder, the portable flag and the language index.
        Dim Ergebnis = TestKit.Kind(Path.Combine(Ordner, "Setup.Tests.exe"), "weiter """ & Programmordner & """ " & Portable & " " & Deutsch, Ordner)

        Assert.True(Ergebnis.Item1 = 0, Ergebnis.Item2)
        ' Kind sets the program box without leaving it, so the update folder keeps its default:
        ' the portable Downloads path or C:\Updates.
        Dim Update As String = If(Portable = "1", Path.Combine(Benutzer, "Downloads", "BELSATEC", "Updates"), "C:\Updates")
        ' Exactly one line is expected, holding program folder, update folder, language field and
        ' portable flag, separated by commas.
        Assert.Equal({Programmordner & "," & Update & "," & Sprachfeld & "," & Portable}, File.ReadAllLines(Path.Combine(Ordner, "Parameter.txt")))
        ' The main program starts in its own process, so its log is polled for up to ten seconds.
        Dim Bis As Date = Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Ordner, "BELSATEC.log")) OrElse Now > Bis
            Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(Path.Combine(Ordner, "BELSATEC.log")))
    End Sub

    <Fact>
    Public Sub Ende_beendet_Setup()
        Dim Ordner As String = AusgabeKopieren("setup")
        Dim Ergebnis = TestKit.Kind(Path.Combine(Ordner, "Setup.Tests.exe"), "ende", Ordner)
        Assert.True(Ergebnis.Item1 = 0, Ergebnis.Item2)
        ' End leaves no Parameter.txt behind.
        Assert.False(File.Exists(Path.Combine(Ordner, "Parameter.txt")))
    End Sub

End Class
