<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblSprache = New System.Windows.Forms.Label()
        Me.lblProgrammverzeichnis = New System.Windows.Forms.Label()
        Me.lblUpdateverzeichnis = New System.Windows.Forms.Label()
        Me.txtProgrammverzeichnis = New System.Windows.Forms.TextBox()
        Me.txtUpdateverzeichnis = New System.Windows.Forms.TextBox()
        Me.btnWeiter = New System.Windows.Forms.Button()
        Me.btnEnde = New System.Windows.Forms.Button()
        Me.cmbSprache = New System.Windows.Forms.ComboBox()
        Me.btnProgrammverzeichnis = New System.Windows.Forms.Button()
        Me.btnUpdateverzeichnis = New System.Windows.Forms.Button()
        Me.lblPortable = New System.Windows.Forms.Label()
        Me.chkPortable = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(4, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 107)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'lblSprache
        '
        Me.lblSprache.AutoSize = True
        Me.lblSprache.Location = New System.Drawing.Point(115, 19)
        Me.lblSprache.Name = "lblSprache"
        Me.lblSprache.Size = New System.Drawing.Size(50, 13)
        Me.lblSprache.TabIndex = 2
        Me.lblSprache.Text = "Sprache:"
        '
        'lblProgrammverzeichnis
        '
        Me.lblProgrammverzeichnis.AutoSize = True
        Me.lblProgrammverzeichnis.Location = New System.Drawing.Point(116, 50)
        Me.lblProgrammverzeichnis.Name = "lblProgrammverzeichnis"
        Me.lblProgrammverzeichnis.Size = New System.Drawing.Size(110, 13)
        Me.lblProgrammverzeichnis.TabIndex = 3
        Me.lblProgrammverzeichnis.Text = "Programmverzeichnis:"
        '
        'lblUpdateverzeichnis
        '
        Me.lblUpdateverzeichnis.AutoSize = True
        Me.lblUpdateverzeichnis.Location = New System.Drawing.Point(116, 81)
        Me.lblUpdateverzeichnis.Name = "lblUpdateverzeichnis"
        Me.lblUpdateverzeichnis.Size = New System.Drawing.Size(98, 13)
        Me.lblUpdateverzeichnis.TabIndex = 4
        Me.lblUpdateverzeichnis.Text = "Updateverzeichnis:"
        '
        'txtProgrammverzeichnis
        '
        Me.txtProgrammverzeichnis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProgrammverzeichnis.Location = New System.Drawing.Point(240, 49)
        Me.txtProgrammverzeichnis.Name = "txtProgrammverzeichnis"
        Me.txtProgrammverzeichnis.Size = New System.Drawing.Size(203, 20)
        Me.txtProgrammverzeichnis.TabIndex = 1
        '
        'txtUpdateverzeichnis
        '
        Me.txtUpdateverzeichnis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUpdateverzeichnis.Location = New System.Drawing.Point(240, 78)
        Me.txtUpdateverzeichnis.Name = "txtUpdateverzeichnis"
        Me.txtUpdateverzeichnis.Size = New System.Drawing.Size(203, 20)
        Me.txtUpdateverzeichnis.TabIndex = 3
        '
        'btnWeiter
        '
        Me.btnWeiter.Location = New System.Drawing.Point(240, 134)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(75, 23)
        Me.btnWeiter.TabIndex = 6
        Me.btnWeiter.Text = "&Weiter"
        Me.btnWeiter.UseVisualStyleBackColor = True
        '
        'btnEnde
        '
        Me.btnEnde.Location = New System.Drawing.Point(368, 134)
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Size = New System.Drawing.Size(75, 23)
        Me.btnEnde.TabIndex = 5
        Me.btnEnde.Text = "&Ende"
        Me.btnEnde.UseVisualStyleBackColor = True
        '
        'cmbSprache
        '
        Me.cmbSprache.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbSprache.FormattingEnabled = True
        Me.cmbSprache.Location = New System.Drawing.Point(240, 19)
        Me.cmbSprache.Name = "cmbSprache"
        Me.cmbSprache.Size = New System.Drawing.Size(203, 21)
        Me.cmbSprache.TabIndex = 0
        '
        'btnProgrammverzeichnis
        '
        Me.btnProgrammverzeichnis.Location = New System.Drawing.Point(453, 49)
        Me.btnProgrammverzeichnis.Name = "btnProgrammverzeichnis"
        Me.btnProgrammverzeichnis.Size = New System.Drawing.Size(34, 20)
        Me.btnProgrammverzeichnis.TabIndex = 2
        Me.btnProgrammverzeichnis.Text = "..."
        Me.btnProgrammverzeichnis.UseVisualStyleBackColor = True
        '
        'btnUpdateverzeichnis
        '
        Me.btnUpdateverzeichnis.Location = New System.Drawing.Point(453, 79)
        Me.btnUpdateverzeichnis.Name = "btnUpdateverzeichnis"
        Me.btnUpdateverzeichnis.Size = New System.Drawing.Size(34, 20)
        Me.btnUpdateverzeichnis.TabIndex = 4
        Me.btnUpdateverzeichnis.Text = "..."
        Me.btnUpdateverzeichnis.UseVisualStyleBackColor = True
        '
        'lblPortable
        '
        Me.lblPortable.AutoSize = True
        Me.lblPortable.Location = New System.Drawing.Point(116, 112)
        Me.lblPortable.Name = "lblPortable"
        Me.lblPortable.Size = New System.Drawing.Size(49, 13)
        Me.lblPortable.TabIndex = 7
        Me.lblPortable.Text = "Portable:"
        '
        'chkPortable
        '
        Me.chkPortable.AutoSize = True
        Me.chkPortable.Location = New System.Drawing.Point(240, 107)
        Me.chkPortable.Name = "chkPortable"
        Me.chkPortable.Size = New System.Drawing.Size(138, 17)
        Me.chkPortable.TabIndex = 8
        Me.chkPortable.Text = "Als Portable verwenden"
        Me.chkPortable.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 169)
        Me.Controls.Add(Me.chkPortable)
        Me.Controls.Add(Me.lblPortable)
        Me.Controls.Add(Me.btnUpdateverzeichnis)
        Me.Controls.Add(Me.btnProgrammverzeichnis)
        Me.Controls.Add(Me.cmbSprache)
        Me.Controls.Add(Me.btnEnde)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.txtUpdateverzeichnis)
        Me.Controls.Add(Me.txtProgrammverzeichnis)
        Me.Controls.Add(Me.lblUpdateverzeichnis)
        Me.Controls.Add(Me.lblProgrammverzeichnis)
        Me.Controls.Add(Me.lblSprache)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Get WSUS Content .NET 3.0.0.0 - Setup"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblSprache As System.Windows.Forms.Label
    Friend WithEvents lblProgrammverzeichnis As System.Windows.Forms.Label
    Friend WithEvents lblUpdateverzeichnis As System.Windows.Forms.Label
    Friend WithEvents txtProgrammverzeichnis As System.Windows.Forms.TextBox
    Friend WithEvents txtUpdateverzeichnis As System.Windows.Forms.TextBox
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnEnde As System.Windows.Forms.Button
    Friend WithEvents cmbSprache As System.Windows.Forms.ComboBox
    Friend WithEvents btnProgrammverzeichnis As System.Windows.Forms.Button
    Friend WithEvents btnUpdateverzeichnis As System.Windows.Forms.Button
    Friend WithEvents lblPortable As System.Windows.Forms.Label
    Friend WithEvents chkPortable As System.Windows.Forms.CheckBox

End Class
