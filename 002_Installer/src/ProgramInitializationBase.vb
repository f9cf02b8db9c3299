''' <summary>
''' A program start with a splash window: shows the splash, runs DoProgramInitialization (which
''' reports its progress through SetProgress), closes the splash and runs the main window until
''' the program ends.
''' </summary>
Public MustInherit Class ProgramInitializationBase

    Private ReadOnly Splash As Form

    Public Sub New(ByVal splashscreen As Form, ByVal mainwindow As Form)
        Splash = splashscreen
        Splash.Show()
        DoProgramInitialization()
        Splash.Close()
        Application.Run(mainwindow)
    End Sub

    Protected MustOverride Sub DoProgramInitialization()

    ''' <summary>Shows Prozent (0 to 100) on the splash window's progress bar.</summary>
    Protected Sub SetProgress(ByVal Prozent As Integer)
        For Each Balken As ProgressBar In Splash.Controls.OfType(Of ProgressBar)()
            Balken.Value = Prozent
        Next
        Application.DoEvents()
    End Sub

End Class
