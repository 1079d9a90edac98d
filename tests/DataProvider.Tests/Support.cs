using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Castle.DynamicProxy;
using DataProvider;
using Microsoft.VisualBasic;
using Types;
using Xunit;

// The data provider keeps process-wide state (its messenger, the radio link settings), and the
// window test pumps one thread's messages: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace DataProvider.Tests
{
    /// <summary>
    /// The host's side of ITransMessage as the data provider uses it: message boxes are kept for the
    /// test to see and answered (No to a question), the radio's authorisation challenge is answered
    /// with the key the host holds (TEA over the challenge, as the radio checks it), settings come
    /// from a table; the rest (UI refreshes, progress) does nothing.
    /// </summary>
    internal sealed class Messenger : IInterceptor
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public Messenger()
        {
            Object = Generator.CreateInterfaceProxyWithoutTarget<ITransMessage>(this);
        }

        public ITransMessage Object { get; private set; }
        public readonly List<string> Messages = new List<string>();
        public readonly Dictionary<string, string> Settings = new Dictionary<string, string>();

        /// <summary>The 16-byte key of the radio's protection group, or null when the host has none.</summary>
        public byte[] Key { get; set; }

        public void Intercept(IInvocation invocation)
        {
            var a = invocation.Arguments;
            switch (invocation.Method.Name)
            {
                case "MsgBox":
                    var args = (object[])a[2] ?? new object[0];
                    Messages.Add(args.Length == 0 ? (string)a[0] : string.Format((string)a[0], args));
                    invocation.ReturnValue = ((MsgBoxStyle)a[1] & MsgBoxStyle.YesNo) == MsgBoxStyle.YesNo ? MsgBoxResult.No : MsgBoxResult.Ok;
                    return;
                case "get_UIVersion":
                    invocation.ReturnValue = "1.0";
                    return;
                case "GetSetting":
                    string value;
                    invocation.ReturnValue = Settings.TryGetValue((string)a[0], out value) ? value : (string)a[1];
                    return;
                case "EncryptAuthorisationChallenge":
                    invocation.ReturnValue = Key == null ? string.Empty : Tea.Encrypt((string)a[0], Key);
                    return;
            }
            var type = invocation.Method.ReturnType;
            invocation.ReturnValue = type.IsValueType && type != typeof(void) ? Activator.CreateInstance(type) : null;
        }
    }

    /// <summary>
    /// The Tiny Encryption Algorithm over an 8-byte challenge in hex: its two big-endian words in
    /// reverse order, the key as four big-endian words.
    /// </summary>
    internal static class Tea
    {
        public static string Encrypt(string challengeHex, byte[] key)
        {
            var c = Enumerable.Range(0, 8).Select(i => Convert.ToByte(challengeHex.Substring(2 * i, 2), 16)).ToArray();
            var k = Enumerable.Range(0, 4).Select(i => Word(key, 4 * i)).ToArray();
            uint v0 = Word(c, 4), v1 = Word(c, 0), sum = 0;
            for (var i = 0; i < 32; i++)
            {
                sum += 0x9E3779B9;
                v0 += ((v1 << 4) + k[0]) ^ (v1 + sum) ^ ((v1 >> 5) + k[1]);
                v1 += ((v0 << 4) + k[2]) ^ (v0 + sum) ^ ((v0 >> 5) + k[3]);
            }
            return v0.ToString("X8") + v1.ToString("X8");
        }

        private static uint Word(byte[] data, int offset)
        {
            return (uint)((data[offset] << 24) | (data[offset + 1] << 16) | (data[offset + 2] << 8) | data[offset + 3]);
        }
    }

    internal static class TM8100
    {
        public static readonly string DataFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data");

        /// <summary>The schema version the provider reads, as the tier repository gives it.</summary>
        public static IversionInfo Version
        {
            get { return VersionOf(Path.Combine(DataFolder, "TM8100_0001.dat")); }
        }

        /// <summary>The same schema version, read from the schema file given.</summary>
        public static IversionInfo VersionOf(string schemaFile)
        {
            var version = new Dictionary<string, object>
            {
                ["get_Version"] = "0001",
                ["get_ParentVersion"] = string.Empty,
                ["get_SchemaFile"] = schemaFile,
            };
            return new ProxyGenerator().CreateInterfaceProxyWithoutTarget<IversionInfo>(new Answers(version));
        }

        public static string DataFile
        {
            get { return Path.Combine(DataFolder, "TM8100.m8p"); }
        }

        /// <summary>A provider of the TM8100 tier, with the schema and, unless none is given, a file read.</summary>
        public static clsProvider Provider(Messenger messenger, string file, string password = "")
        {
            var provider = new clsProvider { TierKey = "TM8100.0001" };
            provider.Initialise(messenger.Object);
            Assert.True(provider.ReadFile(Version, file, "en", password), string.Join(Environment.NewLine, messenger.Messages));
            return provider;
        }

        private sealed class Answers : IInterceptor
        {
            private readonly Dictionary<string, object> _answers;

            public Answers(Dictionary<string, object> answers)
            {
                _answers = answers;
            }

            public void Intercept(IInvocation invocation)
            {
                invocation.ReturnValue = _answers[invocation.Method.Name];
            }
        }
    }

    /// <summary>The radio stand-in (stubs/RadioStandIn), started for one test on its own pseudo-terminal.</summary>
    internal sealed class RadioStandIn : IDisposable
    {
        private readonly Process _process;

        public RadioStandIn(string options = "")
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

        public void Dispose()
        {
            _process.Kill();
            _process.WaitForExit();
            _process.Dispose();
        }
    }
}
