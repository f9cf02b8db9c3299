Option Explicit On
Option Strict On

Imports System.Management

Public Class WMIQuery


    Public Function LokaleWMIAbfrage(ByVal QueryString As String, ByVal GesuchteInformation As String) As String
        Try

            ' Only the first matching object is read; with no match or an error the function
            ' returns Nothing. Searcher, results and object are disposed on leaving.
            Using WMIObjekt As New ManagementObjectSearcher(QueryString), Ergebnisse As ManagementObjectCollection = WMIObjekt.Get
                For Each Objekt As ManagementObject In Ergebnisse
                    Using Objekt
                        LokaleWMIAbfrage = Objekt.Item(GesuchteInformation).ToString
                    End Using
                    Exit For
                Next Objekt
            End Using
        Catch ex As Exception
            ' Errors are only shown to the user, never rethrown, so callers must handle a Nothing
            ' result.
            MsgBox(ex.Message, MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Information")
        End Try

    End Function

End Class
