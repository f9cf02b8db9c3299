Imports Xunit

''' <summary>
''' OS_Erkennung turns update handler URIs, file names, product names and version strings into the
''' short OS folder codes used in Updates.csv.
''' </summary>
Public Class OS_ErkennungTests

    ''' <summary>
    ''' Only the segment after this prefix chooses the rule; a URI without it gives "Keine Angabe".
    ''' </summary>
    Private Const Handler As String = "http://schemas.microsoft.com/msus/2002/12/UpdateHandlers/"
    Private ReadOnly OS As New OS_Erkennung

    <Fact>
    Public Sub OSAbleiten_und_InstParameterBestimmen_lesen_Handler_und_Dateiname()
        ' For Cbs the file name decides: "windows6.1" gives win7, and "-x64" adds "64"; the x86
        ' IE11 cab stays plain win7.
        Assert.Equal("win764", OS.OSAbleiten(Handler & "Cbs", "windows6.1-kb3125574-x64.cab"))
        Assert.Equal("win7", OS.OSAbleiten(Handler & "Cbs", "ie11-windows6.1-kb4534251-x86.cab"))
        Assert.Equal("win8164", OS.OSAbleiten(Handler & "Cbs", "windows8.1-kb2919355-x64.cab"))
        ' WindowsPatch names are read ignoring case, "WindowsXP…X64" giving wxp64.
        Assert.Equal("wxp64", OS.OSAbleiten(Handler & "WindowsPatch", "WindowsXP-KB1-X64-enu.exe"))
        ' CommandLineInstallation has no OS folder and gives Nothing, unlike an unknown handler.
        Assert.Null(OS.OSAbleiten(Handler & "CommandLineInstallation", "tool.exe"))
        Assert.Equal("Keine Angabe", OS.OSAbleiten("unbekannt", "tool.exe"))

        ' InstParameterBestimmen gives switches for the installer handlers but an OS code for Cbs.
        Assert.Equal("/q", OS.InstParameterBestimmen(Handler & "CommandLineInstallation", "tool.exe"))
        Assert.Equal("/passive /quiet /norestart", OS.InstParameterBestimmen(Handler & "WindowsInstaller", "x.msi"))
        Assert.Equal("/u /q /z", OS.InstParameterBestimmen(Handler & "WindowsPatch", "windowsserver2003-kb1-x64-enu.exe"))
        Assert.Equal("win1164", OS.InstParameterBestimmen(Handler & "Cbs", "windows11.0-kb5034441-x64.cab"))
        ' A servicing stack cab carries no Windows version in its name; build 19041 is still
        ' mapped to win1064.
        Assert.Equal("win1064", OS.InstParameterBestimmen(Handler & "Cbs", "ssu-19041.1-x64.cab"))
        ' A Cbs name of 44 characters gets no parameter.
        Assert.Equal("", OS.InstParameterBestimmen(Handler & "Cbs", "windows10.0-kb" & New String("1"c, 22) & "-x64.cab"))
        Assert.Equal("Keine Angabe", OS.InstParameterBestimmen("unbekannt", "tool.exe"))
    End Sub

    <Fact>
    Public Sub Produkte_und_Versionen_werden_zu_Kürzeln()
        Assert.Equal("win7", OS.ProduktErmitteln("Windows 7"))
        ' Text 719 maps to "reg", while an unknown product gives text 97.
        Assert.Equal("reg", OS.ProduktErmitteln(LangNET6.TranslationNET6.GetText("DEU", 719)))
        Assert.Equal(LangNET6.TranslationNET6.GetText("DEU", 97), OS.ProduktErmitteln("Linux"))
        Assert.Equal("w2k12r2", OS.ProduktZuKürzel("Windows Server 2012 R2"))
        Assert.Equal("office", OS.ProduktZuKürzel("Office"))
        Assert.Equal("sonstige", OS.ProduktZuKürzel("Sonstige Anwendungen"))
        Assert.Equal("Keine Angabe", OS.ProduktZuKürzel("Linux"))

        Assert.Equal("w2ks", OS.OSBestimmen("5.0", "Microsoft Windows 2000 Server"))
        ' A plain Windows 7 caption depends on the bitness of the running process, through
        ' IntPtr.Size.
        Assert.Equal(If(IntPtr.Size = 8, "win764", "win7"), OS.OSBestimmen("6.1", "Windows 7 Professional"))
        Assert.Equal("w2k8R264", OS.OSBestimmen("6.1", "Windows Server 2008 R2"))
        Assert.Equal("w2k12r2", OS.OSBestimmen("6.3", "Windows Server 2012 R2"))
        ' OSBestimmen expects the two-part version; "6.1.7601" matches no case and gives Nothing.
        Assert.Null(OS.OSBestimmen("6.1.7601", "Windows 7"))
        ' OSGrobErmitteln goes by the version's start, so "10." gives win10 and a full 6.1 build
        ' gives "Keine Angabe".
        Assert.Equal("win10", OS.OSGrobErmitteln("10."))
        Assert.Equal("win81", OS.OSGrobErmitteln("6.3"))
        Assert.Equal("Keine Angabe", OS.OSGrobErmitteln("6.1.7601"))
    End Sub

    <Fact>
    Public Sub Schwestersysteme_und_Entpackregeln()
        ' The pairing works both ways; codes without a sister, such as office, give "Keine
        ' Angabe".
        Assert.Equal("w2k8R264", OS.SchwesterSystem("win764"))
        Assert.Equal("win764", OS.SchwesterSystem("w2k8R264"))
        Assert.Equal("win10s", OS.SchwesterSystem("win1064"))
        Assert.Equal("Keine Angabe", OS.SchwesterSystem("office"))

        ' Only .cab files of windows6.x count, ignoring case; an .msu and a windows10.0 cab do
        ' not.
        Assert.True(OS.WindowsVistaUpdateundHöher("Windows6.1-KB2533552-x64.CAB"))
        Assert.False(OS.WindowsVistaUpdateundHöher("windows6.1-kb2533552-x64.msu"))
        Assert.False(OS.WindowsVistaUpdateundHöher("windows10.0-kb5034441-x64.cab"))

        Assert.True(OS.NichtzuentpackendeSystemDateien("IE11-Windows6.1-KB1-x64.cab"))
        Assert.True(OS.NichtzuentpackendeSystemDateien("imjp14-kb1.cab"))
        Assert.False(OS.NichtzuentpackendeSystemDateien("office2016-kb4011574-fullfile-x64.cab"))
    End Sub

End Class
