''' <summary>
''' The splash window shown while the installer starts: its title and the progress that
''' SetProgress reports.
''' </summary>
Public Class frmBegrüßung
    Inherits Form

    Friend Label1 As New Label
    Friend ProgressBar1 As New ProgressBar

    Public Sub New()
        Name = "frmBegrüßung"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        ClientSize = New Size(320, 70)
        Label1.SetBounds(12, 12, 296, 20)
        Label1.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold)
        Label1.Text = SpracheGuiArray(20)
        ProgressBar1.SetBounds(12, 38, 296, 20)
        Controls.Add(Label1)
        Controls.Add(ProgressBar1)
    End Sub

End Class
