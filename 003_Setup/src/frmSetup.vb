''' <summary>
''' Setup form that writes Parameter.txt beside this program and then starts BELSATEC.exe from the same
''' folder.
''' </summary>
Public Class frmSetup
    ''' <summary>
    ''' Holds "DE" or "EN" and is set only by cmbSprache_SelectedIndexChanged. The folder dialogs
    ''' read it for their text, and btnWeiter_Click reads it for the language field of
    ''' Parameter.txt. If neither value has been set, those steps add nothing.
    ''' </summary>
    Private _sprache As String
    ''' <summary>
    ''' Default program folder for portable use. chkPortable_CheckedChanged puts it in the program
    ''' folder box when the box is checked.
    ''' </summary>
    Private _vorschlagswertprogrammverzeichnisportable As String
    Private _vorschlagswertupdateverzeichnisportable As String
    ''' <summary>
    ''' Defaults for a normal install: the Program Files folder plus BELSATEC, and C:\Updates.
    ''' chkPortable_CheckedChanged restores both when portable is unchecked.
    ''' </summary>
    Private _vorschlagswertprogrammverzeichnis As String
    Private _vorschlagswertupdateverzeichnis As String

    Private Sub frmSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        _vorschlagswertprogrammverzeichnisportable = System.IO.Path.Combine(System.Environment.GetEnvironmentVariable("userprofile").ToString, "Downloads", "BELSATEC")
        _vorschlagswertupdateverzeichnisportable = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "BELSATEC", "Updates")
        _vorschlagswertprogrammverzeichnis = System.IO.Path.Combine(System.Environment.GetEnvironmentVariable("programfiles").ToString,"BELSATEC")
        _vorschlagswertupdateverzeichnis = "C:\Updates"
        Me.Text = "Get WSUS Content .NET " & My.Application.Info.Version.ToString & " - Setup"
        txtProgrammverzeichnis.Text = _vorschlagswertprogrammverzeichnis
        txtUpdateverzeichnis.Text = _vorschlagswertupdateverzeichnis

        ' The order of these language IDs sets the order of the combo items: index 0 is English
        ' (1033) and index 1 is German (1031). The UI culture check below relies on that order.
        ' For each ID, every culture is scanned and the matching DisplayName is added.
        Dim sprachliste As String() = {"1033", "1031"}
        Dim cultureInfo As Globalization.CultureInfo

        For Each sprachkennung As String In sprachliste

            For Each cultureInfo In Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.AllCultures)

                If sprachkennung = cultureInfo.LCID.ToString Then
                    cmbSprache.Items.Add(cultureInfo.DisplayName)

                End If

            Next

        Next

        ' A German UI language selects item 1 and any other language selects item 0. Setting the
        ' text selects the matching item, so cmbSprache_SelectedIndexChanged runs and sets
        ' _sprache and the captions.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.ThreeLetterISOLanguageName = "deu" Then
            cmbSprache.Text = cmbSprache.Items(1).ToString
        Else
            cmbSprache.Text = cmbSprache.Items(0).ToString

        End If

        ' When this changes the check box, chkPortable_CheckedChanged runs and replaces the two
        ' folder boxes filled above with the portable defaults.
        chkPortable.Checked = True

    End Sub


    ''' <summary>
    ''' End stops the whole application at once, without writing anything.
    ''' </summary>
    Private Sub btnEnde_Click(sender As Object, e As EventArgs) Handles btnEnde.Click
        End

    End Sub

    ''' <summary>
    ''' The selected display name is mapped back to its culture by scanning all cultures. LCID 1031
    ''' switches the captions to German and 1033 to English, and _sprache is set to match.
    ''' </summary>
    Private Sub cmbSprache_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSprache.SelectedIndexChanged
        Dim cultureInfo As Globalization.CultureInfo

        For Each cultureInfo In Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.AllCultures)

            If cmbSprache.Text = cultureInfo.DisplayName Then

                If cultureInfo.LCID = 1031 Then
                    lblSprache.Text = "Sprache:"
                    lblProgrammverzeichnis.Text = "Programmverzeichnis:"
                    lblUpdateverzeichnis.Text = "Updateverzeichnis:"
                    btnEnde.Text = "&Ende"
                    btnWeiter.Text = "&Weiter"
                    _sprache = "DE"
                    chkPortable.Text = "Als Portable verwenden"

                End If

                If cultureInfo.LCID = 1033 Then
                    lblSprache.Text = "Language:"
                    lblProgrammverzeichnis.Text = "Installation path:"
                    lblUpdateverzeichnis.Text = "Update folder:"
                    btnEnde.Text = "&End"
                    btnWeiter.Text = "&Next"
                    _sprache = "EN"
                    chkPortable.Text = "Use as a portable application"

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' When the dialog is cancelled, SelectedPath stays empty, so the program folder box keeps its
    ''' text.
    ''' </summary>
    Private Sub btnProgrammverzeichnis_Click(sender As Object, e As EventArgs) Handles btnProgrammverzeichnis.Click
        Dim ordnerdialog As FolderBrowserDialog = New FolderBrowserDialog
        If _sprache = "DE" Then
            ordnerdialog.Description = "Bitte geben Sie den Zielordner an, in dem die Programmdateien abgelegt werden sollen."
        End If

        If _sprache = "EN" Then
            ordnerdialog.Description = "Please specify the target folder where the files should be stored."
        End If

        ordnerdialog.ShowDialog()
        

        If ordnerdialog.SelectedPath <> "" Then
            txtProgrammverzeichnis.Text = ordnerdialog.SelectedPath

        End If

        ' This also runs after a cancelled dialog. In portable mode the update folder always
        ' follows the program folder, so choosing D:\Tools gives D:\Tools\Updates.
        If chkPortable.Checked = True Then
            txtUpdateverzeichnis.Enabled = False
            txtUpdateverzeichnis.Text = System.IO.Path.Combine(txtProgrammverzeichnis.Text, "Updates")

        End If

    End Sub

    Private Sub btnUpdateverzeichnis_Click(sender As Object, e As EventArgs) Handles btnUpdateverzeichnis.Click
        Dim ordnerdialog As FolderBrowserDialog = New FolderBrowserDialog
        If _sprache = "DE" Then
            ordnerdialog.Description = "Bitte geben Sie den Zielordner an, in dem die Updatedateien abgelegt werden sollen."
        End If

        If _sprache = "EN" Then
            ordnerdialog.Description = "Please specify the target folder where the updates should be stored."
        End If

        ordnerdialog.ShowDialog()

        If ordnerdialog.SelectedPath <> "" Then
            txtUpdateverzeichnis.Text = ordnerdialog.SelectedPath

        End If

    End Sub

    ''' <summary>
    ''' This either refuses the chosen folder or writes Parameter.txt, starts BELSATEC.exe and ends
    ''' the application.
    ''' </summary>
    Private Sub btnWeiter_Click(sender As Object, e As EventArgs) Handles btnWeiter.Click
        Dim parameterzeile As System.Text.StringBuilder
        Dim prüfungprogrammverzeichnis As String
        Dim cultureInfo As Globalization.CultureInfo

        ' A folder that already holds BELSATEC.exe is refused, and nothing is written or started.
        If System.IO.File.Exists(System.IO.Path.Combine(txtProgrammverzeichnis.Text, "BELSATEC.exe")) Then

            ' The refusal message is chosen by the culture of the selected language, in the same
            ' way as in cmbSprache_SelectedIndexChanged.
            For Each cultureInfo In Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.AllCultures)

                If cmbSprache.Text = cultureInfo.DisplayName Then

                    If cultureInfo.LCID = 1031 Then
                        prüfungprogrammverzeichnis = "Aus technischen Gründen kann nicht das gleiche Programmverzeichnis verwendet werden. Bitte wählen Sie ein anderes Verzeichnis."
                    End If

                    If cultureInfo.LCID = 1033 Then
                        prüfungprogrammverzeichnis = "For technical reasons, the same program directory cannot be used. Please select a different directory."
                    End If

                End If

            Next

            ' vbSystemModal keeps the message above other windows until it is confirmed.
            ' Afterwards the form stays open so another folder can be chosen.
            MsgBox(prüfungprogrammverzeichnis, vbInformation + vbSystemModal, "Information")

        Else


            ' Builds one line such as "C:\BELSATEC,C:\BELSATEC\Updates,ENU;1033,1". Fields are separated by
            ' commas, and the language field uses a semicolon inside it.
            parameterzeile = New System.Text.StringBuilder
            parameterzeile.Append(txtProgrammverzeichnis.Text)
            parameterzeile.Append(",")
            parameterzeile.Append(txtUpdateverzeichnis.Text)
            parameterzeile.Append(",")

            ' The language field is "DEU;1031" or "ENU;1033".
            If _sprache = "DE" Then
                parameterzeile.Append("DEU;1031")
            End If

            If _sprache = "EN" Then
                parameterzeile.Append("ENU;1033")
            End If

            ' The last field is 1 for portable and 0 otherwise. With the non-portable German
            ' defaults the line reads "C:\Program Files\BELSATEC,C:\Updates,DEU;1031,0".
            If chkPortable.Checked = True Then
                parameterzeile.Append(",")
                parameterzeile.Append("1")
            End If

            If chkPortable.Checked = False Then 
                parameterzeile.Append(",")
                parameterzeile.Append("0")
            End If

            Try
                ' False makes the writer overwrite any earlier Parameter.txt instead of appending
                ' to it. The file goes into this program's folder, not into the chosen program
                ' folder.
                Dim objwriter As New System.IO.StreamWriter(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Parameter.txt"), False)
                ' WriteLine takes the StringBuilder as an object, writes its text and adds a line
                ' break.
                objwriter.WriteLine(parameterzeile)
                objwriter.Flush()
                objwriter.Dispose()
                Try
                    ' BELSATEC.exe is started from this program's own folder, not from the chosen
                    ' program folder.
                    Dim Dateiname As String = My.Application.Info.DirectoryPath & "\BELSATEC.exe"
                    ' No command-line arguments are passed. The settings are handed over only
                    ' through Parameter.txt.
                    Dim Parameter As String = ""


                    Dim startInfo As New ProcessStartInfo()
                    startInfo.FileName = Dateiname
                    startInfo.Arguments = Parameter
                    ' With UseShellExecute set to True, the shell starts the file rather than a
                    ' direct process creation.
                    startInfo.UseShellExecute = True
                    startInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' The started process is not awaited. The End below runs whether or not the
                    ' start succeeded; a failed start is shown first.
                    Process.Start(startInfo)
                    startInfo = Nothing
                Catch ex As Exception
                    MsgBox(ex.Message, vbCritical + vbSystemModal, "Setup")
                End Try

                End
            Catch ex As Exception
                ' Parameter.txt could not be written: the user is told, and the window stays open.
                MsgBox(ex.Message, vbCritical + vbSystemModal, "Setup")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' In portable mode the program folder is set first, so the update folder is derived from the
    ''' new value, for example ...\Downloads\BELSATEC\Updates, and the update box is locked.
    ''' Unchecking unlocks the update box and restores both normal-install defaults.
    ''' </summary>
    Private Sub chkPortable_CheckedChanged(sender As Object, e As EventArgs) Handles chkPortable.CheckedChanged
       
        If chkPortable.Checked = True Then
            txtProgrammverzeichnis.Text = _vorschlagswertprogrammverzeichnisportable
            txtUpdateverzeichnis.Enabled = False
            txtUpdateverzeichnis.Text = System.IO.Path.Combine(txtProgrammverzeichnis.Text, "Updates")
        End If

        If chkPortable.Checked = False Then
            txtUpdateverzeichnis.Enabled = True
            txtUpdateverzeichnis.Text = _vorschlagswertupdateverzeichnis
            txtProgrammverzeichnis.Text = _vorschlagswertprogrammverzeichnis

        End If

    End Sub

    ''' <summary>
    ''' Leaving the program folder box always resets the update folder to its Updates subfolder,
    ''' whether or not portable is checked.
    ''' </summary>
    Private Sub txtProgrammverzeichnis_LostFocus(sender As Object, e As EventArgs) Handles txtProgrammverzeichnis.LostFocus
        
            txtUpdateverzeichnis.Text = System.IO.Path.Combine(txtProgrammverzeichnis.Text, "Updates")

    End Sub
End Class
