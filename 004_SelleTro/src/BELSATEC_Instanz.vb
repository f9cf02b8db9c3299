Imports System.IO

''' <summary>
''' The main program's shared state. The folder and file values are read again on each use from
''' the registry values the rest of this library reads: HKLM\Software\Solvaren\BELSATEC.NET value
''' Ziel and HKLM\SOFTWARE\Microsoft\Update Services\Server\Setup value VersionString.
''' </summary>
Public Class BELSATEC_Instanz

    ''' <summary>
    ''' Rows that ScanSoftware appends, separated by carriage returns.
    ''' </summary>
    Public Shared UpdateDaten As String
    Public Shared AutomatischeErfassung As Boolean

    ''' <summary>
    ''' Version of the update server on this machine, e.g. "10.0.17763.1"; Nothing without one.
    ''' </summary>
    Public ReadOnly Property WSUSVersionIntern As String
        Get
            Return RegLesen("SOFTWARE\Microsoft\Update Services\Server\Setup\", "VersionString")
        End Get
    End Property

    ''' <summary>
    ''' The update folder "Ziel"; AufgabenBeimStartVB makes it end with "\".
    ''' </summary>
    Public ReadOnly Property UpdateverzeichnisMitBackShlash As String
        Get
            Return RegLesen("Software\Solvaren\BELSATEC.NET\", "Ziel")
        End Get
    End Property

    Public ReadOnly Property UpdatesCSV As String
        Get
            Return Path.Combine(UpdateverzeichnisMitBackShlash, "Updates.csv")
        End Get
    End Property

    Public ReadOnly Property ExcludeTXT As String
        Get
            Return Path.Combine(UpdateverzeichnisMitBackShlash, "Exclude.txt")
        End Get
    End Property

    ''' <summary>
    ''' Infos.txt in temp: rows laid out as ScanSoftware's rows, column 5 the download address.
    ''' </summary>
    Public ReadOnly Property InfosTXT As String
        Get
            Return Path.Combine(Environment.GetEnvironmentVariable("temp"), "Infos.txt")
        End Get
    End Property

End Class
