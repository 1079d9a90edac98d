namespace UpgradeApplicationResources.Properties {
    
    
    /// <summary>
    ///   The strings and icons of the upgrade application, its window and its console.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("UpgradeApplicationResources.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erasing.
        /// </summary>
        public static string Action_Erase {
            get {
                return ResourceManager.GetString("Action_Erase", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enabling read/write protection.
        /// </summary>
        public static string Action_Lock {
            get {
                return ResourceManager.GetString("Action_Lock", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Reporting configuration.
        /// </summary>
        public static string Action_ReportConfiguration {
            get {
                return ResourceManager.GetString("Action_ReportConfiguration", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Disabling read/write protection.
        /// </summary>
        public static string Action_Unlock {
            get {
                return ResourceManager.GetString("Action_Unlock", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Upgrading.
        /// </summary>
        public static string Action_Upgrade {
            get {
                return ResourceManager.GetString("Action_Upgrade", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Writing the system configuration table.
        /// </summary>
        public static string Action_WriteConfigurationTable {
            get {
                return ResourceManager.GetString("Action_WriteConfigurationTable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Closing now will stop {0} and may leave the radio unusable. Do you want to close?.
        /// </summary>
        public static string ApplicationClosing {
            get {
                return ResourceManager.GetString("ApplicationClosing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The baud rate is not supported..
        /// </summary>
        public static string BaudRateNotSupported {
            get {
                return ResourceManager.GetString("BaudRateNotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cancel.
        /// </summary>
        public static string Cancel {
            get {
                return ResourceManager.GetString("Cancel", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The terminal cannot be locked: {0}.
        /// </summary>
        public static string CannotLockTerminal {
            get {
                return ResourceManager.GetString("CannotLockTerminal", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The terminal cannot be unlocked: {0}.
        /// </summary>
        public static string CannotUnlockTerminal {
            get {
                return ResourceManager.GetString("CannotUnlockTerminal", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Changing the language restarts the application. Do you want to continue?.
        /// </summary>
        public static string ChangingLanguageWillRestartAppQuery {
            get {
                return ResourceManager.GetString("ChangingLanguageWillRestartAppQuery", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Some images were not uploaded..
        /// </summary>
        public static string ComponentsNotUploaded {
            get {
                return ResourceManager.GetString("ComponentsNotUploaded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to These images were already loaded:{0}{1}{0}Tick "{2}" to load them again..
        /// </summary>
        public static string ComponentsNotUploaded_AlreadyLoaded {
            get {
                return ResourceManager.GetString("ComponentsNotUploaded_AlreadyLoaded", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to These images are not authorised for the radio:{0}{1}.
        /// </summary>
        public static string ComponentsNotUploaded_NotAuthorised {
            get {
                return ResourceManager.GetString("ComponentsNotUploaded_NotAuthorised", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Application.
        /// </summary>
        public static string ConfigType_Application {
            get {
                return ResourceManager.GetString("ConfigType_Application", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Boot code.
        /// </summary>
        public static string ConfigType_BootCode {
            get {
                return ResourceManager.GetString("ConfigType_BootCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to FPGA.
        /// </summary>
        public static string ConfigType_FPGA {
            get {
                return ResourceManager.GetString("ConfigType_FPGA", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Hardware ID.
        /// </summary>
        public static string ConfigType_HardwareId {
            get {
                return ResourceManager.GetString("ConfigType_HardwareId", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Configuration table.
        /// </summary>
        public static string ConfigType_SystemConfigurationTable {
            get {
                return ResourceManager.GetString("ConfigType_SystemConfigurationTable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The details could not be saved.{0}{1}.
        /// </summary>
        public static string CouldNotSaveDetails {
            get {
                return ResourceManager.GetString("CouldNotSaveDetails", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The device configuration window is for mobile radios only.{0}A portable radio is connected..
        /// </summary>
        public static string DeviceConfigurationAdvancedWindowOnlyForMobiles {
            get {
                return ResourceManager.GetString("DeviceConfigurationAdvancedWindowOnlyForMobiles", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Device configuration failed.
        /// </summary>
        public static string DeviceConfigurationFailed {
            get {
                return ResourceManager.GetString("DeviceConfigurationFailed", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Device configuration files (*.dcf)|*.dcf|All files (*.*)|*.*.
        /// </summary>
        public static string DeviceConfigurationFileFilter {
            get {
                return ResourceManager.GetString("DeviceConfigurationFileFilter", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Invalid device.
        /// </summary>
        public static string DeviceType_InvalidDevice {
            get {
                return ResourceManager.GetString("DeviceType_InvalidDevice", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Portable.
        /// </summary>
        public static string DeviceType_Portable {
            get {
                return ResourceManager.GetString("DeviceType_Portable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to TMA mobile.
        /// </summary>
        public static string DeviceType_TMA {
            get {
                return ResourceManager.GetString("DeviceType_TMA", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to TMB mobile.
        /// </summary>
        public static string DeviceType_TMB {
            get {
                return ResourceManager.GetString("DeviceType_TMB", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Password required.
        /// </summary>
        public static string EpaskPasswordRequiredTitle {
            get {
                return ResourceManager.GetString("EpaskPasswordRequiredTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erasing the FPGA image leaves the radio unable to start until a new one is loaded. Do you want to erase it?.
        /// </summary>
        public static string EraseFpgaSelected {
            get {
                return ResourceManager.GetString("EraseFpgaSelected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Erasing the hardware ID leaves the radio unable to start until a new one is loaded. Do you want to erase it?.
        /// </summary>
        public static string EraseHardwareIdSelected {
            get {
                return ResourceManager.GetString("EraseHardwareIdSelected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Select the images to erase first..
        /// </summary>
        public static string EraseNoneSelected {
            get {
                return ResourceManager.GetString("EraseNoneSelected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Boot code, FPGA and hardware ID images are protected and cannot be erased..
        /// </summary>
        public static string EraseProtected {
            get {
                return ResourceManager.GetString("EraseProtected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Read/write protection is enabled: disable it before erasing images..
        /// </summary>
        public static string EraseReadWriteProtectionEnabled {
            get {
                return ResourceManager.GetString("EraseReadWriteProtectionEnabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to An error occurred: {0}.
        /// </summary>
        public static string ExceptionOccurred {
            get {
                return ResourceManager.GetString("ExceptionOccurred", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to {0} is not a device configuration file..
        /// </summary>
        public static string FileFormatInvalid {
            get {
                return ResourceManager.GetString("FileFormatInvalid", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to TMBB.
        /// </summary>
        public static string HardwareIdStringTMBB {
            get {
                return ResourceManager.GetString("HardwareIdStringTMBB", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to TPDB.
        /// </summary>
        public static string HardwareIdStringTPDB {
            get {
                return ResourceManager.GetString("HardwareIdStringTPDB", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to UpgradeApplication.chm.
        /// </summary>
        public static string HelpFileName {
            get {
                return ResourceManager.GetString("HelpFileName", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to TMA and TMB radios cannot be linked in one configuration..
        /// </summary>
        public static string InvalidDeviceSelection {
            get {
                return ResourceManager.GetString("InvalidDeviceSelection", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The read/write protection group ID "{0}" is not 4 characters..
        /// </summary>
        public static string InvalidGroupId {
            get {
                return ResourceManager.GetString("InvalidGroupId", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The password for read/write protection key {0} was refused {1} times; try again later..
        /// </summary>
        public static string KeyLockedOut {
            get {
                return ResourceManager.GetString("KeyLockedOut", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No serial ports were found..
        /// </summary>
        public static string NoComPorts {
            get {
                return ResourceManager.GetString("NoComPorts", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to no read/write protection key is connected.
        /// </summary>
        public static string NoReadWriteProtectionKey {
            get {
                return ResourceManager.GetString("NoReadWriteProtectionKey", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No device with hardware ID {0} has a system configuration table..
        /// </summary>
        public static string NoSystemConfigurationTable {
            get {
                return ResourceManager.GetString("NoSystemConfigurationTable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No radio reported a system configuration table..
        /// </summary>
        public static string NoSystemConfigurationTables {
            get {
                return ResourceManager.GetString("NoSystemConfigurationTables", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to OK.
        /// </summary>
        public static string Ok {
            get {
                return ResourceManager.GetString("Ok", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cancelled.
        /// </summary>
        public static string OperationCancelled {
            get {
                return ResourceManager.GetString("OperationCancelled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to {0} failed.
        /// </summary>
        public static string OperationFailed {
            get {
                return ResourceManager.GetString("OperationFailed", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Active.
        /// </summary>
        public static string OperationMode_Active {
            get {
                return ResourceManager.GetString("OperationMode_Active", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Backup.
        /// </summary>
        public static string OperationMode_Backup {
            get {
                return ResourceManager.GetString("OperationMode_Backup", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Inactive.
        /// </summary>
        public static string OperationMode_Inactive {
            get {
                return ResourceManager.GetString("OperationMode_Inactive", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Rejected.
        /// </summary>
        public static string OperationMode_Rejected {
            get {
                return ResourceManager.GetString("OperationMode_Rejected", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Unknown.
        /// </summary>
        public static string OperationMode_Unknown {
            get {
                return ResourceManager.GetString("OperationMode_Unknown", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enter the password of read/write protection key {0}:.
        /// </summary>
        public static string PasswordPrompt {
            get {
                return ResourceManager.GetString("PasswordPrompt", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to A password is required: give it with -A..
        /// </summary>
        public static string PasswordRequired {
            get {
                return ResourceManager.GetString("PasswordRequired", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The image is protected: it can only be loaded in unprotected mode..
        /// </summary>
        public static string ProtectedErrorMessage {
            get {
                return ResourceManager.GetString("ProtectedErrorMessage", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to read/write protection is enabled.
        /// </summary>
        public static string ReadWriteProtection_AlreadyEnabled {
            get {
                return ResourceManager.GetString("ReadWriteProtection_AlreadyEnabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The configuration cannot be saved while read/write protection is enabled or queued..
        /// </summary>
        public static string ReadWriteProtection_CannotSaveWhenEnabled {
            get {
                return ResourceManager.GetString("ReadWriteProtection_CannotSaveWhenEnabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enable read/write protection with key {0}?{1}The radio can then only be changed with that key's password..
        /// </summary>
        public static string ReadWriteProtection_Confirmation {
            get {
                return ResourceManager.GetString("ReadWriteProtection_Confirmation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Disabled.
        /// </summary>
        public static string ReadWriteProtection_Disabled {
            get {
                return ResourceManager.GetString("ReadWriteProtection_Disabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enable.
        /// </summary>
        public static string ReadWriteProtection_Enable {
            get {
                return ResourceManager.GetString("ReadWriteProtection_Enable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enabled (key {0}).
        /// </summary>
        public static string ReadWriteProtection_Enabled {
            get {
                return ResourceManager.GetString("ReadWriteProtection_Enabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to the radio is locked with key {0}, not with the connected key {1}.
        /// </summary>
        public static string ReadWriteProtection_KeyMismatch {
            get {
                return ResourceManager.GetString("ReadWriteProtection_KeyMismatch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Enabled with several keys ({0}).
        /// </summary>
        public static string ReadWriteProtection_MultipleKeys {
            get {
                return ResourceManager.GetString("ReadWriteProtection_MultipleKeys", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The read/write protection key drivers are not installed: read/write protection cannot be used..
        /// </summary>
        public static string ReadWriteProtection_NoDrivers {
            get {
                return ResourceManager.GetString("ReadWriteProtection_NoDrivers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to read/write protection is not enabled.
        /// </summary>
        public static string ReadWriteProtection_NotEnabled {
            get {
                return ResourceManager.GetString("ReadWriteProtection_NotEnabled", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to the configuration has not been reported.
        /// </summary>
        public static string ReadWriteProtection_NotReported {
            get {
                return ResourceManager.GetString("ReadWriteProtection_NotReported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to the radio does not support read/write protection.
        /// </summary>
        public static string ReadWriteProtection_NotSupported {
            get {
                return ResourceManager.GetString("ReadWriteProtection_NotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Out of date: report the configuration.
        /// </summary>
        public static string ReadWriteProtection_OutOfDate {
            get {
                return ResourceManager.GetString("ReadWriteProtection_OutOfDate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Queued to enable.
        /// </summary>
        public static string ReadWriteProtection_QueuedToEnable {
            get {
                return ResourceManager.GetString("ReadWriteProtection_QueuedToEnable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Ready.
        /// </summary>
        public static string Ready {
            get {
                return ResourceManager.GetString("Ready", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Report the configuration of a radio first..
        /// </summary>
        public static string ReportConfigurationFirst {
            get {
                return ResourceManager.GetString("ReportConfigurationFirst", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Switch the radio off and on again.{0}The operation goes on when the radio has restarted..
        /// </summary>
        public static string ResetRadioRequestDialogPowerCycle {
            get {
                return ResourceManager.GetString("ResetRadioRequestDialogPowerCycle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Switch the radio off and on again to put it into upgrade mode..
        /// </summary>
        public static string ResetRadioRequestDialogUpgradeMode {
            get {
                return ResourceManager.GetString("ResetRadioRequestDialogUpgradeMode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Power cycle the radio.
        /// </summary>
        public static string ResetRadioRequestDialogTitle {
            get {
                return ResourceManager.GetString("ResetRadioRequestDialogTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Do you want to save the changes?.
        /// </summary>
        public static string SaveChanges {
            get {
                return ResourceManager.GetString("SaveChanges", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Radios found: {0}.
        /// </summary>
        public static string SelectDeviceExisting {
            get {
                return ResourceManager.GetString("SelectDeviceExisting", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Which radio of the configuration is the connected radio?.
        /// </summary>
        public static string SelectDevicePrompt {
            get {
                return ResourceManager.GetString("SelectDevicePrompt", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Select device.
        /// </summary>
        public static string SelectDeviceTitle {
            get {
                return ResourceManager.GetString("SelectDeviceTitle", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The selected port is not available..
        /// </summary>
        public static string SelectedPortIsUnavailable {
            get {
                return ResourceManager.GetString("SelectedPortIsUnavailable", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to No segments.
        /// </summary>
        public static string Status_HasNoSegments {
            get {
                return ResourceManager.GetString("Status_HasNoSegments", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Invalid.
        /// </summary>
        public static string Status_IsInvalid {
            get {
                return ResourceManager.GetString("Status_IsInvalid", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to OK.
        /// </summary>
        public static string Status_IsOk {
            get {
                return ResourceManager.GetString("Status_IsOk", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Not found.
        /// </summary>
        public static string Status_WasNotFound {
            get {
                return ResourceManager.GetString("Status_WasNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Not validated.
        /// </summary>
        public static string Status_WasNotValidated {
            get {
                return ResourceManager.GetString("Status_WasNotValidated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Timed out: check the radio is connected and switched on..
        /// </summary>
        public static string TimeoutOccurred {
            get {
                return ResourceManager.GetString("TimeoutOccurred", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The upgrade application folder {0} does not exist..
        /// </summary>
        public static string UpgradeAppDirNotFound {
            get {
                return ResourceManager.GetString("UpgradeAppDirNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The password was refused..
        /// </summary>
        public static string WrongPassword {
            get {
                return ResourceManager.GetString("WrongPassword", resourceCulture);
            }
        }
        
        public static System.Drawing.Icon GartenoIcon {
            get {
                object obj = ResourceManager.GetObject("GartenoIcon", resourceCulture);
                return ((System.Drawing.Icon)(obj));
            }
        }
        
        public static System.Drawing.Icon green_traffic_light {
            get {
                object obj = ResourceManager.GetObject("green_traffic_light", resourceCulture);
                return ((System.Drawing.Icon)(obj));
            }
        }
        
        public static System.Drawing.Icon red_traffic_light {
            get {
                object obj = ResourceManager.GetObject("red_traffic_light", resourceCulture);
                return ((System.Drawing.Icon)(obj));
            }
        }
    }
}
