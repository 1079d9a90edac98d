using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Castle.DynamicProxy;
using Microsoft.VisualBasic;
using ProviderInfo;
using Types;

namespace TxDmr.Tests
{
    /// <summary>
    /// What the program hands the TM9300 tier: the tier repository over the shipped manifest (Data/
    /// beside the tests), and a messenger whose CreateTier makes the class that the manifest's tiers
    /// table names for the tier. Message boxes and to-do lists are recorded; the radio's feature
    /// licence read is answered from FlcList.
    /// </summary>
    internal sealed class Host
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public readonly List<string> Prompts = new List<string>();
        public readonly List<string> TodoLists = new List<string>();
        public readonly TierRepository Repository = new TierRepository();
        public readonly ITransMessage Messenger;
        public string FlcList = string.Empty;

        public Host()
        {
            Repository.ReadProviders();
            Messenger = (ITransMessage)Generator.CreateInterfaceProxyWithoutTarget(typeof(ITransMessage), new Dispatch(this));
        }

        /// <summary>
        /// The tier as the program starts it: created by name, initialised (it creates its delegates
        /// by name), then given the provider of its current schema version, every record at its
        /// defaults.
        /// </summary>
        public Itier Start(string tierName)
        {
            Itier tier = CreateTier(tierName);
            if (!tier.Initialize(tierName, null, Messenger, Repository, false, tierName))
            {
                throw new InvalidOperationException("Initialize");
            }
            IversionInfo version = tier.CurrentTierInfo.CurrentVersion;
            var provider = new DataProvider.clsProvider { TierKey = tierName + "." + version.Version };
            provider.Initialise(Messenger);
            if (!provider.ReadFile(version, string.Empty, "en", string.Empty))
            {
                throw new InvalidOperationException(string.Join(Environment.NewLine, Prompts));
            }
            version.Provider = provider;
            return tier;
        }

        public Itier CreateTier(string tierName)
        {
            string tierClass = ((TierInfo)Repository.get_TierInfo(tierName)).TierClass;
            return (Itier)Activator.CreateInstance(Type.GetType(tierClass, true));
        }

        public MsgBoxResult MsgBox(string prompt, MsgBoxStyle buttons, object[] args)
        {
            Prompts.Add(string.Format(prompt, args ?? new object[0]));
            return MsgBoxResult.Ok;
        }

        public void ShowTodoList(string prompt, IEnumerable<string> items)
        {
            TodoLists.Add(prompt + ": " + string.Join(", ", items));
        }

        public ReadFlcResponse ReadFLC(string featureCodesToRead, bool stayConnected, bool programming)
        {
            return new ReadFlcResponse((int)eRadioResult.eOK, FlcList);
        }

        public IRadioInfo GetLastDecodedConfigData() { return null; }
        public void UpdateUIField(string uiid, int recordNumber, object value) { }
        public void RefreshGridByUIID(string uiid) { }
        public bool get_DisplayMessages() { return true; }
        public string GetFieldLabel(string uiid) { return uiid; }
        public string Translate(string text, string[] args) { return args == null || args.Length == 0 ? text : string.Format(text, args); }

        /// <summary>
        /// Calls go to the host's method of the same name and parameters; any other fails the test.
        /// </summary>
        private sealed class Dispatch : IInterceptor
        {
            private readonly object _backing;

            public Dispatch(object backing)
            {
                _backing = backing;
            }

            public void Intercept(IInvocation invocation)
            {
                var types = invocation.Method.GetParameters().Select(p => p.ParameterType).ToArray();
                var method = _backing.GetType().GetMethod(invocation.Method.Name, types);
                if (method == null)
                {
                    throw new NotImplementedException("ITransMessage." + invocation.Method.Name);
                }
                try
                {
                    invocation.ReturnValue = method.Invoke(_backing, invocation.Arguments);
                }
                catch (TargetInvocationException e)
                {
                    throw e.InnerException;
                }
            }
        }
    }
}
