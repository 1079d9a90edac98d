/*
 * Runs radio firmware operations (component or manifest upload, configuration report, image erase)
 * through one shared sequence: enter upgrade mode via the login commander, optionally after a
 * manual power cycle, then relay the uploader's progress, configuration, skipped-component and
 * confirmation events to this object's subscribers while the action runs, then reset the radio or
 * drop back to 19200 baud. File-based uploads first load components through the file loader,
 * relaying its work-done percentages as loading progress, then take the same path. Baud-rate
 * changes from both the uploader and the login commander come out through the single
 * BaudRateChanged event as text. Public members other than Dispose throw ObjectDisposedException
 * once the instance is disposed.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Threading;

namespace Garteno.Protocols.UpgradeApplication
{
    public class UpgradeApplicationCommander : IUpgradeApplicationCommander
    {
        /// <summary>
        /// Backing delegate for BaudRateChanged; it is fired both for the uploader's own text
        /// values and for the login commander's integer values converted to text.
        /// </summary>
        private EventHandler<EventArgs<string>> _baudRateChanged;
        private EventHandler<ConfirmUpgradeEventArgs> _confirmUpgrade;
        private bool _useUnprotectedUpgradeMode;
        private bool _leaveInUpgradeMode;
        private bool _replace;
        private bool _isDisposed;
        /// <summary>
        /// Becomes true once the first protected-mode operation has attached the
        /// UpgradeApplicationRequired handler to the login commander.
        /// </summary>
        private bool _upgradeApplicationRequiredSubscribed;

        /// <summary>
        /// The upgrade app loader commander is stored without a null guard, unlike the other three
        /// collaborators. Replace starts true, so uploads pass true to the uploader unless a caller
        /// clears it.
        /// </summary>
        public UpgradeApplicationCommander(IUploader uploader, IFileLoader fileLoader, IDisposableLoginCommander loginCommander,  IUpgradeAppLoaderCommander upgradeAppLoaderCommander)
        {
            Guard.ArgumentNotNull(uploader, "uploader");
            Guard.ArgumentNotNull(fileLoader, "fileLoader");
            Guard.ArgumentNotNull(loginCommander, "loginCommander");

            Uploader = uploader;
            Uploader.BaudRateChanged += Uploader_BaudRateChanged;
            FileLoader = fileLoader;
            LoginCommander = loginCommander;
            LoginCommander.BaudRateChanged += UpgradeApplicationCommander_BaudRateChanged;
            UpgradeAppLoaderCommander = upgradeAppLoaderCommander;
            // Every event accessor locks on this object, so it must exist before any subscription
            // is made.
            EventLock = new object();

            Replace = true;
        }

        /// <summary>
        /// Passes the uploader's value through unchanged, but with this commander as the sender.
        /// </summary>
        private void Uploader_BaudRateChanged(object sender, EventArgs<string> e)
        {
            EventFiringProxy.Fire(_baudRateChanged, this, e);
        }

        /// <summary>
        /// Updates the uploader's CurrentBaudRate before notifying so both links agree. For
        /// example, e.Data of 115200 sets the BaudRate that LookupBySerialPortValue returns for
        /// 115200 and is republished as the text "115200".
        /// </summary>
        private void UpgradeApplicationCommander_BaudRateChanged(object sender, EventArgs<int> e)
        {
            Uploader.CurrentBaudRate = BaudRate.LookupBySerialPortValue(e.Data);
            EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<string>(e.Data.ToString()));
        }

        private IUpgradeAppLoaderCommander UpgradeAppLoaderCommander { get; set; }
        private IUploader Uploader { get; set; }
        private IFileLoader FileLoader { get; set; }
        private IDisposableLoginCommander LoginCommander { get; set; }

        /// <summary>
        /// Shared by every event accessor and set to null in Dispose.
        /// </summary>
        private object EventLock { get; set; }
        private EventHandler<ProgressEventArgs> UploadProgressUpdateEvent { get; set; }
        private EventHandler<PowerCycleRequiredEventArgs> PowerCycleRequiredEvent { get; set; }
        private EventHandler<ReportConfigurationEventArgs> ReportConfigurationEvent { get; set; }
        private EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponentsEvent { get; set; }

        #region IUpgradeApplicationCommander Members
        public event EventHandler<ProgressEventArgs> UploadProgressUpdate
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    UploadProgressUpdateEvent += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    UploadProgressUpdateEvent -= value;
                }
            }
        }

        /// <summary>
        /// No backing field: handlers go straight onto the uploader's own event instead of being
        /// relayed through this object.
        /// </summary>
        public event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    Uploader.RequestEncryptionKey += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    Uploader.RequestEncryptionKey -= value;
                }
            }
        }

        public event EventHandler<PowerCycleRequiredEventArgs> PowerCycleRequired
        {
            add
            {
                DoDisposeCheck();
                lock(EventLock)
                {
                    PowerCycleRequiredEvent += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    PowerCycleRequiredEvent -= value;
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

        /// <summary>
        /// Signifies that the current config report was successfully returned.
        /// </summary>
        public event EventHandler<ReportConfigurationEventArgs> ReportConfigurationResult
        {
            add
            {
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
        /// Reads and writes go straight to the uploader.
        /// </summary>
        public BaudRate MaximumBaudRate
        {
            get
            {
                DoDisposeCheck();
                return Uploader.MaximumBaudRate;
            }

            set
            {
                DoDisposeCheck();
                Uploader.MaximumBaudRate = value;
            }
        }

        /// <summary>
        /// When true, ResetIfRequired renegotiates 19200 baud instead of resetting the radio.
        /// </summary>
        public bool LeaveInUpgradeMode
        {
            get
            {
                DoDisposeCheck();
                return _leaveInUpgradeMode;
            }

            set
            {
                DoDisposeCheck();
                _leaveInUpgradeMode = value;
            }
        }

        /// <summary>
        /// Read when Upload or EraseImages is called. ReportConfiguration ignores it and always
        /// uses the protected path.
        /// </summary>
        public bool UseUnprotectedUpgradeMode
        {
            get
            {
                DoDisposeCheck();
                return _useUnprotectedUpgradeMode;
            }

            set
            {
                DoDisposeCheck();
                _useUnprotectedUpgradeMode = value;
            }
        }

        public bool Replace
        {
            get
            {
                DoDisposeCheck();
                return _replace;
            }
            set
            {
                DoDisposeCheck();
                _replace = value;
            }
        }

        /// <summary>
        /// Stored by the upgrade app loader commander, not by this object.
        /// </summary>
        public string UpgradeAppSrecPath
        {
            get
            {
                DoDisposeCheck();
                return UpgradeAppLoaderCommander.UpgradeAppSrecPath;
            }
            set
            {
                DoDisposeCheck();
                UpgradeAppLoaderCommander.UpgradeAppSrecPath = value;
            }
        }

        /// <summary>
        /// Loads components without uploading and without relaying the loader's WorkDone progress.
        /// </summary>
        public IEnumerable<IFirmwareComponent> LoadFiles(string path)
        {
            DoDisposeCheck();
            return FileLoader.LoadFiles(path);
        }

        /// <summary>
        /// Enters upgrade mode, wires relays for the uploader's events, runs toPerform, then
        /// resets. If a manual power-cycle wait fails, the method returns early without running the
        /// action and without raising any error.
        /// </summary>
        private void UpgradeProtocolAction(Action toPerform, bool isUnprotectedUpgradeRequired)
        {
            DoDisposeCheck();
            bool isLoginSuccessful = false;
            // The unprotected path requires the user to power-cycle the radio while it waits for
            // the login prompt, and only then tries the unprotected login.
            if (isUnprotectedUpgradeRequired)
            {
                if (!PowerCycleEventFireAndWait(ManualPowerCycleType.WaitForLoginPrompt))
                {
                    return;
                }
                isLoginSuccessful = LoginCommander.LoginInUnprotectedUpgradeMode();
                if (!isLoginSuccessful)
                {
                    throw new TimeoutException(Resources.TimeoutResetting);
                }
            }
            else
            {
                // The protected path reports 0% with the resetting message before logging in.
                EventFiringProxy.Fire(UploadProgressUpdateEvent, this, new ProgressEventArgs(Resources.ResettingRadio, 0f));

                // The handler is added once per instance, so repeated operations on one instance
                // invoke the loader only once per request.
                if (!_upgradeApplicationRequiredSubscribed)
                LoginCommander.UpgradeApplicationRequired += (sender, args) =>
                {
                                                                 // This relay exists only for the duration of one
                                                                 // LoadUpgradeApplication call, so loader progress is
                                                                 // forwarded only while the upgrade application is
                                                                 // being loaded.
                                                                 EventHandler<ProgressEventArgs> uploadProgressHandler = (sender1, args1) =>
                                                                 EventFiringProxy.Fire(UploadProgressUpdateEvent, this, args1);

                                                                 UpgradeAppLoaderCommander.Progress += uploadProgressHandler;
                                                                 UpgradeAppLoaderCommander.LoadUpgradeApplication(args.Data);
                                                                 UpgradeAppLoaderCommander.Progress -= uploadProgressHandler;
                                                             };
                _upgradeApplicationRequiredSubscribed = true;
                // During this login the commander may raise UpgradeApplicationRequired, which runs
                // the loader with the event's data before the login returns.
                isLoginSuccessful = LoginCommander.LoginInUpgradeMode();
                if (!isLoginSuccessful)
                {
                    throw new TimeoutException(Resources.TimeoutResetting);
                }

                // A login commander connected to a TP8100 needs a further manual power cycle to
                // reach upgrade mode.
                if (LoginCommander.ConnectedToTP8100)
                {
                    if (!PowerCycleEventFireAndWait(ManualPowerCycleType.WaitForUpgradeMode))
                    {
                        return;
                    }
                }
            }

            // The progress relay keeps the uploader's sender, while the other three relays
            // substitute this commander as the sender.
            EventHandler<ProgressEventArgs> uploadProgress = (sender, args) => EventFiringProxy.Fire(UploadProgressUpdateEvent, sender, args);
            EventHandler<ReportConfigurationEventArgs> reportConfigResult = (sender, args) => EventFiringProxy.Fire(ReportConfigurationEvent, this, args);
            EventHandler<ReportSkippedComponentsEventArgs> reportSkippedComponents = (sender, args) => EventFiringProxy.Fire(ReportSkippedComponentsEvent, this, args);
            EventHandler<ConfirmUpgradeEventArgs> confirmUpgrade = (sender, args) => EventFiringProxy.Fire(_confirmUpgrade, this, args);


            // These relays are attached only around the action and removed in finally, so repeated
            // calls never stack duplicate handlers on the uploader.
            Uploader.ReportProgress += uploadProgress;
            Uploader.ReportConfigurationResult += reportConfigResult;
            Uploader.ReportSkippedComponents += reportSkippedComponents;
            Uploader.ConfirmUpgrade += confirmUpgrade;

            try
            {
                toPerform();
                // The reset runs only after the action succeeds. The failure path below decides
                // separately whether to reset.
                ResetIfRequired();
            }
            catch (ApplicationException exception)
            {
                // Only these three exception types reset before rethrowing. Any other
                // ApplicationException, and any exception that is not an ApplicationException,
                // propagates without a reset.
                if (exception is UpgradeProtectedException ||
                    exception is FlashTooSmallException ||
                    exception is ComponentLockedException)
                {
                    ResetIfRequired();
                }
                throw;
            }
            finally
            {
                Uploader.ReportProgress -= uploadProgress;
                Uploader.ReportConfigurationResult -= reportConfigResult;
                Uploader.ReportSkippedComponents -= reportSkippedComponents;
                Uploader.ConfirmUpgrade -= confirmUpgrade;
            }
        }

        /// <summary>
        /// Also called from UpgradeProtocolAction after every action. LeaveInUpgradeMode's getter
        /// makes it throw once disposed.
        /// </summary>
        public void ResetIfRequired()
        {
            if (LeaveInUpgradeMode)
            {
                Uploader.NegotiateBaudRate(BaudRate.Is19200); //Return to 19200 after leaving in upgrade mode so that the next upgrade isn't stuffed if it doesn't respond to the newly negotiated baud rate
            }
            else
            {
                Uploader.ResetRadio();
            }
        }

        /// <summary>
        /// Upload the specified files updates the radio.
        /// </summary>
        /// <param name="components">The components to upload</param>
        public void Upload(IEnumerable<IFirmwareComponent> components)
        {
            // Replace is read inside the lambda, so its value at the time the action runs is used.
            UpgradeProtocolAction(() => Uploader.Upload(components, Replace), UseUnprotectedUpgradeMode);
        }

        /// <summary>
        /// Reports the configuration of the radio.
        /// </summary>
        public void ReportConfiguration()
        {
            // Uses normal mode, with no SCT information.
            ReportConfiguration(false, false);
        }

        public void ReportConfiguration(bool factoryMode, bool reportSctInformation)
        {
            // Always takes the protected login path, whatever UseUnprotectedUpgradeMode says.
            UpgradeProtocolAction(() => Uploader.ReportConfiguration(factoryMode, reportSctInformation), false);
        }

        /// <summary>
        /// Uploads the files specified in the manifest.
        /// </summary>
        /// <param name="manifest">The firmware manifest to upload.</param>
        public void Upload(IFirmwareComponentManifest manifest)
        {
            // FirmwareComponent.Deserialize is handed to the uploader to turn the manifest's
            // entries into components.
            UpgradeProtocolAction(() => Uploader.Upload(manifest, FirmwareComponent.Deserialize, Replace), UseUnprotectedUpgradeMode);
        }

        /// <summary>
        /// Waits for the user to power-cycle the radio and returns whether WaitForAction on the
        /// event data succeeded within the PowerCycle timer's timeout.
        /// </summary>
        private bool PowerCycleEventFireAndWait(ManualPowerCycleType powerCycleType)
        {
            var data = new PowerCycleRequiredEventArgs(powerCycleType);
            PacketTimer timer = PacketTimer.PowerCycle;
            // The reset wait is started before the event is raised, so it is already listening
            // when handlers tell the user to act.
            IAsyncResult asyncResult = LoginCommander.BeginWaitOnReset(timer, data.Data);
            // Fired asynchronously so a slow handler cannot delay the WaitForAction timeout below.
            EventFiringProxy.BeginFire(PowerCycleRequiredEvent, this, data, null, null);

            bool isSuccess = data.Data.WaitForAction(timer.TimeoutPeriod);
            // The reset wait is ended whether or not the action was seen in time.
            LoginCommander.EndWaitOnReset(asyncResult);
            return isSuccess;
        }

        public void Upload(string path)
        {
            // All three Upload overloads differ only in which FileLoader.LoadFiles overload
            // UploadFrom calls.
            UploadFrom(f => f.LoadFiles(path));
        }

        public void Upload(IEnumerable<string> filePaths)
        {
            UploadFrom(f => f.LoadFiles(filePaths));
        }

        public void Upload(IEnumerable<Stream> streams)
        {
            UploadFrom(f => f.LoadFiles(streams));
        }

        /// <summary>
        /// Reports 1% loading, relays the file loader's WorkDone percentages as loading progress,
        /// loads the components, reports 0% uploading, then uploads through the normal path.
        /// </summary>
        private void UploadFrom(Func<IFileLoader, IEnumerable<IFirmwareComponent>> getComponents)
        {
            DoDisposeCheck();

            // send initial feedback to the user that the file(s) are being loaded.
            EventFiringProxy.Fire(UploadProgressUpdateEvent, this, new ProgressEventArgs(Resources.LoadingFiles, 1));
            EventHandler<WorkDoneEventArgs> loadingProgressHandler = (sender, args) => EventFiringProxy.Fire(UploadProgressUpdateEvent, sender, new ProgressEventArgs(Resources.LoadingFiles, args.PercentageWorkDone));

            FileLoader.WorkDone += loadingProgressHandler;

            try
            {
                // Loading finishes before any login or reset, so an unreadable or invalid file
                // fails before the radio is touched.
                IEnumerable<IFirmwareComponent> components = getComponents(FileLoader);

                EventFiringProxy.Fire(UploadProgressUpdateEvent, this, new ProgressEventArgs(Resources.PerformingFirmwareUpload, 0));
                Upload(components);
            }
            finally
            {
                // Detached even when loading or uploading throws, so later calls do not relay
                // progress twice.
                FileLoader.WorkDone -= loadingProgressHandler;
            }
        }

        public void EraseImages(IErasableConfigurationCollection components)
        {
            // Follows the same login choice as Upload.
            UpgradeProtocolAction(() => Uploader.EraseImages(components), UseUnprotectedUpgradeMode);
        }
        #endregion

        #region Dispose Members
        private void DoDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        /// <summary>
        /// Disposing is set before cleanup, and finalization is suppressed because everything has
        /// already been released.
        /// </summary>
        public void Dispose()
        {
            Disposing = true;
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get { return _isDisposed; } }
        protected bool Disposing { get; private set; }

        /// <summary>
        /// A second call does nothing because _isDisposed is already set. With disposing false, the
        /// collaborators are neither unsubscribed nor disposed, but their references are still
        /// cleared.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!_isDisposed)
            {
                if (disposing)
                {
                    if (LoginCommander != null)
                    {
                        LoginCommander.BaudRateChanged -= UpgradeApplicationCommander_BaudRateChanged;
                        LoginCommander.Dispose();
                    }

                    if (Uploader != null)
                    {
                        Uploader.BaudRateChanged -= Uploader_BaudRateChanged;
                        Uploader.Dispose();
                    }
                }

                // Clearing EventLock here means any later event accessor would fail, which is why
                // every accessor calls DoDisposeCheck first.
                EventLock = null;
                FileLoader = null;
                LoginCommander = null;
                PowerCycleRequiredEvent = null;
                ReportConfigurationEvent = null;
                Uploader = null;
                UploadProgressUpdateEvent = null;
                
                _isDisposed = true;
            }
        }
        #endregion
    }
}
