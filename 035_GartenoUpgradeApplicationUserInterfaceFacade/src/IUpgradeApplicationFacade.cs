/*
 * Declares the contract that the window and console use to drive a radio over a serial port.
 * Callers set the port, baud rate and mode flags as properties, then start work through a plain or
 * a Begin method. Events report progress, results and skipped images, and ask the caller for a
 * password, a power cycle, a device choice or an upgrade confirmation. Read-only properties expose
 * the connected devices and the last reported configuration.
 */
using System;
using System.Collections.Generic;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.UpgradeApplication.UserInterface.Facade.State;
using Garteno.Utilities;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// What the upgrade application's window and console do with the radio on a serial port. The
    /// plain methods run there and then (the console); the Begin methods run on a worker thread (the
    /// window). Either way a failure is raised as ExceptionOccurred.
    /// </summary>
    public interface IUpgradeApplicationFacade : IDisposable
    {
        /// <summary>
        /// The new rate arrives as a string, the same form as CurrentBaudRate.
        /// </summary>
        event EventHandler<EventArgs<string>> BaudRateChanged;
        event EventHandler<ConfirmUpgradeEventArgs> ConfirmUpgrade;
        event EventHandler<PowerCycleRequiredEventArgs> PowerCycleRequired;
        event EventHandler ReportConfigurationResult;
        event EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponents;
        event EventHandler<EventArgs<string>> StartNonInterruptibleAction;
        event EventHandler FinishNonInterruptibleAction;
        event EventHandler UpgradeCompleted;
        event EventHandler<ProgressEventArgs> UploadProgressUpdate;
        event EventHandler<EventArgs<Exception>> ExceptionOccurred;
        event EventHandler<InputRequiredEventArgs> PasswordRequired;
        event EventHandler<SelectDeviceEventArgs> RequestSelectDevice;
        event EventHandler<EventArgs<MultiDeviceConfigBindingSource>> WrittenToDevice;

        string CurrentCommPort { get; set; }
        /// <summary>"Auto" or the highest rate to use, such as "115200".</summary>
        string CurrentBaudRate { get; set; }
        bool LeaveInUpgradeMode { get; set; }
        bool Replace { get; set; }
        bool UnprotectedMode { get; set; }
        string UpgradeAppSRecordPath { get; set; }
        bool LastOperationCancelled { get; set; }
        bool QueueEnableReadWriteProtection { get; set; }

        /// <summary>
        /// These have getters only, so callers can read this state but only the implementation
        /// changes it.
        /// </summary>
        bool NonInterruptibleActionInProgress { get; }
        string CurrentAction { get; }
        string ProtectedErrorMessage { get; }
        string FailureStatusMessage { get; }
        bool HaspDriversInstalled { get; }
        string ConnectedReadWriteProtectionKeyGroupId { get; }
        IEnumerable<IDevice> ConnectedDevices { get; }
        IEnumerable<ConfigBindingSource> ConfigurationReport { get; }
        IEnumerable<MultiDeviceConfigBindingSource> MultiDeviceConfigurationReport { get; }

        /// <summary>
        /// BeginReportConfiguration takes neither of these flags.
        /// </summary>
        void ReportConfiguration(bool factoryMode, bool reportSystemConfigurationTable);
        void Upgrade(IEnumerable<string> files);
        void Erase(string commPort, IEnumerable<ConfigBindingSource> configurations);
        void WriteConfigurationTable(string hardwareId, int networkId, int priority, string groupId);
        void LockTerminal(string groupId);
        void UnlockTerminal();

        IAsyncResult BeginReportConfiguration();
        /// <summary>
        /// Unlike Upgrade, this overload takes the port and baud rate as arguments.
        /// </summary>
        IAsyncResult BeginUpgrade(string commPort, string baudRate, IEnumerable<string> files);
        IAsyncResult BeginErase(string commPort, IEnumerable<ConfigBindingSource> configurations);
        /// <summary>
        /// Only these three Begin methods take an AsyncCallback. Following the Begin/End pattern,
        /// their IAsyncResult is what EndDeviceConfigurationOperation receives.
        /// </summary>
        IAsyncResult BeginWriteConfigurationTable(IEnumerable<MultiDeviceConfigBindingSource> devices, AsyncCallback callback);
        IAsyncResult BeginLockTerminal(string groupId, AsyncCallback callback);
        IAsyncResult BeginUnlockTerminal(AsyncCallback callback);
        void EndDeviceConfigurationOperation(IAsyncResult result);

        /// <summary>
        /// This overload names no intended action, while the other names Lock or Unlock.
        /// </summary>
        ReadWriteProtectionState GetReadWriteProtectionState();
        ReadWriteProtectionState GetReadWriteProtectionState(KeyStateCheckIntention intention);
    }
}
