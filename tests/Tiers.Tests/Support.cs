using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using Castle.DynamicProxy;
using DataProvider;
using Microsoft.VisualBasic;
using ProviderInfo;
using Types;
using Xunit;

// The data provider keeps the radio's state process-wide: the tests run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Tiers.Tests
{
    /// <summary>
    /// What the host hands a calibration tier: the messenger creates tiers by the class the shipped
    /// manifest names, keeps message boxes (answered OK), and reaches the radio, when there is one,
    /// through the data provider's interrogation (006): its state changes and its test-mode
    /// commands, the reply's values split at the commas.
    /// </summary>
    internal sealed class Host : IInterceptor
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();
        private readonly TierRepository _repository = new TierRepository();

        public Host(Interrogation radio = null, string port = null)
        {
            _repository.ReadProviders();
            Radio = radio;
            Port = port;
            Messenger = Generator.CreateInterfaceProxyWithoutTarget<ITransMessage>(this);
        }

        public ITransMessage Messenger { get; private set; }
        public Interrogation Radio { get; private set; }
        public string Port { get; private set; }
        public readonly List<string> Messages = new List<string>();

        /// <summary>The tier of the class the manifest names for tierName, uninitialised.</summary>
        public Itier CreateTier(string tierName)
        {
            return (Itier)Activator.CreateInstance(Type.GetType(((TierInfo)_repository.get_TierInfo(tierName)).TierClass, true));
        }

        /// <summary>
        /// The tier as the host starts it: initialised as the primary tier on its repository, then
        /// given a provider of its version's schema holding the defaults.
        /// </summary>
        public ICalTier Tier(string tierName)
        {
            var tier = (ICalTier)CreateTier(tierName);
            var repository = new TierRepository();
            Assert.True(tier.Initialize(tierName, null, Messenger, repository, false, tierName));
            var provider = new clsProvider { TierKey = tierName + ".0001" };
            provider.Initialise(Messenger);
            Assert.True(provider.ReadFile(tier.CurrentTierInfo.CurrentVersion, string.Empty, "en", string.Empty), string.Join("; ", Messages));
            tier.CurrentTierInfo.CurrentVersion.Provider = provider;
            return tier;
        }

        public void Intercept(IInvocation invocation)
        {
            var a = invocation.Arguments;
            switch (invocation.Method.Name)
            {
                case "MsgBox":
                    var args = (object[])a[2] ?? new object[0];
                    Messages.Add(string.Format((string)a[0], args));
                    invocation.ReturnValue = MsgBoxResult.Ok;
                    return;
                case "CreateTier":
                    invocation.ReturnValue = CreateTier((string)a[0]);
                    return;
                case "GetSetting":
                    invocation.ReturnValue = (string)a[0] == "CommPort" ? Port : (string)a[1];
                    return;
                case "GetLastDecodedConfigData":
                    invocation.ReturnValue = Radio.GetLastDecodedConfigData();
                    return;
                case "get_PhoenixRadioState":
                    invocation.ReturnValue = Radio.PhoenixState;
                    return;
                case "ChangePhoenixRadioState":
                    // The radio is interrogated anew on the way: the new reading is a calibration tier's.
                    invocation.ReturnValue = Radio.RequestChangeRadioState((int)a[0], (string)a[1]);
                    ((clsRadioInfo)Radio.GetLastDecodedConfigData()).RectifyConfigData(false);
                    return;
                case "PhoenixCommand":
                    invocation.ReturnValue = PhoenixCommand((int)a[0], (string)a[1], (string)a[2]);
                    return;
                case "MultiplePhoenixCommands":
                    invocation.ReturnValue = ((PhoenixCommands)a[0]).All(c => PhoenixCommand(c.Command, c.Parameters, string.Empty) != null);
                    return;
            }
            // The rest (UI refreshes, user events) does nothing.
            if (invocation.Method.ReturnType != typeof(void))
            {
                throw new NotSupportedException(invocation.Method.Name);
            }
        }

        private string[] PhoenixCommand(int command, string parameters, string errorMessage)
        {
            string reply = Radio.PhoenixCommand(command.ToString(CultureInfo.InvariantCulture) + (string.IsNullOrEmpty(parameters) ? string.Empty : " " + parameters), errorMessage);
            return string.IsNullOrEmpty(reply) ? null : reply.Substring(0, reply.LastIndexOf("\r-", StringComparison.Ordinal)).Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        }
    }

    /// <summary>The radio stand-in (stubs/RadioStandIn), started for one test on its own pseudo-terminal.</summary>
    internal sealed class RadioStandIn : IDisposable
    {
        private readonly Process _process;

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

        /// <summary>
        /// A host whose radio is the stand-in, interrogated as the calibration tier sees it.
        /// </summary>
        public Host Host()
        {
            var host = new Host(new Interrogation(code => code.ToString()) { CommPort = Port }, Port);
            host.Radio.TransMessage = host.Messenger;
            var info = host.Radio.RequestInterrogateRadio();
            Assert.True(info.InterrogationSuccessful, string.Join("; ", host.Messages));
            info.RectifyConfigData(false);
            return host;
        }

        public void Dispose()
        {
            _process.Kill();
            _process.WaitForExit();
            _process.Dispose();
        }
    }
}
