''' <summary>
''' Helpers the classes of this library create for themselves; each hands on to the way the
''' SelleTro module does the same work.
''' </summary>
Public Class Tools

    Public Function DeleteDoublicates(Of Type)(oList As List(Of Type)) As List(Of Type)
        Return SelleTro.DeleteDoublicates(oList)
    End Function

    ''' <summary>
    ''' Runs Programm with Argumente hidden and waits until it ends.
    ''' </summary>
    Public Sub ProgrammAusführen(Programm As String, Argumente As String)
        Dim Ausführen As New ProcessStartInfo With {.FileName = Programm, .Arguments = Argumente, .CreateNoWindow = True, .UseShellExecute = True, .WindowStyle = ProcessWindowStyle.Hidden}
        Process.Start(Ausführen).WaitForExit()
    End Sub

End Class
