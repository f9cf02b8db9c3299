''' <summary>
''' The overview after Next: the entries of the install lists SP.csv, Prereq.csv and Install.csv
''' in the program folder (lines "file;parameter;culture;OS folder"), by phase, counted into
''' AnzSP, AnzPrereq and AnzUpdate. End ends the program.
''' </summary>
Public Class frmÜbersicht
    Inherits Form

    Friend lstEinträge As New ListBox
    Friend WithEvents btnEnde As New Button
    Dim Sprache As New LangInstaller.TranslationOfflineInstaller

    Public Sub New()
        Name = "frmÜbersicht"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(543, 254)
        lstEinträge.SetBounds(12, 12, 519, 195)
        btnEnde.SetBounds(456, 219, 75, 23)
        Controls.Add(lstEinträge)
        Controls.Add(btnEnde)
    End Sub

    Private Sub frmÜbersicht_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Sprache.GetText(SpracheDiesesSystem, 114)
        btnEnde.Text = Sprache.GetText(SpracheDiesesSystem, 9)
        AnzSP = Auflisten("SP.csv", 115)
        AnzPrereq = Auflisten("Prereq.csv", 116)
        AnzUpdate = Auflisten("Install.csv", 117)
    End Sub

    ''' <summary>Lists the files of one install list under its heading and returns their number.</summary>
    Private Function Auflisten(Liste As String, Überschrift As Integer) As Integer
        Dim Dateien As New List(Of String)
        Dim Pfad As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, Liste)
        If System.IO.File.Exists(Pfad) Then
            For Each Zeile As String In System.IO.File.ReadAllLines(Pfad)
                If Zeile.Trim <> "" Then Dateien.Add(Split(Zeile, ";")(0))
            Next
        End If
        lstEinträge.Items.Add(Sprache.GetText(SpracheDiesesSystem, Überschrift) & " (" & Dateien.Count & ")")
        For Each Datei As String In Dateien
            lstEinträge.Items.Add("    " & Datei)
        Next
        Return Dateien.Count
    End Function

    Private Sub btnEnde_Click(sender As Object, e As EventArgs) Handles btnEnde.Click
        End
    End Sub

End Class
