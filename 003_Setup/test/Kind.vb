''' <summary>
''' Child process of the tests: opens the setup window in this process and clicks Next or End, which
''' end the process with VB's End. "weiter <program folder> <0|1 portable> <0 English|1 German>" or "ende".
''' Reaching the end of Main means the window did not end the process: exit code 3.
''' </summary>
Module Kind

    Sub Main(Argumente As String())
        Dim Fenster As New Setup.frmSetup
        Fenster.Show()
        Application.DoEvents()
        If Argumente(0) = "weiter" Then
            Dim Sprache = Element(Of ComboBox)(Fenster, "cmbSprache")
            Sprache.Text = Sprache.Items(CInt(Argumente(3))).ToString
            Element(Of CheckBox)(Fenster, "chkPortable").Checked = (Argumente(2) = "1")
            Element(Of TextBox)(Fenster, "txtProgrammverzeichnis").Text = Argumente(1)
            Element(Of Button)(Fenster, "btnWeiter").PerformClick()
        Else
            Element(Of Button)(Fenster, "btnEnde").PerformClick()
        End If
        Console.WriteLine("kein Ende")
        Environment.Exit(3)
    End Sub

    ''' <summary>The control of the window with that name.</summary>
    Function Element(Of T As Control)(Fenster As Form, Name As String) As T
        Return CType(Fenster.Controls.Find(Name, True)(0), T)
    End Function

End Module
