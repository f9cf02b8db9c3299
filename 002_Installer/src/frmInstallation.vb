Option Explicit On
Option Strict On

Imports LangInstaller


Public Class frmInstallation
    Dim Sprache As New LangInstaller.TranslationOfflineInstaller

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim Antwort As MsgBoxResult

        ' SystemModal keeps this Yes/No question above other windows until the user answers it.
        Antwort = MsgBox("Möchten Sie die Installation abbrechen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Information")

        ' Yes starts the cancel, No leaves the dialog.
        If Antwort = vbYes Then
            ' A new Installation object is created only after a Yes, so Abbruch never runs when
            ' the user declines.
            Dim AbbruchSub As New Installation
            AbbruchSub.Abbruch()
        End If

        If Antwort = vbNo Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Slots 30 to 35 must already be filled by SpracheGUIinArrayEinlesen.
    ''' </summary>
    Private Sub frmInstallation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Label numbers do not follow slot order: Label2 takes slot 30, Label1 slot 31 and Label7
        ' slot 34, so reordering these assignments changes which text shows where.
        Label2.Text = SpracheGuiArray(30)
        Label1.Text = SpracheGuiArray(31)
        Label3.Text = SpracheGuiArray(32)
        Label4.Text = SpracheGuiArray(33)
        Label7.Text = SpracheGuiArray(34)
        Label5.Text = SpracheGuiArray(35)
    End Sub
End Class
