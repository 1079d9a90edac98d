/*
 * Coordinates firmware upgrades over a commander and an upload flow: it reports the device
 * configuration, asks callers to confirm risky upgrades, matches firmware components to devices,
 * loads them, and raises progress and skipped-component events. Upload negotiates the baud rate,
 * reads the configuration, fires ConfirmUpgrade for FPGA or boot-code-downgrade cases, groups
 * components per device, loads each one unless an equal configuration already exists and replace
 * is false, then re-reads the configuration and reports what was skipped. Progress from the
 * commander's WorkDone event is tagged with _currentId, which Upload updates as it moves through
 * devices and components. Event subscriptions are changed under EventLock, and Dispose releases
 * the commander.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using log4net;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;
using CodeStatus = Garteno.Protocols.UpgradeApplication.Packets.Fields.CodeStatus;
using Device = Garteno.Protocols.UpgradeApplication.Products.Device;
using Resources = Garteno.Protocols.UpgradeApplication.Properties.Resources;

namespace Garteno.Protocols.UpgradeApplication
{
    public partial class Uploader : IUploader, IDisposable
    {
        /// <summary>
        /// Last percentage passed to UpdateProgress; it is stored unclamped, and only the value
        /// sent in the event is capped at 100.
        /// </summary>
        private int _currentProgressPercent;
        /// <summary>
        /// Identifier attached to progress events from OnWorkDone; Upload sets it to the device Id
        /// and then to each component Id.
        /// </summary>
        private string _currentId;

        private EventHandler<EventArgs<string>> _baudRateChanged;
        private EventHandler<ConfirmUpgradeEventArgs> _confirmUpgrade;

        private static readonly ILog Log = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Read once when the type initialises, so a later change to the log level does not switch
        /// the profiling output on or off.
        /// </summary>
        private static readonly bool LogIsDebugEnabled = Log.IsDebugEnabled;
        private BaudRate _maximumBaudRate;

        #region IUploader Members

        public BaudRate MaximumBaudRate
        {
            get
            {
                DoDisposeCheck();
                return _maximumBaudRate;
            }
            set
            {
                DoDisposeCheck();
                _maximumBaudRate = value;
                // Kept in step with the flow so the flow works to the same limit that Upload
                // passes to NegotiateBaud.
                UploadFlow.MaximumBaudRate = value;
            }
        }

        public BaudRate CurrentBaudRate
        {
            get
            {
                DoDisposeCheck();
                // There is no local field for the current rate; the flow owns it.
                return UploadFlow.CurrentBaudRate;
            }
            set
            {
                DoDisposeCheck();
                UploadFlow.CurrentBaudRate = value;
            }
        }

        public Uploader(IUpgradeApplicationCommanderHelper commander, IUploadFlow uploadFlow)
        {
            Commander = commander;
            UploadFlow = uploadFlow;

            // The extension methods keep static references; each Upload sets them again to this
            // Uploader's commander and flow.
            UpgradeApplicationCommanderExtensionMethods.Commander = Commander;
            UpgradeApplicationCommanderExtensionMethods.UploadFlow = UploadFlow;

            // Re-raises the flow's baud changes to this object's subscribers with the Uploader as
            // sender.
            UploadFlow.BaudRateChanged += UploadFlow_BaudRateChanged;

            // Set through the property so the flow also receives the default limit.
            MaximumBaudRate = BaudRate.Is460800;

            // The event accessors lock on this object.
            EventLock = new object();
        }

        private void UploadFlow_BaudRateChanged(object sender, EventArgs<string> args)
        {
            EventFiringProxy.Fire(_baudRateChanged, this, args);
        }

        private IUpgradeApplicationCommanderHelper Commander { get; set; }
        private IUploadFlow UploadFlow { get; set; }

        /// <summary>
        /// Progress is reported at 0 before the commander is queried. In SCT mode each device must
        /// be a concrete Device, otherwise Cast throws, and the flow is asked to authorise a
        /// placeholder "SCT" component with invalid status and zero addresses; the SCT identity is
        /// read only for devices that pass. Subscribers receive the same sequence that is returned.
        /// </summary>
        public IEnumerable<IDevice> ReportConfiguration(bool factoryMode, bool reportSctInformation)
        {
            DoDisposeCheck();
            UpdateProgress(Resources.ReportingConfiguration, 0, String.Empty);
            IEnumerable<IDevice> result = Commander.ReportConfiguration().Devices;
            if (factoryMode)
            {
                ReportFactoryInfo(result);
            }

            if (reportSctInformation)
            {
                foreach (Device device in result.Cast<Device>())
                {
                    if (UploadFlow.AuthoriseUpgrade(device,
                                                    new ProductFirmwareComponent("SCT", 0, CodeStatus.IsInvalid, 0, 0, OperationMode.Unknown)))
                    {
                        device.SystemConfigurationTableIdentity = Commander.ReportSystemConfigurationTable(device);
                    }
                }
            }

            EventFiringProxy.Fire(ReportConfigurationEvent, this, new ReportConfigurationEventArgs(result));
            return result;
        }

        /// <summary>
        /// Plain report without factory IDs or SCT data; Upload and IsReportedListValid use it to
        /// refresh the device list.
        /// </summary>
        public IEnumerable<IDevice> ReportConfiguration()
        {
            return ReportConfiguration(false, false);
        }

        /// <summary>
        /// A null sequence is ignored. ReportUniqueId is issued only after TrySelect succeeds, so
        /// the ID read belongs to the device that was just selected.
        /// </summary>
        public void ReportFactoryInfo(IEnumerable<IDevice> devices)
        {
            DoDisposeCheck();
            if (devices != null)
            {
                foreach (IDevice device in devices)
                {
                    if (device.HasHardwareIdConfiguration)
                    {
                        if (device.TrySelect())
                        {
                            device.FlashId = Commander.ReportUniqueId();
                        }
                    }
                }
            }
        }

        public void ResetRadio()
        {
            DoDisposeCheck();
            UpdateProgress(Resources.ResettingRadio, 0, String.Empty);
            Commander.ResetRadio();
        }

        public void NegotiateBaudRate(BaudRate target)
        {
            DoDisposeCheck();
            // The target goes straight to the flow; this method does not compare it with
            // MaximumBaudRate.
            UploadFlow.NegotiateBaud(target);
        }

        public void Upload(IEnumerable<IFirmwareComponent> firmwareImages, bool replace)
        {
            // The components are already firmware components, so the conversion is the identity.
            Upload(firmwareImages, component => component, replace);
        }

        public void Upload(IFirmwareComponentManifest manifest, Func<string, IFirmwareComponent> componentDeserializer,
                           bool replace)
        {
            // Each manifest entry is turned into a firmware component from its Path by the
            // caller's deserializer.
            Upload(manifest.AvailableComponents, component => componentDeserializer(component.Path), replace);
        }

        private void Upload<TSourceComponent>(IEnumerable<TSourceComponent> components,
                                              Func<TSourceComponent, IFirmwareComponent> getFirmwareComponent,
                                              bool replace) where TSourceComponent : IExtendedComponent
        {
            DoDisposeCheck();
            // The static commander and flow are reassigned because another Uploader may have
            // replaced them since this one was constructed.
            UpgradeApplicationCommanderExtensionMethods.Commander = Commander;
            UpgradeApplicationCommanderExtensionMethods.UploadFlow = UploadFlow;
            var skippedComponents = new List<string>();

            // The timestamp is only reported in debug logging, where it measures each profiling
            // stage.
            DateTime mark = DateTime.Now;
            UploadFlow.NegotiateBaud(MaximumBaudRate);
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Set Baud Rate {0}", DateTime.Now - mark);
                mark = DateTime.Now;
            }
            IEnumerable<IDevice> devices = ReportConfiguration();
            // If a handler leaves Continue false, Upload returns before loading anything and
            // before skipped components are reported.
            if (components.Any(UploadFlow.IsFpgaUpgrade))
            {
                var eventArgs =
                    new ConfirmUpgradeEventArgs(string.Format(Resources.ConfirmFpgaUpgrade, Environment.NewLine));
                EventFiringProxy.Fire(_confirmUpgrade, this, eventArgs);
                if (!eventArgs.Continue)
                {
                    return;
                }
            }
            if (UploadFlow.IsBootCodeDowngrade(devices, components))
            {
                var eventArgs =
                    new ConfirmUpgradeEventArgs(string.Format(Resources.ConfirmBootCodeDowngrade, Environment.NewLine));
                EventFiringProxy.Fire(_confirmUpgrade, this, eventArgs);
                if (!eventArgs.Continue)
                {
                    return;
                }
            }
            // The query is lazy, so Count() and the later foreach each re-run TargetedFor. Devices
            // with no targeted components are dropped. For example, devices A and B with
            // components aimed only at A give one pair, for A.
            var images =
                devices.Select(d => new {Device = d, ValidComponents = components.TargetedFor(d)} ).Where(
                    b => b.ValidComponents.Count() > 0).Select(
                        b => new Pair<IDevice, IEnumerable<TSourceComponent>>(b.Device, b.ValidComponents));
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("PROFILING: Report configuration/finding components {0}", DateTime.Now - mark);
            }
            // Collects the Ids of configuration items that already match a component, so they can
            // be reported as already loaded.
            List<string> matchingConfigurationComponents = new List<string>();
            if (images.Count() > 0)
            {
                // Commander progress becomes ReportProgress events while loading. If an exception
                // escapes before the handler is removed again, the subscription stays until
                // Dispose removes it.
                Commander.WorkDone += OnWorkDone;

                foreach (Pair<IDevice, IEnumerable<TSourceComponent>> image in images)
                {
                    _currentId = image.First.Id.ToString();
                    if (LogIsDebugEnabled)
                    {
                        Log.DebugFormat(
                            "There are {0} images targeted for the device: ID '{1}', Hardware ID '{2}', Network ID '{3}'",
                            image.Second.Count(), image.First.Id, image.First.HardwareId, image.First.NetworkId);
                    }
                    foreach (TSourceComponent component in image.Second)
                    {
                        _currentId = component.Id;
                        IEnumerable<String> matchingComponents = null;
                        if (!replace)
                        {
                            // When not replacing, the query looks through every reported device on
                            // the same network ID for configuration items that match this
                            // component. The query is lazy and runs again in AddRange and in
                            // Count().
                            matchingComponents = from networkDevice in devices
                                                 where networkDevice.NetworkId == image.First.NetworkId
                                                 from configuration in networkDevice.Configuration
                                                 where configuration.Matches(component)
                                                 select configuration.Id;
                            matchingConfigurationComponents.AddRange(matchingComponents);
                        }
                        // When replace is true, matchingComponents stays null; the short-circuit
                        // on replace keeps Count() from being called on it.
                        if (replace || matchingComponents.Count() == 0)
                        {
                            if (LogIsDebugEnabled)
                            {
                                mark = DateTime.Now;
                            }
                            // A component without memory devices is loaded into the reported
                            // device. Otherwise a Device is built for each memory device from its
                            // Id, cast to byte, and the parent's network and hardware IDs, and
                            // only authorised targets are loaded.
                            if (component.MemoryDevices.Count() == 0)
                            {
                                LoadComponentIntoDevice(image.First, component, getFirmwareComponent, skippedComponents);
                            }
                            else
                            {
                                foreach (IMemoryDevice memoryDevice in component.MemoryDevices)
                                {
                                    var device = new Device((byte)memoryDevice.Id, image.First.NetworkId) { HardwareId = image.First.HardwareId };
                                    if (component.IsAuthorisedFor(device))
                                    {
                                        LoadComponentIntoDevice(device, component, getFirmwareComponent, skippedComponents);
                                    }
                                }
                            }
                        }
                    }
                }
                // Re-reads the configuration so subscribers see the devices' state after loading.
                ReportConfiguration();

                Commander.WorkDone -= OnWorkDone;
            }

            // Ids collected in skippedComponents are removed from the already-loaded list, so each
            // is reported in at most one category.
            foreach (var skipped in skippedComponents)
            {
                if (matchingConfigurationComponents.Contains(skipped))
                {
                    matchingConfigurationComponents.Remove(skipped);
                }
            }
            DoReportSkippedComponents(from component in components select component.Id,
                                      skippedComponents,
                                      matchingConfigurationComponents.Distinct().ToArray());
        }

        /// <summary>
        /// Not-authorised components are all Ids minus the second list minus the already-loaded
        /// Ids; Except also removes duplicates. For example, all {A,B,C}, second {A} and already
        /// loaded {B} give not-authorised {C}. The event is raised through BeginFire, and only when
        /// there is something to report.
        /// </summary>
        private void DoReportSkippedComponents(IEnumerable<string> allComponents,
                                               IEnumerable<string> authorisedComponents,
                                               IEnumerable<string> alreadyLoaded)
        {
            IEnumerable<string> notAuthorisedComponents = allComponents.Except(authorisedComponents).Except(alreadyLoaded);
            if (notAuthorisedComponents.Any() || alreadyLoaded.Any())
            {
                EventFiringProxy.BeginFire(ReportSkippedComponentsEvent, this, new ReportSkippedComponentsEventArgs(notAuthorisedComponents, alreadyLoaded), null, null);
            }
        }

        private void OnWorkDone(object sender, WorkDoneEventArgs e)
        {
            // The commander's task text and percentage are forwarded, tagged with the component or
            // device currently being processed.
            UpdateProgress(e.Task, e.PercentageWorkDone, _currentId);
        }

        private void UpdateProgress(string textToAdd, int percent, string firmwareId)
        {
            _currentProgressPercent = percent;
            // Values over 100 are capped in the event, so 130 is reported as 100.
            EventFiringProxy.Fire(ReportProgressEvent, this,
                                   new ProgressEventArgs(textToAdd,
                                                        _currentProgressPercent > 100 ? 100 : _currentProgressPercent,
                                                        firmwareId));
        }

        /// <summary>
        /// Guards changes to event subscriptions.
        /// </summary>
        private object EventLock { get; set; }

        private EventHandler<ProgressEventArgs> ReportProgressEvent { get; set; }
        private EventHandler<ReportConfigurationEventArgs> ReportConfigurationEvent { get; set; }
        private EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponentsEvent { get; set; }

        public event EventHandler<ReportConfigurationEventArgs> ReportConfigurationResult
        {
            add
            {
                // Each accessor checks for disposal before taking the lock.
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportConfigurationEvent += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportConfigurationEvent -= value;
                }
            }
        }

        public event EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponents
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportSkippedComponentsEvent += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportSkippedComponentsEvent -= value;
                }
            }
        }

        public event EventHandler<ProgressEventArgs> ReportProgress
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportProgressEvent += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    ReportProgressEvent -= value;
                }
            }
        }

        public event EventHandler<EventArgs<string>> BaudRateChanged
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    _baudRateChanged += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    _baudRateChanged -= value;
                }
            }
        }

        public event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    // Handlers are attached directly to the flow's event, so the flow, not this
                    // object, holds them and raises them.
                    UploadFlow.RequestEncryptionKey += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    UploadFlow.RequestEncryptionKey -= value;
                }
            }
        }

        public event EventHandler<ConfirmUpgradeEventArgs> ConfirmUpgrade
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    _confirmUpgrade += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    _confirmUpgrade -= value;
                }
            }
        }

        /// <summary>
        /// Takes a fresh report and fails if any image's device does not Equal a reported device;
        /// an empty collection is valid.
        /// </summary>
        private bool IsReportedListValid(IErasableConfigurationCollection images)
        {
            var devices = ReportConfiguration();
            if (images.Any(i => !devices.Any(d => d.Equals(i.First))))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// The device check runs before any erasing. The lock check runs per image, so earlier
        /// images may already be erased when ConfigurationItemLockedException is thrown.
        /// </summary>
        public void EraseImages(IErasableConfigurationCollection images)
        {
            DoDisposeCheck();
            if (!IsReportedListValid(images))
            {
                throw new DevicesDoNotMatchException();
            }
            foreach (var image in images)
            {
                // A configuration item with a non-zero GroupId counts as locked and stops the
                // whole erase.
                if (image.First.Configuration.Any(k => k.GroupId != 0))
                {
                    throw new ConfigurationItemLockedException();
                }
                if (UploadFlow.AuthoriseUpgrade(image.First, image.Second))
                {
                    IEnumerable<IFlashBlock> blocks = Commander.GetFlashBlocks();
                    uint codeAddress = image.Second.CodeDefinitionTableAddress;
                    // Only blocks whose inclusive range holds the code definition table address
                    // are erased; for example, address 0x8000 selects a block spanning
                    // 0x8000–0xFFFF.
                    var erasables = from block in blocks
                                    where
                                        codeAddress >= block.StartAddress && codeAddress <= block.EndAddress
                                    select block;
                    UploadFlow.EraseFlashBlocks(erasables, image.Second);
                }
            }
            // Refreshes the configuration so subscribers see the state after erasing.
            ReportConfiguration();
        }

        #endregion

        private void DoDisposeCheck()
        {
            if (Disposed)
            {
                // The object's ToString result is used as the disposed object's name.
                throw new ObjectDisposedException(ToString());
            }
        }

        #region IDisposable Members

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed
        {
            get { return _isDisposed; }
        }

        #endregion

        /// <summary>
        /// Calls after the first do nothing. The commander is disposed only when disposing is true,
        /// but the WorkDone handler is removed and the references are cleared either way; after
        /// this, DoDisposeCheck stops any use of the cleared EventLock.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!_isDisposed)
            {
                Commander.WorkDone -= OnWorkDone;

                if (disposing)
                {
                    Commander.Dispose();
                }

                Commander = null;

                EventLock = null;
                ReportProgressEvent = null;
                ReportConfigurationEvent = null;
                _isDisposed = true;
            }
        }

        private bool _isDisposed = false;
    }
}
