/*
 * Tests the login sequences built by LoginFactory against a ScriptedPort that answers each write
 * through Radio.Answer. port.Written collects every character written, so each test can check the
 * exact sequence sent for a mode. Radio keeps its mode between writes, and a reset clears it. That
 * lets a test check a second login, a login without reset, or a probe that only answers in upgrade
 * mode. Changing a Radio reply script creates the silent, failing or partial answers.
 */
using System;
using System.Linq;
using System.Text;
using Garteno.Terminals.LoginManager;
using Xunit;

namespace GartenoTerminalsLoginManager.Tests
{
    public class LoginTests
    {
        /// <summary>
        /// Each character stands for one byte, as Text maps each byte to the char with the same
        /// code.
        /// </summary>
        private const string NullCommand = "\x38\x00\xC7\xFF";
        private const string Ready = "\xAF\xAF";

        /// <summary>
        /// The radio end of the line: '^' resets it, '#' enters programming mode ('\r' then
        /// answers '>'), '!' or "&@*" enters upgrade mode (a null command then answers AF AF).
        /// </summary>
        private class Radio
        {
            /// <summary>
            /// Tests change these replies to create failing or partial radios.
            /// </summary>
            public string ResetReply = "v";
            public string UpgradeReply = "*?" + Ready;
            private string _mode = "";

            public string Answer(string written)
            {
                // Only a write that equals a whole case gets an answer; anything else gets an
                // empty reply and leaves the mode unchanged.
                switch (written)
                {
                    case "^": _mode = ""; return ResetReply;
                    case "#": _mode = "programming"; return ">";
                    // A carriage return is only answered in programming mode, which is how a login
                    // can tell it needs no reset.
                    case "\r": return _mode == "programming" ? ">" : "";
                    case "!":
                    case "&@*": _mode = "upgrade"; return UpgradeReply;
                    case NullCommand: return _mode == "upgrade" ? Ready : "";
                    default: return "";
                }
            }
        }

        private static string Text(byte[] bytes)
        {
            return new string(bytes.Select(b => (char)b).ToArray());
        }

        [Fact]
        public void ProgrammingModeResetsTheRadioAndSendsHash()
        {
            var port = new ScriptedPort(new Radio().Answer);
            var login = new LoginFactory().CreateLogin<ProgrammingMode>(port);

            // The first '\r' gets no answer, so the login resets with '^' (reply "v") and then
            // sends '#'. The reset reply is returned.
            Assert.Equal("v", Text(login.LoginToDevice()));
            Assert.Equal("\r^#", port.Written);

            // Now in programming mode: '\r' gets '>', so there is no second reset.
            var async = login.BeginLogin(null, null);
            login.EndLogin(async);
            // Only one '\r' is added, because the radio already answers '>'.
            Assert.Equal("\r^#\r", port.Written);
        }

        [Fact]
        public void UpgradeModeProbesTheBaudRatesThenSendsBang()
        {
            var port = new ScriptedPort(new Radio().Answer);
            var login = new LoginFactory().CreateLogin<UpgradeMode>(port);
            var rates = new System.Collections.Generic.List<int>();
            login.Mode.BaudRateChanged += (s, e) => rates.Add(e.Data);

            // The reply is the reset's "v" followed by the upgrade reply "*?" and Ready.
            Assert.Equal("v*?" + Ready, Text(login.LoginToDevice()));
            // One unanswered null command at each of the three probed rates, then a reset and '!'
            // back at 19200.
            Assert.Equal(NullCommand + NullCommand + NullCommand + "^!", port.Written);
            Assert.Equal(new[] { 19200, 115200, 460800, 19200 }, rates);
            // The port is left at 19200 baud.
            Assert.Equal(19200, port.BaudRate);
        }

        [Fact]
        public void UpgradeModeFallsBackToANullCommandWhenTheRadioSendsNoQuestionMark()
        {
            var port = new ScriptedPort(new Radio { UpgradeReply = "*" }.Answer);
            port.BaudRate = 9600;
            var login = new LoginFactory().CreateLogin<UpgradeMode>(port);

            // At 9600 baud there is no probing, and the 'v' does not activate the mode.
            Assert.Equal("v", Text(login.LoginToDevice()));
            // Only the reset is written; no probes and no '!'.
            Assert.Equal("^", port.Written);

            login.LoginWithoutReset();
            // The "*" reply has no '?', so a null command follows the '!' and gets Ready.
            Assert.Equal("^!" + NullCommand, port.Written);
            // Nothing is left unread, so the Ready answer was consumed.
            Assert.Equal(0, port.BytesToRead);
        }

        [Fact]
        public void UnprotectedUpgradeModeLogsInWithoutReset()
        {
            var port = new ScriptedPort(new Radio().Answer);
            var login = new LoginFactory().CreateLogin<UnprotectedUpgradeMode>(port);

            login.LoginWithoutReset();
            // Nothing but "&@*" is written, with no reset before it.
            Assert.Equal("&@*", port.Written);
        }

        [Fact]
        public void AStunnedOrKilledRadioAbortsTheLogin()
        {
            var port = new ScriptedPort(new Radio { ResetReply = "xs" }.Answer);
            var login = new LoginFactory().CreateLogin<ProgrammingMode>(port);

            Assert.Equal("xs", Text(login.LoginToDevice()));
            // The "xs" reply ends the login after the reset, with no '#', and is returned as it
            // came.
            Assert.Equal("\r^", port.Written);
        }

        [Fact]
        public void ASilentRadioTimesOut()
        {
            var port = new ScriptedPort(_ => "");
            port.BaudRate = 9600;
            var login = new LoginFactory().CreateLogin<ProgrammingMode>(port);

            var async = login.BeginLogin(null, null);
            // EndLogin rethrows the TimeoutException from the silent radio.
            Assert.Throws<TimeoutException>(() => login.EndLogin(async));
            Assert.Equal("\r^", port.Written);

            // A reset with no reply within 300 ms returns false.
            Assert.False(login.TryReset(300));
            login.Dispose();
        }

        [Fact]
        public void ATimedOutResetLeavesNoReadBehind()
        {
            var radio = new Radio { ResetReply = "" };
            var port = new ScriptedPort(radio.Answer);
            using (var login = new LoginFactory().CreateLogin<ProgrammingMode>(port))
            {
                Assert.False(login.TryReset(300));
                // After the timeout, the port's read timeout is back at -1.
                Assert.Equal(-1, port.ReadTimeout);

                radio.ResetReply = "v";
                login.Reset();
                // With a reply now given, Reset reads all of it and leaves no bytes behind.
                Assert.Equal(0, port.BytesToRead);
            }
        }

        [Fact]
        public void ResetWaitsForTheLoginPrompt()
        {
            var port = new ScriptedPort(new Radio().Answer);
            using (var login = new LoginFactory().CreateLogin<UpgradeMode>(port))
            {
                login.Reset();
                // Reset writes only '^' and consumes the radio's "v" reply.
                Assert.Equal("^", port.Written);
                Assert.Equal(0, port.BytesToRead);
            }
        }
    }
}
