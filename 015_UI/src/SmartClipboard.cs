using System;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace UI
{
    public class SmartClipboard
    {
        #region Interop Declarations

        [DllImport("User32.dll", SetLastError = true)]
        private static extern IntPtr GetOpenClipboardWindow();

        [DllImport("user32.dll", SetLastError = true)]
        private static extern int GetWindowThreadProcessId(IntPtr hWnd, ref int lpdwProcessID);

        #endregion

        #region Methods

        public static bool SetText(string text)
        {
            try
            {
                // Copies the text so it stays on the clipboard after exit, and tries 5 times, 200 ms
                // apart, before throwing.
                Clipboard.SetDataObject(text, true, 5, 200);
                return true;
            }
            catch (ExternalException)
            {
                string whoHasTheClipboard = TerminalSupportSoftwareResources.Properties.Resources.AnotherApplication;
                // The user32 lookups only work on Windows, so on Unix the message names a generic
                // other application.
                if (System.Environment.OSVersion.Platform != PlatformID.Unix)
                {
                    IntPtr lastWindowHandle = GetOpenClipboardWindow();
                    int ProcessID = 0;
                    // Resolves the process that owns the window holding the clipboard open.
                    if (lastWindowHandle != IntPtr.Zero && GetWindowThreadProcessId(lastWindowHandle, ref ProcessID) != 0 && ProcessID != 0)
                    {
                        try
                        {
                            whoHasTheClipboard = Process.GetProcessById(ProcessID).ProcessName;
                        }
                        catch (ArgumentException)
                        {
                        }
                        catch (InvalidOperationException)
                        {
                        }
                    }
                }
                MsgBoxResult answer = (MsgBoxResult)0;
                modProjectGlobals.TransformerInterface.OnMsgBox(
                    string.Format(TerminalSupportSoftwareResources.Properties.Resources.ClipboardBlocked, whoHasTheClipboard),
                    MsgBoxStyle.Critical, ref answer);
                // The user has already been told, so callers only need the False result.
                return false;
            }
        }

        #endregion
    }
}
