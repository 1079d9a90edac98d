/*
 * Runs the device-level steps of a firmware upload through an IUpgradeApplicationCommanderHelper
 * and an IBaudRateManager. Most flash steps are extension methods on devices, flash blocks and
 * data blocks that read the static UpgradeApplicationCommanderExtensionMethods.Commander, so each
 * public method that uses them first points that static at this flow's commander. All flows share
 * that static. Writing follows a fixed order: compute the required blocks, unlock, erase, write
 * compressed or plain, then lock. Encryption key requests go to an AuthoriseKeyManager that the
 * flow creates itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using log4net;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    public class UploadFlow : IUploadFlow
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(UploadFlow));
        /// <summary>
        /// This is read once, when the type loads, so a debug level switched on later does not
        /// enable the profiling logs.
        /// </summary>
        private static readonly bool LogIsDebugEnabled = Log.IsDebugEnabled;
        private readonly IUpgradeApplicationCommanderHelper _commander;
        /// <summary>
        /// Created in the constructor rather than injected; AuthoriseUpgrade passes it to
        /// AuthoriseKey, and RequestEncryptionKey subscriptions go straight to it.
        /// </summary>
        private readonly IAuthoriseKeyManager _authoriseManager;
        private readonly IBaudRateManager _baudRateManager;
        /// <summary>
        /// Backing delegate for BaudRateChanged, changed only while _eventLock is held.
        /// </summary>
        private EventHandler<EventArgs<string>> _baudRateChanged;
        public BaudRate MaximumBaudRate { get; set; }
        /// <summary>
        /// Holds no local state: reads and writes go straight to the baud-rate manager.
        /// </summary>
        public BaudRate CurrentBaudRate { get { return _baudRateManager.BaudRate; } set { _baudRateManager.BaudRate = value; } }
        /// <summary>
        /// Guards add and remove on both events.
        /// </summary>
        private readonly object _eventLock = new object();

        public UploadFlow(IUpgradeApplicationCommanderHelper commander, IBaudRateManager baudRateManager)
        {
            Guard.ArgumentNotNull(commander, "commander");
            Guard.ArgumentNotNull(baudRateManager, "baudRateManager");
            _commander = commander;
            _authoriseManager = new AuthoriseKeyManager();
            // Sets a static commander used by the extension methods; each flow sets it again
            // before its own authorise, write and erase steps.
            UpgradeApplicationCommanderExtensionMethods.Commander = commander;
            _baudRateManager = baudRateManager;
            MaximumBaudRate = BaudRate.Is460800;
            // Assigning the current rate calls the baud-rate manager's setter during construction,
            // and the maximum starts at 460800.
            CurrentBaudRate = BaudRate.Is19200;
        }

        /// <summary>
        /// Tries the current authorise command first. If the target did not recognise it, the flow
        /// falls back to the obsolete command, and success then also needs either SkipSelectCommand
        /// or a select that succeeds and is recognised. If the command was recognised but refused
        /// and a key is required, the flow tries key authorisation, which throws rather than
        /// returning false when it fails. False is returned only when a refusal needs no key, or
        /// through the obsolete path.
        /// </summary>
        public bool AuthoriseUpgrade(IDevice device, IComponent component)
        {
            // Must come before device.TrySelect below, which works through the static commander.
            UpgradeApplicationCommanderExtensionMethods.Commander = _commander;
            var authorised = _commander.AuthoriseFirmwareImage(device, component);
            // Read straight after the authorise command; on the obsolete path it is read again
            // after TrySelect, so there it describes the select.
            if (!_commander.IsCommandRecognised)
            {
                authorised = _commander.AuthoriseFirmwareImageObsolete(component);
                // Short-circuit: when the device skips selection, no select command is sent.
                if(authorised)
                    authorised = device.SkipSelectCommand || (device.TrySelect() && _commander.IsCommandRecognised);
            }
            else if (!authorised && _commander.KeyRequired)
            {
                // An SCT component loaded from a file is refused with its own message before any
                // key attempt is made.
                if (component.QCode.StartsWith("SCT") && component.CameFromFile)
                    throw new ComponentLockedException(Resources.SystemConfigTableLocked);
                authorised = _commander.AuthoriseKey(_authoriseManager);
                if (!authorised)
                {
                    throw new ComponentLockedException();
                }
            }
            return authorised;
        }

        /// <summary>
        /// An exception from any step skips all later steps, including the final lock, so on that
        /// path the blocks are left unlocked. Both empty checks throw before any flash is touched.
        /// </summary>
        public void WriteData(IDevice device, IFirmwareComponent image)
        {
            UpgradeApplicationCommanderExtensionMethods.Commander = _commander;
            // Profiling timestamps are reset after each step, so each log line shows only that
            // step's duration.
            var startTime = DateTime.Now;
            var dataBlocks = image.ContiguousDataBlocks();
            if (dataBlocks.Count() == 0)
                throw new ArgumentException("There is no data to upload");
            // These are the flash blocks on this device that the data will occupy.
            var blocks = device.RequiredFlashBlocksFor(dataBlocks);
            if (blocks.Count() == 0)
                throw new ArgumentException("There are no flash blocks to erase");
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Calculate required flash blocks {0}", DateTime.Now - startTime);
                startTime = DateTime.Now;
            }
            // Unlocking must come before erasing, and a failure here throws with nothing yet
            // erased.
            UnlockBlocks(blocks, image);
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Unlock flash blocks {0}", DateTime.Now - startTime);
                startTime = DateTime.Now;
            }
            blocks.Erase();
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Erase flash blocks {0}", DateTime.Now - startTime);
                startTime = DateTime.Now;
            }
            // The compressed upload is tried first, and a false result falls back to a plain
            // upload of the same blocks.
            if(!dataBlocks.CompressAndUpload())
                dataBlocks.Upload();
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Upload data {0}", DateTime.Now - startTime);
                startTime = DateTime.Now;
            }
            blocks.Lock();
            if (LogIsDebugEnabled)
                Log.DebugFormat("PROFILING: Lock flash blocks {0}", DateTime.Now - startTime);
        }

        /// <summary>
        /// True when any device holds a component with the same QCode and a higher version than
        /// the one offered. Both versions must parse as Version or Version.Parse throws.
        /// </summary>
        public bool IsBootCodeDowngrade<TSourceComponent>(IEnumerable<IDevice> devices, IEnumerable<TSourceComponent> toUpgrade) where TSourceComponent : IExtendedComponent
		{
			// Cross-joins every configuration component of every device with every offered
			// component, whatever its kind. For example, a device holding Q1 at 2.1 offered Q1 at
			// 2.0 gives true, while 2.1 against 2.1 gives false. Empty devices or offers give
			// false.
			return (from device in devices
					from bootCode in device.Configuration
					from sourceComponent in toUpgrade
					where bootCode.QCode == sourceComponent.QCode
					&& Version.Parse(bootCode.Version) > Version.Parse(sourceComponent.Version)
					select device).Any();
		}

        public bool IsFpgaUpgrade<TSourceComponent>(TSourceComponent component) where TSourceComponent : IComponent
        {
            // Resources.QNumberFpga is used as a regular expression, and IsMatch needs only a
            // match somewhere in the QCode unless the pattern is anchored; a null QCode makes
            // Regex throw.
            return Regex.IsMatch(component.QCode, Resources.QNumberFpga);
        }

        public bool IsUnprotectedUpgradeRequired(IComponent component)
        {
            // Same matching rule as IsFpgaUpgrade, against the unprotected-required pattern;
            // UnlockBlocks uses it to pick its exception.
            return Regex.IsMatch(component.QCode, Resources.QNumberUnprotectedRequired);
        }

        /// <summary>
        /// The array fixes the trial order, and the filter keeps only rates whose ForPacket value
        /// is no greater than the maximum's. If the commander accepts none of them, no event fires
        /// and the method returns without any other sign.
        /// </summary>
        public void NegotiateBaud(BaudRate maximumTargetRate)
        {
            var baudRates = new[]
                                {
                                    BaudRate.Is460800,
                                    BaudRate.Is115200,
                                    BaudRate.Is19200
                                }.Where(rate => rate.ForPacket <= maximumTargetRate.ForPacket);

            foreach (var rate in baudRates)
            {
                if(_commander.SetBaudRate(rate))
                {
                    // The event carries the ForSerialPort value as text, not the BaudRate itself.
                    EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<string>(rate.ForSerialPort.ToString()));
                    break;
                }
            }
        }

        /// <summary>
        /// Custom accessors, so that subscription changes happen under _eventLock.
        /// </summary>
        public event EventHandler<EventArgs<string>> BaudRateChanged
        {
            add{lock (_eventLock){_baudRateChanged += value;}}
            remove{lock (_eventLock){_baudRateChanged -= value;}}
        }

        /// <summary>
        /// Subscribers here supply the keys that AuthoriseKey in AuthoriseUpgrade asks for.
        /// </summary>
        public event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey
        {
            add{lock (_eventLock){_authoriseManager.RequestEncryptionKey += value;}}
            remove{lock (_eventLock){_authoriseManager.RequestEncryptionKey -= value;}}
        }

        /// <summary>
        /// Uses the same unlock, erase and lock order as WriteData but writes nothing, and an
        /// unlock failure throws before anything is erased.
        /// </summary>
        public void EraseFlashBlocks(IEnumerable<IFlashBlock> blocks, IComponent component)
        {
            UpgradeApplicationCommanderExtensionMethods.Commander = _commander;
            UnlockBlocks(blocks, component);
            blocks.Erase();
            blocks.Lock();
        }
        
        /// <summary>
        /// On failure, a component matching the unprotected-upgrade pattern gets
        /// UpgradeProtectedException, and any other component gets an ApplicationException with the
        /// unlock-failed message.
        /// </summary>
        private void UnlockBlocks(IEnumerable<IFlashBlock> blocks, IComponent component)
        {
            if(!blocks.TryUnlock())
            {
                if(IsUnprotectedUpgradeRequired(component))
                    throw new UpgradeProtectedException();
                throw new ApplicationException(Resources.FailedFlashUnlock);
            }
        }

        private static IEnumerable<IProductFirmwareComponent> GetComponents<TSourceComponent>(IDevice d) where TSourceComponent:IExtendedComponent
		{return d.Configuration;}
    }
}
