Imports System.IO
Imports Xunit

''' <summary>Job 7: EreignisprotokollAuflisten lists what EventLog10 wrote (MONO_EVENTLOG_TYPE=local:folder).</summary>
Public Class ProtokollTests

    <Fact>
    Public Sub EreignisprotokollAuflisten_schreibt_die_Einträge_neueste_zuerst()
        Using Umgebung As New Lauf()
            ' Clearing the Application log first ensures that only the three entries written here
            ' are listed; otherwise entries from earlier runs would also appear in the file.
            If Diagnostics.EventLog.Exists("Application") Then
                Using Anwendung As New Diagnostics.EventLog("Application")
                    Anwendung.Clear()
                End Using
            End If
            EventLog10("erste")
            EventLog10("zweite")
            EventLog10("dritte")
            Assert.Equal("ok", EreignisprotokollAuflisten())
            Dim Zeilen As String() = File.ReadAllLines(Path.Combine(Umgebung.Temp, "Protokoll.txt"))
            ' Each line has the form "date;message". Taking the text after the first ";" and
            ' comparing the sequence checks that the newest entry comes first.
            Assert.Equal({"dritte", "zweite", "erste"}, Zeilen.Select(Function(z) z.Substring(z.IndexOf(";"c) + 1)))
            ' The part before the first ";" must parse as a date.
            Assert.All(Zeilen, Sub(z) Assert.True(IsDate(z.Substring(0, z.IndexOf(";"c)))))
        End Using
    End Sub

End Class
