' Stand-in for TaskbarLib.dll: the interop types of the Windows taskbar (a host component). Only the
' members the Installer calls. The Installer asks Windows for the object by its CLSID; there is no
' taskbar here, so nothing implements it and the Installer's taskbar calls fail and are skipped.

''' <summary>Progress states of a taskbar button.</summary>
Public Enum TBPFLAG
    TBPF_NOPROGRESS = 0
    TBPF_INDETERMINATE = 1
    TBPF_NORMAL = 2
    TBPF_ERROR = 4
    TBPF_PAUSED = 8
End Enum

''' <summary>The taskbar object: progress shown on a window's taskbar button.</summary>
Public Interface TaskbarList
    Sub HrInit()
    Sub SetProgressState(hwnd As Integer, tbpFlags As TBPFLAG)
    Sub SetProgressValue(hwnd As Integer, ullCompleted As UInt64, ullTotal As UInt64)
End Interface
