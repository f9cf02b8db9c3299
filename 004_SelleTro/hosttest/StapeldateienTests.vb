Imports System.IO
Imports Xunit

''' <summary>
''' Job 8: the image and disk jobs that run a batch file through the shell. A .bat cannot start here,
''' so the batch file they write (and a program the stand-ins record) is their result.
''' </summary>
Public Class StapeldateienTests

    <Fact>
    Public Sub Mount_schreibt_die_Stapeldateien_zum_Einhängen_und_Aushängen()
        Using Umgebung As New Lauf()
            Dim Einhängen As String = Path.Combine(Umgebung.Temp, "Mount")
            Assert.Equal("ok", Mount("C:\dism\dism.exe", "D:\install.wim", "2", Einhängen))
            Assert.True(Directory.Exists(Einhängen))
            Assert.Equal({"@echo off", "cls", """C:\dism\dism.exe"" /Mount-wim /wimFile:D:\install.wim /index:2 /MountDir:" & Einhängen}, File.ReadAllLines(Path.Combine(Umgebung.Temp, "WIM.bat")))
            Assert.Equal({"@echo off", "cls", """C:\dism\dism.exe"" /Unmount-wim /Mountdir:" & Einhängen & " /discard"}, File.ReadAllLines(Path.Combine(Umgebung.Temp, "WIM_Problem.bat")))
        End Using
    End Sub

    <Fact>
    Public Sub WimInfo_schreibt_den_dism_Aufruf_für_Install_wim()
        Using Umgebung As New Lauf()
            Dim Ziel As String = NeuerOrdner("updates") & "/"
            Lauf.Setzen("Software\Solvaren\BELSATEC.NET", "Ziel", Ziel)
            File.WriteAllText(Path.Combine(Umgebung.Temp, "WimInfo.txt"), "alt")
            ' Opening WimInfo.txt with its program needs a shell association, which this machine lacks.
            Assert.ThrowsAny(Of Exception)(Function() WimInfo())
            Assert.False(File.Exists(Path.Combine(Umgebung.Temp, "WimInfo.txt")))
            Dim Dism As String = Path.Combine(Umgebung.Windir, "system32\dism.exe")
            Assert.Equal({"@echo off", "cls", "pushd " & Path.GetDirectoryName(Dism),
                          """" & Dism & """ /get-wiminfo /wimfile:" & Path.Combine(Ziel, "DVD", "sources", "Install.wim") & ">>""" & Umgebung.Temp & "\WimInfo.txt"""},
                         File.ReadAllLines(Path.Combine(Umgebung.Temp, "WimInfo.bat")))
        End Using
    End Sub

    <Fact>
    Public Sub HDDAbschließendeAufgaben_schreibt_PID_ei_cfg_und_die_Bootloader_Befehle()
        Using Umgebung As New Lauf()
            ' Drive names relative to the current folder keep the walk and the writes inside it.
            Directory.CreateDirectory(Path.Combine(Umgebung.Arbeitsordner, "boot"))
            Directory.CreateDirectory(Path.Combine(Umgebung.Arbeitsordner, "sources"))
            Dim Schreibgeschützt As String = Path.Combine(Umgebung.Arbeitsordner, "boot", "bootmgr")
            File.WriteAllText(Schreibgeschützt, "x")
            File.SetAttributes(Schreibgeschützt, FileAttributes.ReadOnly)
            Assert.Equal("ok", HDDAbschließendeAufgaben("boot", "sources", "AAAAA-BBBBB"))
            Assert.False(File.GetAttributes(Schreibgeschützt).HasFlag(FileAttributes.ReadOnly))
            Assert.Equal({"[PID]", "Value=AAAAA-BBBBB"}, File.ReadAllLines(Path.Combine(Umgebung.Arbeitsordner, "sources", "PID.txt")))
            Assert.Equal({"[EditionID]", "", "[Channel]", "Retail", "[VL]", "0"}, File.ReadAllLines(Path.Combine(Umgebung.Arbeitsordner, "sources", "ei.cfg")))
            Dim Befehle As String() = File.ReadAllLines(Path.Combine(Umgebung.Temp, "Bootloader.bat"))
            Assert.Equal(4, Befehle.Length)
            Assert.Equal("bcdedit /store efi\microsoft\boot\bcd /set {default} device ramdisk=[]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}", Befehle(0))
            Assert.Equal("bcdedit /store boot\bcd /set {default} osdevice ramdisk=[]\sources\boot.wim,{7619dcc8-fafe-11d9-b411-000476eba25f}", Befehle(3))
        End Using
    End Sub

    <Fact>
    Public Sub BGW_Funktionen_rufen_dism_und_schreiben_die_Stapeldateien()
        Using Umgebung As New Lauf()
            Dim Dism As String = Path.Combine(Umgebung.Windir, "system32", "dism.exe")
            Dim Einhängen As String = Path.Combine(Umgebung.Temp, "Mount")
            Dim Updates As String = NeuerOrdner("updates")
            File.WriteAllLines(Path.Combine(Updates, "Exclude_KB.txt"), {"5000001;gesperrt"})
            bgw_Integration(Dism, Einhängen, "/u/windows10.0-kb5034441-x64.msu", Updates)
            ' A package whose KB stands in Exclude_KB.txt is left out.
            bgw_Integration(Dism, Einhängen, "/u/windows10.0-kb5000001-x64.msu", Updates)
            Assert.Equal({"dism.exe /image:" & Einhängen & " /add-package /packagepath:/u/windows10.0-kb5034441-x64.msu"}, Umgebung.Aufrufe())

            ' The commit writes its three batch files before it starts the first one, which fails here.
            Assert.ThrowsAny(Of Exception)(Sub() bgw_Commit(Dism, Einhängen))
            Assert.Equal("""" & Dism & """ /Unmount-Wim /Mountdir:""" & Einhängen & """ /commit", File.ReadAllLines(Path.Combine(Umgebung.Temp, "WIM.bat"))(2))
            Assert.Equal("""" & Dism & """ /cleanup-Wim", File.ReadAllLines(Path.Combine(Umgebung.Temp, "WIM_Problem.bat"))(2))
            Assert.Equal("""" & Dism & """ /cleanup-Wim", File.ReadAllLines(Path.Combine(Umgebung.Temp, "WIM_Cleanup.bat"))(2))

            ' Converting an ESD removes an old WIM first; the export batch cannot start here, and the caller learns it.
            Dim Wim As String = Path.Combine(Updates, "install.wim")
            File.WriteAllText(Wim, "alt")
            Assert.ThrowsAny(Of Exception)(Sub() ESD_zu_WIM_konvertieren(Dism, Wim, Path.Combine(Updates, "install.esd"), "1", Updates))
            Assert.False(File.Exists(Wim))
        End Using
    End Sub

End Class
