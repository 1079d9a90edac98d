/*
 * Shows a folder picker with the given description and returns the chosen path; the using block
 * disposes the dialog before the result is returned.
 */
using System.Windows.Forms;

namespace UI
{
    internal static class modBrowseForFolder
    {
        public static string BrowseForFolder(string description)
        {
            string functionReturnValue = null;

            using (var f = new FolderBrowserDialog())
            {
                f.Description = description;
                if (f.ShowDialog() == DialogResult.OK)
                {
                    functionReturnValue = f.SelectedPath;
                }
                else
                {
                    // Any result other than OK, such as Cancel, gives an empty string rather than
                    // null.
                    functionReturnValue = string.Empty;
                }
            }
            return functionReturnValue;
        }
    }
}
