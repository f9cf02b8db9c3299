Imports System.IO
Module Module1

    ''' <summary>
    ''' Starts BELSATEC.exe from this program's folder and then ends at once.
    ''' </summary>
    Public Sub Main()

        Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "BELSATEC.exe"))
        End

    End Sub

End Module
