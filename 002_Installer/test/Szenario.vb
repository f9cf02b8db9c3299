Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Installer
Imports Microsoft.Win32

''' <summary>
''' Entry of the test program as a child process, started in a program folder the test made (a copy
''' of this build output): "setzen Name=Wert ..." and "lesen" set and print the registry values the
''' Installer uses; any other scenario starts the Installer through frmWillkommen.Main and plays it.
''' </summary>
Module Szenario

    Private ReadOnly Gesehen As New List(Of String)

    Public Sub Main(Argumente As String())
        Select Case Argumente(0)
            Case "setzen"
                For Each Paar As String In Argumente.Skip(1)
                    Dim Teile As String() = Paar.Split("="c)
                    Registry.LocalMachine.CreateSubKey(Schlüssel(Teile(0))).SetValue(Wertname(Teile(0)), Teile(1))
                Next
            Case "lesen"
                For Each Name As String In {"GUI", "Phase", "PfadInstallation", "Run", "RunOnce"}
                    Dim Key As RegistryKey = Registry.LocalMachine.OpenSubKey(Schlüssel(Name))
                    Console.WriteLine(Name & "=" & If(Key Is Nothing, "", CStr(Key.GetValue(Wertname(Name)))))
                Next
            Case Else
                ' Notes each window in the order it opens, the short-lived splash included.
                Dim Wächter As New Thread(Sub()
                                              Do
                                                  Try
                                                      For Each Fenster As Form In Application.OpenForms
                                                          If Not Gesehen.Contains(Fenster.Name) Then Gesehen.Add(Fenster.Name)
                                                      Next
                                                  Catch ex As Exception
                                                  End Try
                                                  Thread.Sleep(1)
                                              Loop
                                          End Sub)
                Wächter.IsBackground = True
                Wächter.Start()
                Dim Takt As New System.Windows.Forms.Timer With {.Interval = 300}
                AddHandler Takt.Tick, Sub()
                                          Try
                                              Schritt(Argumente)
                                          Catch ex As Exception
                                              Console.WriteLine(ex.ToString)
                                              Environment.Exit(3)
                                          End Try
                                      End Sub
                Takt.Start()
                ' Without administrator rights the welcome window tells so at its start.
                If Argumente(0) = "keinadmin" Then JaAntworten()
                frmWillkommen.Main()
        End Select
    End Sub

    Private Function Schlüssel(Name As String) As String
        If Name.StartsWith("Run") Then Return "SOFTWARE\Microsoft\Windows\CurrentVersion\" & Name
        Return "Software\Solvaren\BELSATEC.NET"
    End Function

    Private Function Wertname(Name As String) As String
        Return If(Name.StartsWith("Run"), "BELSATEC", Name)
    End Function

    ''' <summary>One tick: acts on the window that is open now.</summary>
    Private Sub Schritt(Argumente As String())
        Dim Offen As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Visible).ToList()
        If Offen.Count = 0 Then Return
        Dim Fenster As Form = Offen.Last()
        Select Case Argumente(0) & "/" & Fenster.Name
            Case "zeigen/frmWillkommen", "zeigen/frmInstallation"
                Console.WriteLine("Fenster=" & String.Join(">", Gesehen))
                Console.WriteLine("Text=" & Fenster.Text)
                For Each Element As Control In Fenster.Controls
                    Console.WriteLine(Element.Name & "=" & Element.Text)
                Next
                Console.WriteLine("Passiv=" & IsPassiveInstallation)
                Console.WriteLine("Wiederherstellungspunkt=" & Austausch_Modulübergreifend.WiederherstellungspunktAnlegen)
                Environment.Exit(0)
            Case "weiter/frmWillkommen"
                Dim Willkommen As frmWillkommen = DirectCast(Fenster, frmWillkommen)
                Willkommen.chkWiederherstellungspunkt.Checked = Not Argumente.Contains("ohne")
                Willkommen.Button1.PerformClick()
            Case "weiter/frmÜbersicht"
                Dim Übersicht As frmÜbersicht = DirectCast(Fenster, frmÜbersicht)
                Console.WriteLine("Text=" & Übersicht.Text)
                For Each Eintrag As Object In Übersicht.lstEinträge.Items
                    Console.WriteLine("Eintrag=" & Eintrag.ToString)
                Next
                Console.WriteLine("Anzahl=" & AnzSP & "," & AnzPrereq & "," & AnzUpdate)
                Console.WriteLine("Wiederherstellungspunkt=" & Austausch_Modulübergreifend.WiederherstellungspunktAnlegen)
                Dim Protokoll As New EventLog("Application")
                Console.WriteLine("Protokoll=" & Protokoll.Entries(Protokoll.Entries.Count - 1).Message)
                Übersicht.btnEnde.PerformClick()
            Case "ende/frmWillkommen"
                ' The start has already removed an older Run value; this one stands for a value
                ' written while the window is open.
                Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run\").SetValue("BELSATEC", "x")
                DirectCast(Fenster, frmWillkommen).Button2.PerformClick()
            Case "abbruch/frmInstallation"
                ' The picture's question, answered Yes.
                If Gefragt Then Return
                Gefragt = True
                JaAntworten()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(DirectCast(Fenster, frmInstallation).PictureBox1, {EventArgs.Empty})
            Case "problem/frmWillkommen"
                ' The third button's question (text 111), answered Yes.
                If Gefragt Then Return
                Gefragt = True
                JaAntworten()
                DirectCast(Fenster, frmWillkommen).Button3.PerformClick()
        End Select
    End Sub

    Private Gefragt As Boolean

    ''' <summary>Prints the next message box's text and answers it with Yes.</summary>
    Private Sub JaAntworten()
        Antworten(Function(Box)
                      If Box.GetType().Name <> "MessageBoxForm" Then Return False
                      Console.WriteLine("Frage=" & CStr(Feld(Box, "msgbox_text")))
                      Box.DialogResult = DialogResult.Yes
                      Return True
                  End Function)
    End Sub

End Module
