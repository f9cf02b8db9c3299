' Drives the initialization step behind the splash screen by reporting progress 0 to 100 through
' SetProgress. On OS version 6.1 and later it mirrors each value on the taskbar button through a
' TaskbarList COM object. Every taskbar failure is caught and ignored, so the loop always runs to
' completion.
Option Explicit On
Option Strict On

Imports Installer.frmInstallation
Imports System.Threading
Imports TaskbarLib
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Public Class MyPrograminitialization
    Inherits ProgramInitializationBase

    Public Sub New(ByVal splashscreen As Form, ByVal mainwindow As Form)

        MyBase.New(splashscreen, mainwindow)

    End Sub


    Protected Overrides Sub DoProgramInitialization()

        'Ladebalken - Grundfunktion
        Try
            ' An exception here, such as the COM class failing to create, is swallowed.
            ' Initialization then continues without a taskbar progress state.
            Dim taskbar As TaskbarList = CType(Activator.CreateInstance(Marshal.GetTypeFromCLSID(New Guid("56FDF344-FD6D-11D0-958A-006097C9A090"))), TaskbarList)
            If New Version(My.Computer.Info.OSVersion) >= New Version(6, 1) Then
                'Ab Win7
                taskbar.HrInit()
                taskbar.SetProgressState(CInt(frmInstallation.Handle), TBPFLAG.TBPF_NORMAL)

            End If
        Catch ex As Exception

        End Try

        'Ladebalken - Wert übergeben
        For i As Integer = 0 To 100
            SetProgress(i)
            ' A new taskbar object is created on each of the 101 steps. If that throws, the catch
            ' still sleeps 1 ms, so pacing matches either way.
            Try
                'Für Win 10 - Großes Update und XP

                Dim taskbar As TaskbarList = CType(Activator.CreateInstance(Marshal.GetTypeFromCLSID(New Guid("56FDF344-FD6D-11D0-958A-006097C9A090"))), TaskbarList)
                If New Version(My.Computer.Info.OSVersion) >= New Version(6, 1) Then
                    'Ab Win7
                    taskbar.SetProgressValue(CInt(frmBegrüßung.Handle), CType(i, UInt64), CType(100, UInt64))
                    Thread.Sleep(1)
                End If

            Catch ex As Exception
                'Win XP <<<
                Thread.Sleep(1)
            End Try
        Next


    End Sub

End Class
