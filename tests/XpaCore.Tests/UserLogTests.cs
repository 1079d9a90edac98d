/*
 * Checks that UserLog writes initialisation, set-value and prompt entries to a log file in the
 * user's documents folder, finding that file by its write time.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

namespace XpaCore.Tests
{
    public class UserLogTests
    {
        [Fact]
        public void WritesUserActionsToANewLogInTheUsersFolder()
        {
            var folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Contoso Applications", "Terminal Support Software");
            // Starting one second early allows for coarse file timestamps. The newest log written
            // since then is taken as this run's.
            var started = DateTime.Now.AddSeconds(-1);

            UserLog.Initialise();
            UserLog.LogSetValue("Zone label", 2, "North");
            UserLog.LogPrompt("Save changes?", Microsoft.VisualBasic.MsgBoxResult.Yes);

            var log = new DirectoryInfo(folder).GetFiles("*.log").Where(f => f.LastWriteTime >= started).OrderByDescending(f => f.LastWriteTime).First();
            string text;
            // FileShare.ReadWrite lets the file be read while the logger may still hold it open
            // for writing.
            using (var reader = new StreamReader(new FileStream(log.FullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
            {
                text = reader.ReadToEnd();
            }
            Assert.Contains("INFO  - Logging initialised", text);
            Assert.Contains("Setting value for 'Zone label[2]' to 'North'", text);
            Assert.Contains("Response: Yes", text);
        }
    }
}
