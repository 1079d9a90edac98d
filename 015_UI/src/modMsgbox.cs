using Microsoft.VisualBasic;
using Transformer;
using TerminalSupportSoftwareResources.Properties;


namespace UI
{
    /// <summary>
    /// Module to contain logic for displaying message boxes to the user. Centralizes message box display functionality to
    /// one location to enable consistent behaviour and logging.
    /// </summary>
    internal static class modMsgbox
    {
        /// <summary>
        /// Extended Message Box Routines
        /// </summary>
        public static MsgBoxResult MsgBoxEx(string prompt, MsgBoxStyle buttons = MsgBoxStyle.OkOnly)
        {
            string title = Branding.GetApplicationName();

            // The title falls back to the Error text when branding gives no name.
            if (string.IsNullOrEmpty(title))
            {
                title = Resources.Error;
            }

            // prompt must not be null. Shorter prompts are padded with spaces to 50 characters,
            // and the padded text is what gets logged.
            if (prompt.Length < 50)
            {
                prompt = prompt.PadRight(50, ' ');
            }

            MsgBoxResult mbResult = Interaction.MsgBox(prompt, buttons, title);

            //Log Message
            XpaCore.UserLog.LogPrompt(prompt, mbResult);

            return mbResult;
        }
    }
}
