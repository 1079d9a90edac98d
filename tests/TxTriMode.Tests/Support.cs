using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Castle.DynamicProxy;
using Microsoft.VisualBasic;
using Types;

namespace TxTriMode.Tests
{
    /// <summary>
    /// Interface fakes made with Castle DynamicProxy: each call goes to a handler by member name
    /// (property getters as get_X); a member the handler does not know fails the test.
    /// </summary>
    internal static class Fake
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public static T Make<T>(Func<string, object[], object> handle) where T : class
        {
            return Generator.CreateInterfaceProxyWithoutTarget<T>(new Handler(handle));
        }

        public static object NotCalled(string name)
        {
            throw new NotSupportedException(name);
        }

        private sealed class Handler : IInterceptor
        {
            private readonly Func<string, object[], object> _handle;

            public Handler(Func<string, object[], object> handle)
            {
                _handle = handle;
            }

            public void Intercept(IInvocation invocation)
            {
                invocation.ReturnValue = _handle(invocation.Method.Name, invocation.Arguments);
            }
        }
    }

    /// <summary>
    /// What the host hands the tier. Its messenger creates each tier of the delegate chain by name,
    /// as the program does: the class the shipped manifest registers for the name. Message boxes
    /// are recorded and answered OK; the radio's feature licence list is a script.
    /// </summary>
    internal sealed class Host
    {
        public readonly List<string> Prompts = new List<string>();
        public readonly List<string> TodoLists = new List<string>();
        public readonly List<string> Hints = new List<string>();
        public readonly ITransMessage Messenger;
        /// <summary>The reply to ReadFLC: a radio result and the "code,enabler,x" list.</summary>
        public int FlcStatus;
        public string FlcList = string.Empty;
        /// <summary>The radio on the link, a tri-mode mobile.</summary>
        public readonly IRadioInfo Radio = Fake.Make<IRadioInfo>((n, a) =>
        {
            switch (n)
            {
                case "get_TierName": return "TM9480";
                case "get_BuildDate": return new DateTime(2014, 6, 1);
                case "get_ControlHead": return string.Empty;
            }
            return Fake.NotCalled(n);
        });
        private static readonly ProviderInfo.TierRepository Manifest = ReadManifest();

        public Host()
        {
            Messenger = Fake.Make<ITransMessage>(Handle);
        }

        private static ProviderInfo.TierRepository ReadManifest()
        {
            var repository = new ProviderInfo.TierRepository();
            repository.ReadProviders();
            return repository;
        }

        /// <summary>A new tier of the class the manifest registers for tierName.</summary>
        public static Itier CreateTier(string tierName)
        {
            var info = (ProviderInfo.TierInfo)Manifest.get_TierInfo(tierName);
            return (Itier)Activator.CreateInstance(Type.GetType(info.TierClass, true));
        }

        private object Handle(string name, object[] args)
        {
            switch (name)
            {
                case "CreateTier": return CreateTier((string)args[0]);
                case "MsgBox":
                    Prompts.Add(string.Format((string)args[0], (object[])args[2] ?? new object[0]));
                    return MsgBoxResult.Ok;
                case "ShowTodoList":
                    TodoLists.Add((string)args[0]);
                    Hints.AddRange((IEnumerable<string>)args[1]);
                    return null;
                case "ReadFLC": return new ReadFlcResponse(FlcStatus, FlcList);
                case "GetLastDecodedConfigData": return Radio;
                case "GetFieldLabel": return args[0];
                case "get_DisplayMessages": return true;
                case "GetSetting": return args[1];
                case "ReadItemFromRadio":
                case "RefreshGridByUIID":
                case "RefreshUIByUIID":
                case "RefreshUI":
                case "ClearLastDecodedConfig":
                case "UpdateUIField":
                    return null;
            }
            return Fake.NotCalled(name);
        }
    }

    /// <summary>
    /// A tri-mode configuration: a schema written for the test (the items and fields a test names,
    /// in the main partition or the control head's) read by the data provider (006), every record
    /// at its defaults.
    /// </summary>
    internal sealed class TriModeData
    {
        private readonly List<string> _items = new List<string>();
        private readonly List<string> _fields = new List<string>();
        private readonly List<string> _headItems = new List<string>();
        private readonly List<string> _headFields = new List<string>();
        private bool _head;

        /// <summary>Adds an item to the main partition: its number, name and record limits.</summary>
        public TriModeData Item(int id, string name, int initial = 1, int max = 100)
        {
            _head = false;
            _items.Add(string.Join("\t", id, name, name, 0, max, initial, 0, "ReadWrite", ""));
            return this;
        }

        /// <summary>Adds an item to the control head partition.</summary>
        public TriModeData HeadItem(int id, string name, int initial = 1, int max = 100)
        {
            _head = true;
            _headItems.Add(string.Join("\t", id, name, name, 0, max, initial, 0, "ReadWrite", ""));
            return this;
        }

        /// <summary>Adds a number field (type 0) to the last item added.</summary>
        public TriModeData Field(string uiid, int defaultValue = 0, int mapping = 0)
        {
            return Add(uiid, 0, 32, 0, 65535, defaultValue.ToString(), mapping);
        }

        private TriModeData Add(string uiid, int type, int length, int min, int max, string defaultValue, int mapping)
        {
            var fields = _head ? _headFields : _fields;
            string itemId = (_head ? _headItems : _items).Last().Split('\t')[0];
            int index = fields.Count(f => f.StartsWith(itemId + "\t"));
            fields.Add(string.Join("\t", itemId, uiid, uiid, index, type, length, 0, type == 11 ? 12 : 0, min, max, 1, defaultValue, "", "", "", "", 0, "", mapping));
            return this;
        }

        private static string Partition(List<string> items, List<string> fields)
        {
            return string.Join("\r\n",
                "==ITEMS####S",
                "ID\tNAME\tDESCRIPTION\tMINRECORDS\tMAXRECORDS\tINITIALRECORDS\tDERIVED\tACCESS\tCURSORFIELD",
                string.Join("\r\n", items),
                "####S==FIELDS####S",
                "ITEM\tNAME\tUIID\tINDEX\tTYPE\tLENGTH\tMINELEMENTS\tMAXELEMENTS\tMIN\tMAX\tSTEP\tDEFAULT\tUNITS\tVALIDATION\tCOMBOINDEX\tCOMBOITEMS\tDERIVED\tIDTRACKER\tMAPPING",
                string.Join("\r\n", fields), "");
        }

        /// <summary>The provider of this data, as the tier repository hands it to the tier.</summary>
        public Iprovider Provider(Host host, string tierName = "TM9480")
        {
            string schema = Path.Combine(Path.GetTempPath(), "TxTriMode.Tests-" + Guid.NewGuid().ToString("N") + ".dat");
            // The partition read last is the provider's current one: the head comes first.
            File.WriteAllText(schema, tierName + " configuration database schema, version 0001\r\n" +
                "==DEVICE==1==####D==PARTITION==1==DSDBM_HEAD_DATABASE==####P" + Partition(_headItems, _headFields) +
                "####D==DEVICE==0==####D==PARTITION==1==DSDBM_MAIN_DATABASE==####P" + Partition(_items, _fields) + "####D");
            var version = Fake.Make<IversionInfo>((n, a) =>
            {
                switch (n)
                {
                    case "get_Version": return "0001";
                    case "get_ParentVersion": return string.Empty;
                    case "get_SchemaFile": return schema;
                }
                return Fake.NotCalled(n);
            });
            var result = new DataProvider.clsProvider { TierKey = tierName + ".0001" };
            result.Initialise(host.Messenger);
            bool read = result.ReadFile(version, string.Empty, "en", string.Empty);
            File.Delete(schema);
            if (!read)
            {
                throw new InvalidOperationException(string.Join(Environment.NewLine, host.Prompts));
            }
            return result;
        }
    }

    internal static class TriMode
    {
        /// <summary>
        /// The tier as the host starts it: created by name, then initialised and activated on the
        /// provider, its delegates created by name through the messenger.
        /// </summary>
        public static Itier Tier(Iprovider provider, Host host, string tierName = "TM9480")
        {
            Itier tier = Host.CreateTier(tierName);
            if (!tier.Initialize(tierName, null, host.Messenger, Repository(provider, tierName), false, tierName))
            {
                throw new InvalidOperationException("Initialize");
            }
            return tier;
        }

        /// <summary>
        /// A repository whose tier info names tierName and holds provider; the user-interface data
        /// files are read from Data/ beside the tests.
        /// </summary>
        private static ITierRepository Repository(Iprovider provider, string tierName)
        {
            var version = Fake.Make<IversionInfo>((n, a) => n == "get_Provider" ? provider : Fake.NotCalled(n));
            var info = Fake.Make<ItierInfo>((n, a) =>
            {
                switch (n)
                {
                    case "get_TierName": return tierName;
                    case "get_CurrentVersion": return version;
                }
                return Fake.NotCalled(n);
            });
            return Fake.Make<ITierRepository>((n, a) =>
            {
                switch (n)
                {
                    case "ReadProviders": return true;
                    case "get_TierInfo": return info;
                    case "get_SourceDatPath": return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data");
                }
                return Fake.NotCalled(n);
            });
        }
    }
}
