/*
 * Runs radio operations (report, upgrade, erase, writing system configuration tables, locking and
 * unlocking) one at a time through a commander built anew for each run, and keeps what the last
 * report found. The public Begin methods start an operation on a thread-pool delegate, and
 * EndDeviceConfigurationOperation ends it. Perform takes the lock and raises the start and finish
 * events; WithKeys reruns the operation while the radio refuses a key; Run builds, sets up and
 * disposes the commander. Keys, the connected group and the last report stay in fields between
 * operations, so the read/write protection state and the table writes depend on an earlier report.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.UpgradeApplication.UserInterface.Facade.State;
using Garteno.Utilities;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// The facade over 008's commander. Each operation builds a commander on the current port, sets
    /// it up from the facade's properties, forwards its events and disposes it afterwards; one
    /// operation runs at a time.
    ///
    /// Read/write protection: the radio's system configuration table names a protection group;
    /// while it does, the radio asks for that group's key (RequestEncryptionKey) before anything is
    /// written to it. The facade holds no key: it asks the user for the key's password
    /// (PasswordRequired) and makes the key from it. A password the radio refuses is asked for
    /// again, up to three times.
    /// </summary>
    public class UpgradeApplicationFacade : IUpgradeApplicationFacade
    {
        private const string AutoBaudRate = "Auto";
        /// <summary>
        /// WithKeys gives up on the run whose count reaches this, so a refused password is tried at
        /// most three times in one operation.
        /// </summary>
        private const int PasswordAttempts = 3;

        /// <summary>
        /// Held by Perform for the whole operation, so a second operation, even one started through
        /// Begin, waits until the first has finished.
        /// </summary>
        private readonly object _operationLock = new object();
        /// <summary>Keys the radio has accepted, by group.</summary>
        private readonly Dictionary<string, byte[]> _keys = new Dictionary<string, byte[]>();
        /// <summary>Keys given during the current attempt, by group.</summary>
        private readonly Dictionary<string, byte[]> _keysGiven = new Dictionary<string, byte[]>();
        /// <summary>
        /// Set by Commander_RequestEncryptionKey when the user cancels the password prompt, so
        /// WithKeys rethrows instead of asking again.
        /// </summary>
        private bool _passwordCancelled;
        /// <summary>
        /// Set only after a run succeeds with a key, so a refused password never becomes the
        /// connected group.
        /// </summary>
        private string _connectedGroupId = string.Empty;
        /// <summary>
        /// Null until the first report; GetReadWriteProtectionState uses null to mean nothing has
        /// been reported yet.
        /// </summary>
        private List<IDevice> _connectedDevices;
        private List<ConfigBindingSource> _configurationReport;

        public UpgradeApplicationFacade()
        {
            CurrentCommPort = string.Empty;
            // Run treats "Auto" as the highest rate, 460800.
            CurrentBaudRate = AutoBaudRate;
            CurrentAction = string.Empty;
            // Commander uploads replace existing images unless this is turned off; table uploads
            // replace them either way.
            Replace = true;
        }

        public event EventHandler<EventArgs<string>> BaudRateChanged;
        public event EventHandler<ConfirmUpgradeEventArgs> ConfirmUpgrade;
        public event EventHandler<PowerCycleRequiredEventArgs> PowerCycleRequired;
        public event EventHandler ReportConfigurationResult;
        public event EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponents;
        public event EventHandler<EventArgs<string>> StartNonInterruptibleAction;
        public event EventHandler FinishNonInterruptibleAction;
        public event EventHandler UpgradeCompleted;
        public event EventHandler<ProgressEventArgs> UploadProgressUpdate;
        public event EventHandler<EventArgs<Exception>> ExceptionOccurred;
        public event EventHandler<InputRequiredEventArgs> PasswordRequired;
        public event EventHandler<SelectDeviceEventArgs> RequestSelectDevice;
        public event EventHandler<EventArgs<MultiDeviceConfigBindingSource>> WrittenToDevice;

        public string CurrentCommPort { get; set; }
        public string CurrentBaudRate { get; set; }
        public bool LeaveInUpgradeMode { get; set; }
        public bool Replace { get; set; }
        public bool UnprotectedMode { get; set; }
        public string UpgradeAppSRecordPath { get; set; }
        public bool LastOperationCancelled { get; set; }
        public bool QueueEnableReadWriteProtection { get; set; }
        public bool NonInterruptibleActionInProgress { get; private set; }
        public string CurrentAction { get; private set; }

        public string ProtectedErrorMessage
        {
            get { return Resources.ProtectedErrorMessage; }
        }

        public string FailureStatusMessage
        {
            // CurrentAction is the action name Perform last set, so the text names the operation
            // that failed.
            get { return LastOperationCancelled ? Resources.OperationCancelled : string.Format(Resources.OperationFailed, CurrentAction); }
        }

        /// <summary>
        /// Keys are made from their passwords here, so no key device (and no driver for one) is
        /// needed.
        /// </summary>
        public bool HaspDriversInstalled
        {
            get { return true; }
        }

        /// <summary>
        /// The group of the key last accepted by a radio; empty until one is.
        /// </summary>
        public string ConnectedReadWriteProtectionKeyGroupId
        {
            get { return _connectedGroupId; }
        }

        public IEnumerable<IDevice> ConnectedDevices
        {
            // An empty list stands in before the first report, so callers need not test for null.
            get { return _connectedDevices ?? new List<IDevice>(); }
        }

        /// <summary>One row an image of the last report; null before the first.</summary>
        public IEnumerable<ConfigBindingSource> ConfigurationReport
        {
            get { return _configurationReport; }
        }

        /// <summary>
        /// The radios of the last report, one a network id that holds a hardware id. A report does
        /// not tell their names or priorities: the rows are numbered 1, 2, ... in network id order.
        /// </summary>
        public IEnumerable<MultiDeviceConfigBindingSource> MultiDeviceConfigurationReport
        {
            get
            {
                // Radios that share a network id become one row, and the type is taken from the
                // first of them. With reported network ids 3, 1 and 3, the rows are (network id 1,
                // priority 1) and (network id 3, priority 2).
                var radios = ConnectedDevices.Where(d => d.HasHardwareIdConfiguration)
                    .GroupBy(d => d.NetworkId).OrderBy(g => g.Key).ToList();
                // A new list is built on each get, so edits to its rows are not kept here.
                return radios.Select((r, i) => new MultiDeviceConfigBindingSource
                {
                    DeviceType = DeviceTypes.FromHardwareId(r.First().HardwareId),
                    NetworkId = r.Key,
                    Priority = i + 1
                }).ToList();
            }
        }

        public void ReportConfiguration(bool factoryMode, bool reportSystemConfigurationTable)
        {
            // Not non-interruptible, so no StartNonInterruptibleAction,
            // FinishNonInterruptibleAction or UpgradeCompleted is raised for a report.
            Perform(Resources.Action_ReportConfiguration, false,
                    commander => commander.ReportConfiguration(factoryMode, reportSystemConfigurationTable));
        }

        public void Upgrade(IEnumerable<string> files)
        {
            Perform(Resources.Action_Upgrade, true, commander => commander.Upload(files));
        }

        public void Erase(string commPort, IEnumerable<ConfigBindingSource> configurations)
        {
            // Stored before the run so that Run builds the commander on this port.
            CurrentCommPort = commPort;
            var images = new ErasableConfigurationCollection();
            images.AddRange(configurations.Select(c => new Pair<IDevice, IProductFirmwareComponent>(c.Device, c.Component)));
            Perform(Resources.Action_Erase, true, commander => commander.EraseImages(images));
        }

        /// <summary>
        /// Writes a table naming one radio into the device whose hardware id is given.
        /// </summary>
        public void WriteConfigurationTable(string hardwareId, int networkId, int priority, string groupId)
        {
            Perform(Resources.Action_WriteConfigurationTable, true, commander =>
            {
                // Computed inside the operation, so an invalid group id is raised through
                // ExceptionOccurred like any other failure; an empty one gives 0, no protection.
                var group = string.IsNullOrEmpty(groupId) ? 0 : GroupValue(groupId);
                // A report that includes tables must come first: it refreshes _connectedDevices,
                // from which TableDevices picks the device.
                commander.ReportConfiguration(false, true);
                var device = TableDevices().FirstOrDefault(d => d.HasComponentId(hardwareId));
                if (device == null)
                {
                    throw new DeviceConfigurationException(string.Format(Resources.NoSystemConfigurationTable, hardwareId));
                }
                var radio = new MultiDeviceConfigBindingSource
                {
                    DeviceType = DeviceTypes.FromHardwareId(hardwareId), NetworkId = networkId, Priority = priority
                };
                // The table lists only this one radio, and its target network id is the device's
                // own reported one.
                Upload(commander, new[] { Table(device, radio, group, new[] { radio }) });
            });
        }

        /// <summary>
        /// Rewrites the table of every radio reported with the group (or, when none is given, the
        /// connected key's group).
        /// </summary>
        public void LockTerminal(string groupId)
        {
            Perform(Resources.Action_Lock, true, commander =>
            {
                if (string.IsNullOrEmpty(groupId))
                {
                    // This assigns the captured parameter, so a rerun of the operation by WithKeys
                    // finds it already set.
                    groupId = ConnectedReadWriteProtectionKeyGroupId;
                }
                if (string.IsNullOrEmpty(groupId))
                {
                    throw new DeviceConfigurationException(Resources.NoReadWriteProtectionKey);
                }
                // The group is checked and encoded before any table is written, so an invalid id
                // uploads nothing.
                RewriteTables(commander, GroupValue(groupId));
            });
        }

        public void UnlockTerminal()
        {
            // Group 0 writes tables with both protection words zero, which names no group.
            Perform(Resources.Action_Unlock, true, commander => RewriteTables(commander, 0));
        }

        public IAsyncResult BeginReportConfiguration()
        {
            // The report includes neither factory mode nor the tables, and no callback is given.
            return Begin(() => ReportConfiguration(false, false), null);
        }

        public IAsyncResult BeginUpgrade(string commPort, string baudRate, IEnumerable<string> files)
        {
            CurrentCommPort = commPort;
            // Both are set on the calling thread before the run starts, so Run reads them when it
            // builds the commander.
            CurrentBaudRate = baudRate;
            return Begin(() => Upgrade(files), null);
        }

        public IAsyncResult BeginErase(string commPort, IEnumerable<ConfigBindingSource> configurations)
        {
            // Copied now, so later changes to the caller's collection do not reach the background
            // run.
            var selected = configurations.ToList();
            return Begin(() => Erase(commPort, selected), null);
        }

        /// <summary>
        /// Writes the table of the configuration into the connected radio, which the user says
        /// (RequestSelectDevice) which row it is to be. With QueueEnableReadWriteProtection the
        /// table also locks it with the connected key's group.
        /// </summary>
        public IAsyncResult BeginWriteConfigurationTable(IEnumerable<MultiDeviceConfigBindingSource> devices, AsyncCallback callback)
        {
            var rows = devices.ToList();
            // Read on the calling thread at call time, so an invalid stored group id throws from
            // this call and not through ExceptionOccurred; later changes to the flag do not affect
            // this write.
            var group = QueueEnableReadWriteProtection && ConnectedReadWriteProtectionKeyGroupId.Length > 0
                ? GroupValue(ConnectedReadWriteProtectionKeyGroupId) : 0;
            return Begin(() => Perform(Resources.Action_WriteConfigurationTable, true, commander =>
            {
                commander.ReportConfiguration(false, true);
                // Only the first device with a table is written to; it is taken to be the
                // connected radio.
                var device = TableDevices().FirstOrDefault();
                if (device == null)
                {
                    throw new DeviceConfigurationException(Resources.NoSystemConfigurationTables);
                }
                var selection = new SelectDeviceEventArgs(MultiDeviceConfigurationReport, rows);
                // The handler picks a row; the report's rows are offered to it alongside the
                // configuration's.
                EventFiringProxy.Fire(RequestSelectDevice, this, selection);
                if (selection.Cancel)
                {
                    // A cancelled selection returns without writing, and WrittenToDevice is not
                    // raised.
                    return;
                }
                // Throws when no row, or more than one, has the chosen network id; Perform then
                // raises it as ExceptionOccurred.
                var radio = rows.Single(r => r.NetworkId == selection.NetworkId);
                // Every table carries all the configuration's rows, and this radio's own network
                // id and priority are taken from the chosen row.
                Upload(commander, new[] { Table(device, radio, group, rows) });
                // Raised only after the upload returned without an exception.
                EventFiringProxy.Fire(WrittenToDevice, this, new EventArgs<MultiDeviceConfigBindingSource>(radio));
            }), callback);
        }

        public IAsyncResult BeginLockTerminal(string groupId, AsyncCallback callback)
        {
            return Begin(() => LockTerminal(groupId), callback);
        }

        public IAsyncResult BeginUnlockTerminal(AsyncCallback callback)
        {
            return Begin(UnlockTerminal, callback);
        }

        /// <summary>
        /// Needs the result returned by Begin, whose AsyncState is the delegate; EndInvoke waits
        /// for it and throws again whatever the operation threw.
        /// </summary>
        public void EndDeviceConfigurationOperation(IAsyncResult result)
        {
            ((Action) result.AsyncState).EndInvoke(result);
        }

        public ReadWriteProtectionState GetReadWriteProtectionState()
        {
            // Null cannot become the enum, so this call takes the nullable overload and means no
            // intention.
            return GetReadWriteProtectionState(null);
        }

        public ReadWriteProtectionState GetReadWriteProtectionState(KeyStateCheckIntention intention)
        {
            // The cast picks the private nullable overload; without it the call would pick this
            // method again and recurse.
            return GetReadWriteProtectionState((KeyStateCheckIntention?) intention);
        }

        /// <summary>
        /// From the last report: a radio is locked while its images report a protection group.
        /// </summary>
        private ReadWriteProtectionState GetReadWriteProtectionState(KeyStateCheckIntention? intention)
        {
            if (_connectedDevices == null)
            {
                // Neither shown nor enabled until a report has run.
                return new ReadWriteProtectionState(false, string.Empty, Resources.ReadWriteProtection_NotReported, false, false);
            }
            if (!_connectedDevices.Any(d => d.ReadWriteProtectionSupported))
            {
                return new ReadWriteProtectionState(false, string.Empty, Resources.ReadWriteProtection_NotSupported, false, false);
            }
            // Group 0 means unprotected, so only images naming a group count; names are sorted and
            // duplicates dropped, so two radios locked with GRP1 give one group.
            var groups = _connectedDevices.SelectMany(d => d.Configuration).Where(c => c.GroupId != 0)
                .Select(c => GroupName(c.GroupId)).Distinct().OrderBy(g => g).ToList();
            if (groups.Count == 0)
            {
                var keyConnected = ConnectedReadWriteProtectionKeyGroupId.Length > 0;
                // With the Unlock intention or a connected key, the text says protection is not
                // enabled; otherwise it says no key is connected. Locking is allowed only with a
                // connected key.
                var message = intention == KeyStateCheckIntention.Unlock || keyConnected
                    ? Resources.ReadWriteProtection_NotEnabled : Resources.NoReadWriteProtectionKey;
                return new ReadWriteProtectionState(true, Resources.ReadWriteProtection_Disabled, message, keyConnected, false);
            }
            if (groups.Count > 1)
            {
                return new MultipleKeysState(string.Format(Resources.ReadWriteProtection_MultipleKeys, string.Join(", ", groups.ToArray())),
                                             Resources.ReadWriteProtection_AlreadyEnabled);
            }
            var status = string.Format(Resources.ReadWriteProtection_Enabled, groups[0]);
            // With no connected key, one reported group counts as loaded, not as a mismatch.
            if (ConnectedReadWriteProtectionKeyGroupId.Length > 0 && ConnectedReadWriteProtectionKeyGroupId != groups[0])
            {
                return new KeyMismatchState(status, string.Format(Resources.ReadWriteProtection_KeyMismatch, groups[0], ConnectedReadWriteProtectionKeyGroupId));
            }
            return new KeyLoadedState(status, Resources.ReadWriteProtection_AlreadyEnabled);
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Runs an operation there and then, one at a time. A failure is raised as ExceptionOccurred
        /// (and thrown on when nobody handles it).
        /// </summary>
        private void Perform(string action, bool nonInterruptible, Action<IUpgradeApplicationCommander> operation)
        {
            // Every operation, including the Begin ones once their delegate runs, passes here, and
            // the lock is held until the finally block has raised its events.
            lock (_operationLock)
            {
                // Cleared at each start, so FailureStatusMessage reflects only a cancellation of
                // this operation.
                LastOperationCancelled = false;
                CurrentAction = action;
                if (nonInterruptible)
                {
                    NonInterruptibleActionInProgress = true;
                    EventFiringProxy.Fire(StartNonInterruptibleAction, this, new EventArgs<string>(action));
                }
                try
                {
                    WithKeys(operation);
                }
                catch (Exception e)
                {
                    // Failures do not leave Perform while ExceptionOccurred has a handler; callers
                    // of the Begin methods then see no exception from
                    // EndDeviceConfigurationOperation.
                    Fail(e);
                }
                finally
                {
                    if (nonInterruptible)
                    {
                        NonInterruptibleActionInProgress = false;
                        // Raised on success and on failure alike, after the flag is cleared, so
                        // handlers read the finished state.
                        Raise(FinishNonInterruptibleAction);
                        Raise(UpgradeCompleted);
                    }
                }
            }
        }

        private void Fail(Exception e)
        {
            if (ExceptionOccurred == null)
            {
                // With no handler the exception leaves Perform, after the finally block has run.
                throw e;
            }
            EventFiringProxy.Fire(ExceptionOccurred, this, new EventArgs<Exception>(e));
        }

        /// <summary>
        /// Runs the operation again while the radio refuses a key made from a password that was
        /// given (not cancelled), asking for the password again each time.
        /// </summary>
        private void WithKeys(Action<IUpgradeApplicationCommander> operation)
        {
            // No upper bound here: the loop ends on success, on a rethrow, or when attempt reaches
            // PasswordAttempts.
            for (var attempt = 1; ; attempt++)
            {
                // Each run starts with no keys given, so a retry asks only for groups whose key
                // was not accepted earlier.
                _keysGiven.Clear();
                _passwordCancelled = false;
                try
                {
                    Run(operation);
                    // The radio accepted every key given during this run, so each is kept; the
                    // connected group ends as the last group the dictionary enumerates.
                    foreach (var key in _keysGiven)
                    {
                        _keys[key.Key] = key.Value;
                        _connectedGroupId = key.Key;
                    }
                    return;
                }
                catch (ComponentLockedException)
                {
                    // No retry when the user cancelled or no key was given: asking again would not
                    // change the outcome.
                    if (_passwordCancelled || _keysGiven.Count == 0)
                    {
                        throw;
                    }
                    // Dropped so the next run asks for these groups' passwords again, and a kept
                    // key the radio now refuses is also forgotten.
                    foreach (var group in _keysGiven.Keys)
                    {
                        _keys.Remove(group);
                    }
                    if (attempt == PasswordAttempts)
                    {
                        // After the third refused run the groups tried are named in the message,
                        // with the number of attempts.
                        throw new KeyLockedOutException(string.Format(Resources.KeyLockedOut, string.Join(", ", _keysGiven.Keys.ToArray()), PasswordAttempts));
                    }
                }
            }
        }

        private void Run(Action<IUpgradeApplicationCommander> operation)
        {
            // A new commander per run, disposed at the end, so the handlers below go with it and
            // never outlive the run.
            using (var commander = new UpgradeApplicationCommanderFactory().Build(CurrentCommPort))
            {
                commander.LeaveInUpgradeMode = LeaveInUpgradeMode;
                commander.UseUnprotectedUpgradeMode = UnprotectedMode;
                commander.Replace = Replace;
                commander.UpgradeAppSrecPath = UpgradeAppSRecordPath;
                // Any value other than "Auto" or empty must parse as an integer, such as "115200";
                // otherwise int.Parse throws and Perform reports the failure.
                commander.MaximumBaudRate = CurrentBaudRate == AutoBaudRate || string.IsNullOrEmpty(CurrentBaudRate)
                    ? BaudRate.Is460800 : BaudRate.LookupBySerialPortValue(int.Parse(CurrentBaudRate));
                // Forwarded with the facade as sender, so listeners subscribe once to the facade
                // instead of to each commander.
                commander.BaudRateChanged += (s, e) => EventFiringProxy.Fire(BaudRateChanged, this, e);
                commander.ConfirmUpgrade += (s, e) => EventFiringProxy.Fire(ConfirmUpgrade, this, e);
                commander.PowerCycleRequired += (s, e) => EventFiringProxy.Fire(PowerCycleRequired, this, e);
                commander.ReportSkippedComponents += (s, e) => EventFiringProxy.Fire(ReportSkippedComponents, this, e);
                commander.UploadProgressUpdate += (s, e) => EventFiringProxy.Fire(UploadProgressUpdate, this, e);
                commander.ReportConfigurationResult += Commander_ReportConfigurationResult;
                commander.RequestEncryptionKey += Commander_RequestEncryptionKey;
                operation(commander);
            }
        }

        private void Commander_ReportConfigurationResult(object sender, ReportConfigurationEventArgs e)
        {
            // Replaces the previous report entirely, including ConnectedDevices and the protection
            // state built from it.
            _connectedDevices = e.Data.ToList();
            // One row for each image of each device, paired with the device it came from.
            _configurationReport = _connectedDevices.SelectMany(d => d.Configuration.Select(c => new ConfigBindingSource(d, c))).ToList();
            var table = _connectedDevices.FirstOrDefault(d => d.SystemConfigurationTableIdentity != null);
            // A report with no table keeps the earlier identity.
            if (table != null)
            {
                SystemConfigurationTable.LastReportedIdentity = table.SystemConfigurationTableIdentity;
            }
            // Raised with no data; handlers read ConnectedDevices, ConfigurationReport and the
            // other properties.
            Raise(ReportConfigurationResult);
        }

        /// <summary>
        /// A key already given for the group is given again; otherwise the password is asked for.
        /// </summary>
        private void Commander_RequestEncryptionKey(object sender, EncryptionKeyEventArgs e)
        {
            byte[] key;
            // The key of this run comes first, then one accepted earlier; either way it is
            // recorded as given, so WithKeys can drop it if the radio refuses it.
            if (_keysGiven.TryGetValue(e.GroupId, out key) || _keys.TryGetValue(e.GroupId, out key))
            {
                _keysGiven[e.GroupId] = key;
                e.EncryptionKey = key;
                return;
            }
            var password = new InputRequiredEventArgs(string.Format(Resources.PasswordPrompt, e.GroupId), true);
            EventFiringProxy.Fire(PasswordRequired, this, password);
            // Cancelling leaves EncryptionKey unset and marks the run as cancelled, so WithKeys
            // does not ask again.
            if (password.Cancel || password.Response == null)
            {
                _passwordCancelled = true;
                return;
            }
            key = KeyFromPassword(password.Response);
            _keysGiven[e.GroupId] = key;
            e.EncryptionKey = key;
        }

        /// <summary>The 16-byte key of a password: its MD5 digest.</summary>
        internal static byte[] KeyFromPassword(string password)
        {
            using (var md5 = MD5.Create())
            {
                // The password's UTF-8 bytes are hashed, so the same password always gives the
                // same 16 bytes.
                return md5.ComputeHash(Encoding.UTF8.GetBytes(password));
            }
        }

        private void RewriteTables(IUpgradeApplicationCommander commander, uint group)
        {
            // The report refreshes the devices, so each table matches what is connected now.
            commander.ReportConfiguration(false, true);
            var radios = MultiDeviceConfigurationReport.ToList();
            // Each table device gets the report row with its network id; rows are grouped by
            // network id, so there is at most one. Every table lists all reported radios.
            var tables = TableDevices().Select(d => Table(d, radios.Single(r => r.NetworkId == d.NetworkId), group, radios)).ToList();
            if (tables.Count == 0)
            {
                throw new DeviceConfigurationException(Resources.NoSystemConfigurationTables);
            }
            Upload(commander, tables);
        }

        private IEnumerable<IDevice> TableDevices()
        {
            // Only devices reporting both a table identity and a hardware id, the same hardware
            // filter the report rows use, so RewriteTables finds a row for each.
            return ConnectedDevices.Where(d => d.SystemConfigurationTableIdentity != null && d.HasHardwareIdConfiguration).ToList();
        }

        private static SystemConfigurationTable Table(IDevice device, MultiDeviceConfigBindingSource radio, uint group,
                                                      IEnumerable<MultiDeviceConfigBindingSource> radios)
        {
            // The hardware name falls back to empty when the hardware id has no known target; the
            // target network id is the device's own.
            return new SystemConfigurationTable(ConfigBindingSource.LookupTargetHardware(device.HardwareId, string.Empty),
                                                device.SystemConfigurationTableIdentity, device.NetworkId,
                                                radio.NetworkId, radio.Priority, group, radios);
        }

        /// <summary>A table always replaces the one in the radio, whatever Replace says.</summary>
        private static void Upload(IUpgradeApplicationCommander commander, IEnumerable<SystemConfigurationTable> tables)
        {
            // Set on this commander only, so the facade's Replace property is left as it was.
            commander.Replace = true;
            commander.Upload(tables.Select(t => t.ToComponent()).ToList());
        }

        /// <summary>A group id is 4 characters, such as GRP1, sent as their ASCII codes.</summary>
        private static uint GroupValue(string groupId)
        {
            // Exactly 4 printable ASCII characters, 0x21 to 0x7E, so a space or any other
            // character outside that range is refused.
            if (groupId.Length != 4 || groupId.Any(c => c < 0x21 || c > 0x7E))
            {
                throw new DeviceConfigurationException(string.Format(Resources.InvalidGroupId, groupId));
            }
            // The first character goes into the top byte: GRP1 gives 0x47525031.
            return groupId.Aggregate(0u, (value, c) => (value << 8) | c);
        }

        private static string GroupName(uint group)
        {
            // Inverts GroupValue, top byte first: 0x47525031 gives GRP1.
            return new string(new[] { 24, 16, 8, 0 }.Select(shift => (char) (byte) (group >> shift)).ToArray());
        }

        private IAsyncResult Begin(Action operation, AsyncCallback callback)
        {
            // The delegate itself is the AsyncState, which EndDeviceConfigurationOperation casts
            // back to end it.
            return operation.BeginInvoke(callback, operation);
        }

        private void Raise(EventHandler handler)
        {
            if (handler != null)
            {
                handler(this, EventArgs.Empty);
            }
        }
    }
}
