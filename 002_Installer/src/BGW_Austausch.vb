''' <summary>
''' Choices handed on from the installer's windows to the installation.
''' </summary>
Public Class BGW_Austausch
    Public WiederherstellungspunktAnlegen As Boolean
End Class
