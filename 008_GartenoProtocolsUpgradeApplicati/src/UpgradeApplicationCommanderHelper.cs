using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;
using log4net;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Class represents the upgrade application commander.
    /// </summary>
    // ReSharper disable SuggestBaseTypeForParameter
    public class UpgradeApplicationCommanderHelper : IUpgradeApplicationCommanderHelper, IDisposable
    {
        #region Public Members

        /// <summary>
        /// Returns true if the command is recognised.
        /// </summary>
        public bool IsCommandRecognised
        {
            get { DoDisposeCheck(); return _isCommandRecognised; }
        }

        #endregion

        #region Private Members

        volatile bool _isCommandRecognised;
        volatile bool _isKeyRequired;
        int _taskStartPercent;
        int _taskPercent;
        bool _isDisposed;

        #endregion

        #region Constructor

        /// <summary>
        /// The constructor
        /// </summary>
        /// <param name="commandFactory">The packet level command factory</param>
        /// <param name="dataBlockFactory">Constructs a list of continuous data blocks</param>
        // ReSharper disable once SuggestBaseTypeForParameter
        public UpgradeApplicationCommanderHelper(IPacketLevelCommanderFactory commandFactory,
                                                 IContiguousDataBlockFactory dataBlockFactory)
        {
            CommandFactory = commandFactory;
            DataBlockFactory = dataBlockFactory;
            Log = LogManager.GetLogger(typeof (UpgradeApplicationCommanderHelper));
            EventLock = new object();
        }

        #endregion

        #region Private Properties

        /// <summary>
        /// Whether a key is required to authorise the firmware
        /// </summary>
        public bool KeyRequired
        {
            get { DoDisposeCheck(); return _isKeyRequired; }
            private set { _isKeyRequired = value; }
        }

        internal KeyRequired KeyRequiredData { get; set; }

        ILog Log { get; set; }
        IPacketLevelCommanderFactory CommandFactory { get; set; }
        IContiguousDataBlockFactory DataBlockFactory { get; set; }
        object EventLock { get; set; }
        EventHandler<WorkDoneEventArgs> WorkDoneEvent { get; set; }

        #endregion

        #region Public Events

        /// <summary>
        /// Occurs when [work done].
        /// </summary>
        public event EventHandler<WorkDoneEventArgs> WorkDone
        {
            add
            {
                DoDisposeCheck();
                // The add and remove accessors lock on a separate object so that concurrent
                // subscriptions do not lose one another's handlers.
                lock (EventLock) WorkDoneEvent += value;
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock) WorkDoneEvent -= value;
            }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Builds the commander.
        /// This method builds the commander and registers for commander specific
        /// exceptions. The callee will need to deregister for these events.
        /// </summary>
        private T BuildCommander<T>() where T : class, IPacketLevelCommander
        {
            // Every commander starts out assumed recognised. Only the CommandNotRecognised event,
            // raised during the command, clears the flag, so it reflects the most recent command
            // only.
            _isCommandRecognised = true;
            var cmd = CommandFactory.Build<T>();
            // registration for commander specific exceptions

            cmd.ChecksumInvalid += OnChecksumInvalid;
            cmd.DataLengthIncorrect += OnDataLengthIncorrect;
            cmd.InterCharacterTimeout += OnInterCharacterTimeout;
            cmd.NetworkTimeout += OnNetworkTimeout;
            cmd.SupplyVoltageError += OnSupplyVoltageError;
            cmd.UnexpectedPacket += OnUnexpectedPacket;
            cmd.CommandNotRecognised += OnCommandNotRecognised;
            return cmd;
        }

        /// <summary>
        /// This must remove exactly the handlers BuildCommander added. Every caller runs it in a
        /// finally block so a failed command leaves no subscriptions on the commander.
        /// </summary>
        void DeregisterCommonHandlers(IPacketLevelCommander commander)
        {
            commander.ChecksumInvalid -= OnChecksumInvalid;
            commander.DataLengthIncorrect -= OnDataLengthIncorrect;
            commander.InterCharacterTimeout -= OnInterCharacterTimeout;
            commander.NetworkTimeout -= OnNetworkTimeout;
            commander.SupplyVoltageError -= OnSupplyVoltageError;
            commander.UnexpectedPacket -= OnUnexpectedPacket;
            commander.CommandNotRecognised -= OnCommandNotRecognised;
        }

        void OnChecksumInvalid(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.ChecksumInvalid);
        }

        void OnDataLengthIncorrect(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.DataLengthIncorrect);
        }

        void OnInterCharacterTimeout(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.InterCharacterTimeout);
        }

        void OnNetworkTimeout(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.NetworkTimedOut);
        }

        void OnSupplyVoltageError(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.SupplyVoltageError);
        }

        void OnUnexpectedPacket(object sender, Garteno.Protocols.Layering.PacketReceivedEventArgs<UpgradeApplicationPacket> e)
        {
            ReportCommunicationError(Resources.UnexpectedPacket + " : " + e.Packet.Name);
        }

        void OnMemoryDeviceUnknown(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.MemoryDeviceUnknown);
        }

        void OnAuthenicationError(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.AuthenicationError);
        }

        void OnNetworkComponentUnknown(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.NetworkComponentUnknown);
        }

        /// <summary>
        /// The key request data is stored for the later AuthoriseKey call, and KeyRequired tells
        /// the caller a key must be supplied.
        /// </summary>
        void OnKeyRequired(object sender, EventArgs<KeyRequired> e)
        {
            KeyRequiredData = e.Data;
            KeyRequired = true;
        }

        void OnWorkDone(object sender, WorkDoneEventArgs e)
        {
            EventFiringProxy.Fire(WorkDoneEvent, sender, e);
        }

        void OnWorkDoneTask(object sender, WorkDoneEventArgs e)
        {
            // Only per-task commanders feed this handler, so with no share set (_taskPercent of
            // zero) the event is dropped rather than reported as a jump to the start percent.
            if (_taskPercent > 0)
            {
                // This maps the task's own 0-100 progress into its slice of the overall work. For
                // example, with a start of 40 and a share of 30, a task at 50% reports 40 + (0.5 *
                // 30) = 55.
                var taskPercent = _taskStartPercent + (int)((e.PercentageWorkDone / 100d) * _taskPercent);
                EventFiringProxy.Fire(WorkDoneEvent, sender, new WorkDoneEventArgs(e.Task, taskPercent));
            }
        }

        void OnFlashBlockLocked(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.FlashBlockLocked);
        }

        void OnNullWriteAddress(object sender, EventArgs e)
        {
            ReportCommunicationError(Resources.NullWriteAddress);
        }

        void OnUnsupportedBaudRate(object sender, EventArgs e)
        {
            // This only logs, without throwing. The return value of SetBaudRate is what tells the
            // caller whether the rate changed.
            if (Log.IsDebugEnabled)
                Log.Debug("Unsupported baud rate returned... Continuing at 19200bps");
        }

        void OnCommandNotRecognised(object sender, EventArgs e)
        {
            // This sets the flag that IsCommandRecognised reports after the command returns.
            // Callers such as GetFlashBlocks and FlashWriteCompressedData use it to choose a
            // fallback.
            _isCommandRecognised = false;
        }

        #endregion

        #region IASICommander Implementation

        /// <summary>
        /// Reports the <see cref="Product"/>'s configuration.
        /// </summary>
        /// <returns>A populated <see cref="Product"/> object.</returns>
        public IProduct ReportConfiguration()
        {
            DoDisposeCheck();
            var cmd = BuildCommander<ReportConfigurationCommander>();
            IProduct product = null;
            try
            {
                product = cmd.ReportConfiguration();
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            // A null product becomes an IOException, so callers never receive null.
            if (product == null) ReportCommunicationError(Resources.CouldNotReportConfiguration);
            return product;
        }

        /// <summary>
        /// Given a list of components finds the components that apply to the device.
        /// A component is applicable if RUA can update one or more memory devices
        /// on the unit.  If a component specifies a non-RUA node ID, such as a HLF
        /// then this step will filter out such components as RUA is not intnded to update
        /// those components.
        /// </summary>
        /// <param name="device">The device</param>
        /// <param name="components">The list of components</param>
        /// <returns></returns>
        public IEnumerable<TComponent> DeviceComponents<TComponent>(IDevice device, IEnumerable<TComponent> components)
            where TComponent : IExtendedComponent
        {
            DoDisposeCheck();
            var result = new List<TComponent>();
            foreach (var component in components)
            {
                // A component that names no memory devices is always kept, whatever the device's
                // hardware or network id.
                if (component.MemoryDevices.Count() == 0)
                {
                    result.Add(component);
                    continue;
                }
                foreach (var memDevice in component.MemoryDevices)
                {
                    // process if the firmware uses the supplied device's hardware ID
                    if (!device.HasComponentId(memDevice.HardwareType)) continue;
                    // could be an antenna or system config as well
                    if ((component.TargetNetworkId != 0xFF) && (component.TargetNetworkId != device.NetworkId))
                        continue;
                    // A component matching through several memory devices is still added only
                    // once. The break then moves on to the next component.
                    if (result.Contains(component)) continue;
                    result.Add(component);
                    break;
                }
            }
            return result;
        }

        /// <summary>
        /// Gets the flash blocks.  It will try to use the
        /// get flash block revised command first.  Failing the
        /// recognition of this command it will fall back to
        /// get flash block.
        /// </summary>
        /// <returns></returns>
        public IEnumerable<IFlashBlock> GetFlashBlocks()
        {
            // The revised region command is tried first. If the unit does not recognise it, the
            // older structure command is used instead.
            var result = ReportFlash<IReportFlashRegionsCommander>();
            // command was not recognised try the prior command
            if (!IsCommandRecognised)
            {
                result = ReportFlash<ReportStructureCommander>();
            }
            return result;
        }

        /// <summary>
        /// Determines which flash blocks will be needed given the list of
        /// contiguous data blocks.  Only those required will be returned.
        /// If the device has no flash blocks yet they are read from the device first.
        /// If the device's flash ends below the end of the data a
        /// <see cref="FlashTooSmallException"/> is thrown.
        /// </summary>
        /// <param name="device">The device</param>
        /// <param name="contiguousDataBlocks">The contiguous data blocks to be written</param>
        public IEnumerable<IFlashBlock> RequiredFlashBlocks(IDevice device,
            IEnumerable<IContiguousDataBlock> contiguousDataBlocks)
        {
            DoDisposeCheck();
            // Flash blocks are read from the unit only when the device has none cached. A
            // non-empty cached list is trusted as it stands.
            if ((device.FlashBlocks == null) || (device.FlashBlocks.Count() == 0))
                device.FlashBlocks = GetFlashBlocks();

            // Max throws InvalidOperationException on an empty sequence, so both the flash blocks
            // and the data blocks must be non-empty here.
            if (device.FlashBlocks.Max(fb => fb.EndAddress) < contiguousDataBlocks.Max(cb =>cb.EndAddress))
            {
                throw new FlashTooSmallException();
            }

            var result = new List<IFlashBlock>();
            foreach (var flashBlock in device.FlashBlocks)
            {
                // if any of the datablocks are within this flash block, then add the
                // flash block if it has not already been added.
                foreach (var dataBlock in contiguousDataBlocks)
                {
                    // This is an inclusive overlap test. A data block that touches a flash block
                    // at even one address makes that flash block required.
                    if (dataBlock.StartAddress <= flashBlock.EndAddress &&
                        dataBlock.EndAddress >= flashBlock.StartAddress)
                    {
                        // A flash block spanned by several data blocks must be listed once, so
                        // that it is unlocked, erased and locked only once.
                        if (!result.Contains(flashBlock))
                        {
                            result.Add(flashBlock);
                        }
                    }
                }
            }
            return result;
        }

        IEnumerable<IFlashBlock> ReportFlash<T>() where T : class, IGetFlashBlocksCommander
        {
            DoDisposeCheck();
            var cmd = BuildCommander<T>();
            // temporarily register the error handler, and make sure it isn't unregistered
            // as part of DeregisterCommonHandlers.
            var wasMemoryDeviceKnown = true;

            // This handler is local and is not part of DeregisterCommonHandlers, so it is removed
            // separately in the finally block. It only sets a flag, and the exception is raised
            // after GetFlashBlocks returns.
            EventHandler<EventArgs> memDevUnknown = (sender, args) => { wasMemoryDeviceKnown = false; };
            cmd.MemoryDeviceUnknown += memDevUnknown;
            IEnumerable<IFlashBlock> result = null;
            try
            {
                result = cmd.GetFlashBlocks();
                // This is thrown inside the try so the finally block still unsubscribes both the
                // local and the common handlers.
                if (!wasMemoryDeviceKnown)
                    throw new MemoryDeviceUnknownException(Resources.MemoryDeviceUnknownWhileGetFlashBlocks);
            }
            finally
            {
                cmd.MemoryDeviceUnknown -= memDevUnknown;
                DeregisterCommonHandlers(cmd);
            }
            return result;
        }

        /// <summary>
        /// Selects the memory device.  If the memory device cannot be selected
        /// a communication error will be thrown.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <exception cref="IOException">Thrown if communications failes.</exception>
        public void SelectMemoryDevice(IDevice device)
        {
            if (TrySelectMemoryDevice(device)) return;
            // Reaching this point means selection failed, so it always throws with the device id
            // and network id.
            ReportCommunicationError(string.Format(Resources.CouldNotSelectDevice, device.Id, device.NetworkId));
        }

        /// <summary>
        /// Selects the memory device.  If the memory device cannot be selected
        /// due to communication failure a communication exception will be thrown.
        /// If a memory device cannot be selected due to an operational reason
        /// such as unsupported memory device or invalid network, then the
        /// success of operation returned as false.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        /// <returns>True if the communication was successful, false otherwise.</returns>
        public bool TrySelectMemoryDevice(IDevice device)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<ISelectMemoryCommander>();
            var result = false;
            try
            {
                result = cmd.SelectMemory(device);
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            return result;
        }

        /// <summary>
        /// Authorises a firmware image based upon its Q Number.
        /// A QNumber uniquely identifies a piece of firmware.
        /// </summary>
        /// <param name="device">The device</param>
        /// <param name="component">The component to authenticate</param>
        /// <returns>True if the firmware is authorised, false otherwise.</returns>
        public bool AuthoriseFirmwareImage(IDevice device, IComponent component)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<AuthoriseFWLoadQnumberCommander>();
            // OnKeyRequired may store key data during this call. A false result together with
            // KeyRequired set tells the caller to run AuthoriseKey.
            cmd.KeyRequired += OnKeyRequired;
            var result = false;
            try
            {
                result = cmd.AuthoriseFWLoadQnumber(device.NetworkId, device.Id, component.QCode);
            }
            finally
            {
                cmd.KeyRequired -= OnKeyRequired;
                DeregisterCommonHandlers(cmd);
            }
            return result;
        }

        /// <summary>
        /// Authorises a firmware image being obsoleted.
        ///
        /// Some security key holders may be authorised to obsolete firmware,
        /// such as Editors and Administrators.
        ///
        /// Obsoletion of a firmware isn't allowed if that firmware is the
        /// Current version - for command/control applications.
        /// </summary>
        /// <param name="component">The component to authenticate</param>
        /// <returns>True if the firmware is authorised to be obsoleted, false otherwise.</returns>
        public bool AuthoriseFirmwareImageObsolete(IComponent component)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<AuthoriseFWObsoleteCommander>();
            var result = false;
            try
            {
                result = cmd.AuthoriseFWObsolete(component.QCode);
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            return result;
        }

        /// <summary>
        /// Authorises a given produced Key hash for specific access rights
        /// and privilege levels on a unit.
        /// </summary>
        /// <param name="keyManager">The key manager which will be used to query the key request</param>
        /// <returns></returns>
        public bool AuthoriseKey(IAuthoriseKeyManager keyManager)
        {
            DoDisposeCheck();
            var result = false;
            var cmd = BuildCommander<AuthoriseKeyCommander>();
            try
            {
                // This relies on OnKeyRequired having run during a prior AuthoriseFirmwareImage.
                // Otherwise KeyRequiredData is unset.
                var hashKey = keyManager.GetResponse(KeyRequiredData.GroupId, KeyRequiredData.RandomNumber);

                // if hash key is empty, don't bother trying to authorise.
                if (hashKey.Length != 0) result = cmd.AuthoriseKey(hashKey);
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            // The key request is treated as consumed whether or not authorisation succeeded.
            KeyRequired = false;
            return result;
        }

        /// <summary>
        /// Sets the flash inflate address.
        /// </summary>
        /// <param name="address">The address to set</param>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public void FlashSetInflateAddress(uint address)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<FlashSetInflateAddressCommander>();
            var result = false;
            try
            {
                result = cmd.FlashSetAddress(address);
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            if (!result)
                ReportCommunicationError(string.Format(Resources.CouldNotSetFlashInflateAddress, address));
        }

        /// <summary>
        /// Sets the flash address.
        /// </summary>
        /// <param name="address">The address to set</param>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public void FlashSetAddress(uint address)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<FlashSetAddressCommander>();
            var result = false;
            try
            {
                result = cmd.FlashSetAddress(address);
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            if (!result)
                ReportCommunicationError(string.Format(Resources.CouldNotSetFlashAddress, address));
        }

        /// <summary>
        /// Unlocks a given list of flash blocks.  This is not atomic, so failure to unlock
        /// one block may leave that block locked and the device unsuitable for use.
        /// </summary>
        /// <param name="flashBlocks"></param>
        /// <exception cref="IOException">Thrown if there are communication issues.</exception>
        public bool FlashUnlock(IEnumerable<IFlashBlock> flashBlocks)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<IFlashUnlockCommander>();
            // Unlock, lock and erase report the commander's progress unscaled, unlike the write
            // commands.
            cmd.WorkDone += OnWorkDone;
            cmd.MemoryDeviceUnknown += OnMemoryDeviceUnknown;
            cmd.AuthenticationError += OnAuthenicationError;
            IEnumerable<IFlashBlock> unlocked = null;
            try
            {
                unlocked = cmd.FlashCommand(flashBlocks);
            }
            finally
            {
                cmd.WorkDone -= OnWorkDone;
                cmd.MemoryDeviceUnknown -= OnMemoryDeviceUnknown;
                cmd.AuthenticationError -= OnAuthenicationError;
                DeregisterCommonHandlers(cmd);
            }
            var result = true;
            // If the commander returns no unlocked blocks, that counts as failure. If any
            // requested block still reports itself locked, that also counts as failure.
            if (unlocked.Count() == 0) result = false;
            else
            {
                foreach (var flashBlock in flashBlocks)
                {
                    if (!flashBlock.IsLocked) continue;
                    result = false;
                    break;
                }
            }
            // if unlocking any block fails, then lock all the blocks
            if (!result)
            {
                unlocked = FlashLock(flashBlocks);
            }
            return result;
        }

        /// <summary>
        /// Locks a given list of flash blocks.
        /// </summary>
        /// <param name="flashBlocks"></param>
        /// <returns>The list of flash blocks that were locked.</returns>
        /// <exception cref="IOException">Thrown if there are communication issues.</exception>
        public IEnumerable<IFlashBlock> FlashLock(IEnumerable<IFlashBlock> flashBlocks)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<IFlashLockCommander>();
            cmd.WorkDone += OnWorkDone;
            cmd.MemoryDeviceUnknown += OnMemoryDeviceUnknown;
            cmd.AuthenticationError += OnAuthenicationError;
            IEnumerable<IFlashBlock> locked;
            try
            {
                locked = cmd.FlashCommand(flashBlocks);
            }
            finally
            {
                cmd.WorkDone -= OnWorkDone;
                cmd.MemoryDeviceUnknown -= OnMemoryDeviceUnknown;
                cmd.AuthenticationError -= OnAuthenicationError;
                DeregisterCommonHandlers(cmd);
            }
            return locked;
        }

        /// <summary>
        /// Erases the flash for the given set of flash blocks.
        /// </summary>
        /// <param name="flashBlocks">The flash blocks.</param>
        /// <returns>The list of flash blocks that were successfully erased.</returns>
        /// <exception cref="IOException">Thrown if there are communication issues.</exception>
        public IEnumerable<IFlashBlock> FlashErase(IEnumerable<IFlashBlock> flashBlocks)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<IFlashEraseCommander>();
            cmd.WorkDone += OnWorkDone;
            cmd.MemoryDeviceUnknown += OnMemoryDeviceUnknown;
            cmd.AuthenticationError += OnAuthenicationError;
            IEnumerable<IFlashBlock> erased;
            try
            {
                erased = cmd.FlashCommand(flashBlocks);
            }
            finally
            {
                cmd.WorkDone -= OnWorkDone;
                cmd.MemoryDeviceUnknown -= OnMemoryDeviceUnknown;
                cmd.AuthenticationError -= OnAuthenicationError;
                DeregisterCommonHandlers(cmd);
            }
            return erased;
        }

        /// <summary>
        /// Writes data in a way to provide the fastest way to write large amounts of data - currently
        /// compressed data.
        /// </summary>
        /// <param name="dataBlocks"></param>
        /// <returns></returns>
        public bool FlashWriteCompressedData(IEnumerable<IContiguousDataBlock> dataBlocks)
        {
            DoDisposeCheck();
            var totalSize = dataBlocks.Sum(b => b.Length);
            _taskStartPercent = 0;
            foreach (var dataBlock in dataBlocks)
            {
                // This must be set before the write so that OnWorkDoneTask scales this block's
                // progress into its slice.
                _taskPercent = CalculateProportion(dataBlock.Length, totalSize);
                var data = new List<byte>();
                dataBlock.ToList().ForEach(d => data.AddRange(d.DataPayload));
                FlashSetInflateAddress(dataBlock.StartAddress);
                // FlashSetInflateAddress clears the recognised flag if the unit does not know the
                // inflate command. In that case nothing is written, and false is returned so the
                // caller can fall back to FlashWriteData.
                if (IsCommandRecognised)
                {
                    // only write the data if the command was recognised as we need to know whether the command
                    // was recognised or not
                    FlashWriteInflateData(data);
                }
                // The flag is checked again because the inflate write itself can also report the
                // command as not recognised.
                if (!IsCommandRecognised) break;
                _taskStartPercent += _taskPercent;
            }
            // A true result means every block was written compressed. False means the loop stopped
            // at the first unrecognised command, and earlier blocks may already be written.
            return IsCommandRecognised;
        }

        /// <summary>
        /// Writes data to the radio, without concern for where the data will be saved.
        /// This method does not set the address first therefore the address must be set using flash set address.
        /// </summary>
        /// <param name="dataBlocks">data blocks</param>
        /// <exception cref="IOException">Thrown if there are communication issues.</exception>
        public void FlashWriteData(IEnumerable<IContiguousDataBlock> dataBlocks)
        {
            DoDisposeCheck();
            var totalSize = dataBlocks.Sum(b => b.Length);
            _taskStartPercent = 0;
            foreach (var dataBlock in dataBlocks)
            {
                _taskPercent = CalculateProportion(dataBlock.Length, totalSize);
                FlashSetAddress(dataBlock.StartAddress);
                // The payloads of all records in the block are concatenated into one byte stream,
                // written from the address just set.
                FlashWriteData(dataBlock
                    .Select(p => p.DataPayload)
                    .SelectMany(u => u));
                // The start advances by this block's share so the next block's progress continues
                // from here.
                _taskStartPercent += _taskPercent;
            }
        }

        /// <summary>
        /// Calculates the proportion.
        ///
        /// Because of the way some operations are performed and the nature of work counting, which
        /// requires an absolute result, it is not possible to get a 100% result, therefore, what we do
        /// is change the scope of that overly greedy task into a smaller proportion of the overall work
        /// to do. To do this we calculate a proportion based on what the task will potentially use, then
        /// use the work done from that task to determine how much that task has really done. We then aggregate
        /// the complete prior tasks with the current completion percentage.
        /// </summary>
        /// <param name="datablockLength">Length of the datablock.</param>
        /// <param name="totalSize">The total size.</param>
        /// <returns></returns>
        int CalculateProportion(uint datablockLength, long totalSize)
        {
            // This is the block's share of the total as a whole percent, truncated. For example,
            // 3000 of 10000 bytes gives 30. Zero rounds up to 1 so a tiny block still moves
            // progress.
            var taskPercent = (int)((datablockLength * 100d) / totalSize);
            taskPercent = taskPercent == 0 ? 1 : taskPercent; // less than one percent is still some work.
            // The share is capped at whatever remains below 100. Rounding 1% shares upward could
            // otherwise push the running start past 100. For example, with a start of 99 and a
            // share of 5, only 1 is returned.
            var leftOver = 100 - _taskStartPercent;
            if (leftOver >= taskPercent) return taskPercent;
            return leftOver;
        }

        /// <summary>
        /// Writes the inflate data.
        /// </summary>
        /// <param name="data">The data.</param>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public void FlashWriteInflateData(IEnumerable<byte> data)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<FlashWriteInflateDataCommander>();
            // Write progress goes through OnWorkDoneTask, so a caller must set _taskStartPercent
            // and _taskPercent first. With a zero share, no progress is reported.
            cmd.WorkDone += OnWorkDoneTask;
            cmd.FlashLocked += OnFlashBlockLocked;
            cmd.NullWriteAddress += OnNullWriteAddress;
            var result = false;
            try
            {
                result = cmd.FlashWrite(data);
            }
            finally
            {
                cmd.WorkDone -= OnWorkDoneTask;
                cmd.FlashLocked -= OnFlashBlockLocked;
                cmd.NullWriteAddress -= OnNullWriteAddress;
                DeregisterCommonHandlers(cmd);
            }
            if (!result) ReportCommunicationError(Resources.CouldNotWriteFlashInflateData);
        }

        /// <summary>
        /// Writes flash data.
        /// </summary>
        /// <param name="data">The data.</param>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public void FlashWriteData(IEnumerable<byte> data)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<IFlashWriterCommander>();
            cmd.WorkDone += OnWorkDoneTask;
            cmd.FlashLocked += OnFlashBlockLocked;
            cmd.NullWriteAddress += OnNullWriteAddress;
            var result = false;
            try
            {
                result = cmd.FlashWrite(data);
            }
            finally
            {
                cmd.WorkDone -= OnWorkDoneTask;
                cmd.FlashLocked -= OnFlashBlockLocked;
                cmd.NullWriteAddress -= OnNullWriteAddress;
                DeregisterCommonHandlers(cmd);
            }
            if (!result) ReportCommunicationError(Resources.CouldNotWriteFlashData);
        }

        /// <summary>
        /// Reports the unique id.
        /// </summary>
        /// <returns>Returns the unique Id</returns>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public IEnumerable<byte> ReportUniqueId()
        {
            DoDisposeCheck();
            IEnumerable<byte> result = null;
            var cmd = BuildCommander<ReportUniqueIdCommander>();
            cmd.WorkDone += OnWorkDoneTask;
            try
            {
                result = cmd.ReportUniqueId();
            }
            finally
            {
                cmd.WorkDone -= OnWorkDoneTask;
                DeregisterCommonHandlers(cmd);
            }
            // A null result means no id was read, and that is turned into an IOException rather
            // than returned.
            if (result == null) ReportCommunicationError(Resources.CouldNotReportUniqueId);
            return result;
        }

        /// <summary>
        /// Every protocol error handler funnels through here. It always throws, so code after a
        /// call to it in a failing branch never runs.
        /// </summary>
        void ReportCommunicationError(string message)
        {
            throw new IOException(message);
        }

        /// <summary>
        /// Extracts the contiguous data blocks from the given object
        /// </summary>
        /// <param name="component">The component.</param>
        /// <returns>Enumerates IContiguousDataBlock</returns>
        public IEnumerable<IContiguousDataBlock> ContiguousDataBlocks(IFirmwareComponent component)
        {
            DoDisposeCheck();
            // DataWidth is narrowed to int, and the factory groups the S-record data records into
            // contiguous blocks.
            return DataBlockFactory.Build(component.SRecords.DataRecords, (int) component.DataWidth);
        }

        /// <summary>
        /// Resets radio.
        /// </summary>
        /// <exception cref="IOException">Thrown if communications fails.</exception>
        public void ResetRadio()
        {
            DoDisposeCheck();
            var cmd = BuildCommander<ResetRadioCommander>();
            try
            {
                cmd.ResetRadio();
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
        }

        /// <summary>
        /// Set the baud rate.
        /// </summary>
        public bool SetBaudRate(BaudRate baudRate)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<SetBaudRateCommander>();
            cmd.UnsupportedBaudRate += OnUnsupportedBaudRate;
            try
            {
                // The finally block still runs after this return, so handlers are removed on both
                // success and failure.
                return cmd.SetBaudRate(baudRate);
            }
            finally
            {
                cmd.UnsupportedBaudRate -= OnUnsupportedBaudRate;
                DeregisterCommonHandlers(cmd);
            }
        }

        public SystemConfigurationTableIdentity ReportSystemConfigurationTable(IDevice device)
        {
            DoDisposeCheck();
            var cmd = BuildCommander<ReportConfigTableInformationCommander>();
            try
            {
                // A false reply from the unit gives null here rather than an exception.
                // Communication failures still throw through the common handlers.
                if (cmd.ReportSystemConfigurationTableInformation(device.Id))
                {
                    return cmd.SystemConfigurationTableReport;
                }
            }
            finally
            {
                DeregisterCommonHandlers(cmd);
            }
            return null;
        }

        #endregion

        #region IDisposable Members

        void DoDisposeCheck()
        {
            // Every public member calls this first, because Dispose nulls the factories and the
            // event lock that they rely on.
            if (Disposed) throw new ObjectDisposedException(ToString());
        }

        /// <summary>
        /// Performs application-defined tasks associated
        /// with freeing, releasing, or resetting
        /// unmanaged resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion

        #region Protected Methods

        /// <summary>
        /// Returns true if disposed.
        /// </summary>
        protected bool Disposed
        {
            get { return _isDisposed; }
        }

        /// <summary>
        /// Performs application-defined tasks associated
        /// with freeing, releasing, or resetting managed
        /// resources.
        /// </summary>
        /// <param name="disposing">Release managed resources</param>
        protected virtual void Dispose(bool disposing)
        {
            // Check to see if Dispose has already been called.
            if (!_isDisposed)
            {
                // The command factory is disposed only on an explicit Dispose. The references are
                // dropped in either case.
                if (disposing)
                {
                    CommandFactory.Dispose();
                }
                CommandFactory = null;
                DataBlockFactory = null;
                EventLock = null;
                Log = null;
                // Dropping the delegate detaches all WorkDone subscribers. After this, adding or
                // removing a handler throws ObjectDisposedException.
                WorkDoneEvent = null;
                _isDisposed = true;
            }
        }
        #endregion
        // ReSharper restore SuggestBaseTypeForParameter
    }
}
