using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Xunit;

// The commander keeps static state (UpgradeApplicationCommanderExtensionMethods), and the window
// tests pump one thread's messages: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GartenoUpgradeApplicationFacade.Tests
{
    /// <summary>The radio stand-in (stubs/RadioStandIn), started for one test on its own pseudo-terminal.</summary>
    internal sealed class RadioStandIn : IDisposable
    {
        public const string Password = "secret";
        private readonly Process _process;

        /// <summary>
        /// A radio whose key is the one made from Password; locked with GRP1 when asked.
        /// </summary>
        public RadioStandIn(bool locked) : this(KeyOptions(locked))
        {
        }

        /// <summary>
        /// A radio started with the stand-in's own options (its model, its licences, its key).
        /// </summary>
        public RadioStandIn(string options)
        {
            var program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RadioStandIn.exe");
            _process = Process.Start(new ProcessStartInfo("mono", "\"" + program + "\" " + options)
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true
            });
            Port = _process.StandardOutput.ReadLine();
        }

        public string Port { get; private set; }

        private static string KeyOptions(bool locked)
        {
            byte[] key;
            using (var md5 = MD5.Create())
            {
                key = md5.ComputeHash(Encoding.UTF8.GetBytes(Password));
            }
            return "--key " + string.Concat(key.Select(b => b.ToString("X2")).ToArray()) + (locked ? " --group 47525031" : "");
        }

        /// <summary>A radio in upgrade mode answers a Confirm Ready packet with Radio Ready.</summary>
        public bool IsInUpgradeMode()
        {
            using (var port = new SerialPort(Port, 19200) { ReadTimeout = 1000 })
            {
                port.Open();
                port.Write(new byte[] { 0x38, 0x00, 0xC7, 0xFF }, 0, 4);
                try
                {
                    return port.ReadByte() == 0xAF && port.ReadByte() == 0xAF;
                }
                catch (TimeoutException)
                {
                    return false;
                }
            }
        }

        public void Dispose()
        {
            _process.Kill();
            _process.WaitForExit();
            _process.Dispose();
        }
    }

    /// <summary>
    /// Answers, in turn, the modal dialogs a window opens (from a timer that ticks in their message
    /// loops). A dialog nobody expected is closed, and its text kept for the test to see.
    /// </summary>
    internal sealed class Dialogs : IDisposable
    {
        private readonly Queue<Action<Form>> _answers = new Queue<Action<Form>>();
        private readonly HashSet<Form> _seen = new HashSet<Form>();
        private readonly System.Windows.Forms.Timer _timer = new System.Windows.Forms.Timer { Interval = 100 };

        public Dialogs()
        {
            Unexpected = new List<string>();
            _timer.Tick += (s, e) =>
            {
                var dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal && f.Visible && !_seen.Contains(f));
                if (dialog == null)
                {
                    return;
                }
                _seen.Add(dialog);
                if (_answers.Count > 0)
                {
                    _answers.Dequeue()(dialog);
                }
                else
                {
                    Unexpected.Add(dialog.Text + ": " + string.Join(" ", All<Control>(dialog).Select(c => c.Text).ToArray()));
                    dialog.DialogResult = DialogResult.Cancel;
                }
            };
            _timer.Start();
        }

        public List<string> Unexpected { get; private set; }

        public void Then(Action<Form> answer)
        {
            _answers.Enqueue(answer);
        }

        public bool AllAnswered
        {
            get { return _answers.Count == 0; }
        }

        public static void Press(Form dialog, DialogResult result)
        {
            var button = All<Button>(dialog).FirstOrDefault(b => b.DialogResult == result);
            if (button != null)
            {
                button.PerformClick();
            }
            else
            {
                dialog.DialogResult = result;
            }
        }

        /// <summary>Types into a dialog's text box (or a file dialog's file name), if it has one, and presses its accept button.</summary>
        public static void Enter(Form dialog, string text)
        {
            var box = (Control) All<TextBox>(dialog).FirstOrDefault() ?? All<ComboBox>(dialog).FirstOrDefault(c => c.DropDownStyle == ComboBoxStyle.DropDown);
            if (box != null)
            {
                box.Text = text;
            }
            var accept = dialog.AcceptButton ?? All<Button>(dialog).First(b => b.Text.Replace("&", "") == "Save" || b.Text.Replace("&", "") == "Open");
            accept.PerformClick();
        }

        public static IEnumerable<T> All<T>(Control parent) where T : Control
        {
            foreach (Control child in parent.Controls)
            {
                if (child is T)
                {
                    yield return (T) child;
                }
                foreach (var grandChild in All<T>(child))
                {
                    yield return grandChild;
                }
            }
        }

        public void Dispose()
        {
            _timer.Dispose();
        }
    }

    internal static class Ui
    {
        /// <summary>Pumps the test thread's messages until the condition holds.</summary>
        public static void WaitFor(Func<bool> condition, int seconds = 60)
        {
            var end = DateTime.Now.AddSeconds(seconds);
            while (!condition())
            {
                if (DateTime.Now > end)
                {
                    throw new TimeoutException();
                }
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        public static T Field<T>(object target, string name)
        {
            return (T) target.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(target);
        }

        /// <summary>Runs one of a window's own event handlers, as its control would.</summary>
        public static void Handle(object target, string handler, EventArgs e = null)
        {
            target.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(target, new object[] { target, e ?? EventArgs.Empty });
        }
    }
}
