#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On

#End Region

#Region " Imports Statements "

Imports System.Runtime.InteropServices
#End Region

Namespace UI
Public Class SmartClipboard

#Region " Interop Declarations "

    <DllImport("User32.dll", SetLastError:=True)> Private Shared Function GetOpenClipboardWindow() As IntPtr
    End Function

    <DllImport("user32.dll", SetLastError:=True)> Private Shared Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef lpdwProcessID As Integer) As Integer
    End Function

#End Region

#Region " Methods "

    Public Shared Function SetText(ByVal text As String) As Boolean
        Try
            ' Copies the text so it stays on the clipboard after exit, and tries 5 times, 200 ms
            ' apart, before throwing.
            Clipboard.SetDataObject(text, True, 5, 200)
            Return True
        Catch e As ExternalException
            Dim whoHasTheClipboard As String = TerminalSupportSoftwareResources.Properties.Resources.AnotherApplication
            ' The user32 lookups only work on Windows, so on Unix the message names a generic
            ' other application.
            If System.Environment.OSVersion.Platform <> PlatformID.Unix Then
                Dim lastWindowHandle As IntPtr = GetOpenClipboardWindow()
                Dim ProcessID As Integer = 0
                ' Resolves the process that owns the window holding the clipboard open.
                If lastWindowHandle <> IntPtr.Zero AndAlso GetWindowThreadProcessId(lastWindowHandle, ProcessID) <> 0 AndAlso ProcessID <> 0 Then
                    Try
                        whoHasTheClipboard = Process.GetProcessById(ProcessID).ProcessName
                    Catch ex As ArgumentException
                    Catch ex As InvalidOperationException
                    End Try
                End If
            End If
            TransformerInterface.OnMsgBox _
                (String.Format(TerminalSupportSoftwareResources.Properties.Resources.ClipboardBlocked, whoHasTheClipboard), _
                    MsgBoxStyle.Critical, CType(0, MsgBoxResult))
            ' The user has already been told, so callers only need the False result.
            Return False
        End Try
    End Function


#End Region
End Class
End Namespace
