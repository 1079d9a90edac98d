namespace Garteno.Protocols.UpgradeApplication.Properties {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Garteno.Protocols.UpgradeApplication.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string AuthenicationError {
            get {
                return ResourceManager.GetString("AuthenicationError", resourceCulture);
            }
        }

        internal static string AuthorisingComponent {
            get {
                return ResourceManager.GetString("AuthorisingComponent", resourceCulture);
            }
        }

        internal static string AuthorisingComponents {
            get {
                return ResourceManager.GetString("AuthorisingComponents", resourceCulture);
            }
        }

        internal static string CannotLocateAllFlashBlocks {
            get {
                return ResourceManager.GetString("CannotLocateAllFlashBlocks", resourceCulture);
            }
        }

        internal static string ChecksumInvalid {
            get {
                return ResourceManager.GetString("ChecksumInvalid", resourceCulture);
            }
        }

        internal static string CommandNotRecognised {
            get {
                return ResourceManager.GetString("CommandNotRecognised", resourceCulture);
            }
        }

        internal static string CommunicationError {
            get {
                return ResourceManager.GetString("CommunicationError", resourceCulture);
            }
        }

        internal static string ComponentLocked {
            get {
                return ResourceManager.GetString("ComponentLocked", resourceCulture);
            }
        }

        internal static string ConfigurationItemCannontBeErased {
            get {
                return ResourceManager.GetString("ConfigurationItemCannontBeErased", resourceCulture);
            }
        }

        internal static string ConfirmBootCodeDowngrade {
            get {
                return ResourceManager.GetString("ConfirmBootCodeDowngrade", resourceCulture);
            }
        }

        internal static string ConfirmFpgaUpgrade {
            get {
                return ResourceManager.GetString("ConfirmFpgaUpgrade", resourceCulture);
            }
        }

        internal static string ConfirmingReady {
            get {
                return ResourceManager.GetString("ConfirmingReady", resourceCulture);
            }
        }

        internal static string CouldNotFindUpgradeApplicationSrec {
            get {
                return ResourceManager.GetString("CouldNotFindUpgradeApplicationSrec", resourceCulture);
            }
        }

        internal static string CouldNotReportConfiguration {
            get {
                return ResourceManager.GetString("CouldNotReportConfiguration", resourceCulture);
            }
        }

        internal static string CouldNotReportUniqueId {
            get {
                return ResourceManager.GetString("CouldNotReportUniqueId", resourceCulture);
            }
        }

        internal static string CouldNotSelectDevice {
            get {
                return ResourceManager.GetString("CouldNotSelectDevice", resourceCulture);
            }
        }

        internal static string CouldNotSetFlashAddress {
            get {
                return ResourceManager.GetString("CouldNotSetFlashAddress", resourceCulture);
            }
        }

        internal static string CouldNotSetFlashInflateAddress {
            get {
                return ResourceManager.GetString("CouldNotSetFlashInflateAddress", resourceCulture);
            }
        }

        internal static string CouldNotWriteFlashData {
            get {
                return ResourceManager.GetString("CouldNotWriteFlashData", resourceCulture);
            }
        }

        internal static string CouldNotWriteFlashInflateData {
            get {
                return ResourceManager.GetString("CouldNotWriteFlashInflateData", resourceCulture);
            }
        }

        internal static string DataLengthIncorrect {
            get {
                return ResourceManager.GetString("DataLengthIncorrect", resourceCulture);
            }
        }

        internal static string DevicesConnectedDoNotMatchReported {
            get {
                return ResourceManager.GetString("DevicesConnectedDoNotMatchReported", resourceCulture);
            }
        }

        internal static string DirectoryDoesntContainSrecs {
            get {
                return ResourceManager.GetString("DirectoryDoesntContainSrecs", resourceCulture);
            }
        }

        internal static string ErasingFlash {
            get {
                return ResourceManager.GetString("ErasingFlash", resourceCulture);
            }
        }

        internal static string FailedFlashErase {
            get {
                return ResourceManager.GetString("FailedFlashErase", resourceCulture);
            }
        }

        internal static string FailedFlashUnlock {
            get {
                return ResourceManager.GetString("FailedFlashUnlock", resourceCulture);
            }
        }

        internal static string FlashBlockLocked {
            get {
                return ResourceManager.GetString("FlashBlockLocked", resourceCulture);
            }
        }

        internal static string InterCharacterTimeout {
            get {
                return ResourceManager.GetString("InterCharacterTimeout", resourceCulture);
            }
        }

        internal static string LoadingFiles {
            get {
                return ResourceManager.GetString("LoadingFiles", resourceCulture);
            }
        }

        internal static string LockingFlash {
            get {
                return ResourceManager.GetString("LockingFlash", resourceCulture);
            }
        }

        internal static string log4netConfiguration {
            get {
                return ResourceManager.GetString("log4netConfiguration", resourceCulture);
            }
        }

        internal static string MemoryDeviceUnknown {
            get {
                return ResourceManager.GetString("MemoryDeviceUnknown", resourceCulture);
            }
        }

        internal static string MemoryDeviceUnknownWhileGetFlashBlocks {
            get {
                return ResourceManager.GetString("MemoryDeviceUnknownWhileGetFlashBlocks", resourceCulture);
            }
        }

        internal static string NetworkComponentUnknown {
            get {
                return ResourceManager.GetString("NetworkComponentUnknown", resourceCulture);
            }
        }

        internal static string NetworkTimedOut {
            get {
                return ResourceManager.GetString("NetworkTimedOut", resourceCulture);
            }
        }

        internal static string NullWriteAddress {
            get {
                return ResourceManager.GetString("NullWriteAddress", resourceCulture);
            }
        }

        internal static string PerformingFirmwareUpload {
            get {
                return ResourceManager.GetString("PerformingFirmwareUpload", resourceCulture);
            }
        }

        internal static string ProcessingFirmwareImage {
            get {
                return ResourceManager.GetString("ProcessingFirmwareImage", resourceCulture);
            }
        }

        internal static string QNumberFpga {
            get {
                return ResourceManager.GetString("QNumberFpga", resourceCulture);
            }
        }

        internal static string QNumberUnprotectedRequired {
            get {
                return ResourceManager.GetString("QNumberUnprotectedRequired", resourceCulture);
            }
        }

        internal static string RadioKilled {
            get {
                return ResourceManager.GetString("RadioKilled", resourceCulture);
            }
        }

        internal static string RadioNotSupported {
            get {
                return ResourceManager.GetString("RadioNotSupported", resourceCulture);
            }
        }

        internal static string RadioStunned {
            get {
                return ResourceManager.GetString("RadioStunned", resourceCulture);
            }
        }

        internal static string ReadingFlash {
            get {
                return ResourceManager.GetString("ReadingFlash", resourceCulture);
            }
        }

        internal static string ReportingConfiguration {
            get {
                return ResourceManager.GetString("ReportingConfiguration", resourceCulture);
            }
        }

        internal static string ReportingFlashRegions {
            get {
                return ResourceManager.GetString("ReportingFlashRegions", resourceCulture);
            }
        }

        internal static string ReportingStructure {
            get {
                return ResourceManager.GetString("ReportingStructure", resourceCulture);
            }
        }

        internal static string ReportingUniqueId {
            get {
                return ResourceManager.GetString("ReportingUniqueId", resourceCulture);
            }
        }

        internal static string ResettingRadio {
            get {
                return ResourceManager.GetString("ResettingRadio", resourceCulture);
            }
        }

        internal static string SelectingMemory {
            get {
                return ResourceManager.GetString("SelectingMemory", resourceCulture);
            }
        }

        internal static string SendingFlashCommand {
            get {
                return ResourceManager.GetString("SendingFlashCommand", resourceCulture);
            }
        }

        internal static string SerialPortSendTimeoutFormat {
            get {
                return ResourceManager.GetString("SerialPortSendTimeoutFormat", resourceCulture);
            }
        }

        internal static string SettingBaudRate {
            get {
                return ResourceManager.GetString("SettingBaudRate", resourceCulture);
            }
        }

        internal static string SettingFlashAddress {
            get {
                return ResourceManager.GetString("SettingFlashAddress", resourceCulture);
            }
        }

        internal static string SrecExtension {
            get {
                return ResourceManager.GetString("SrecExtension", resourceCulture);
            }
        }

        internal static string SrecNotFound {
            get {
                return ResourceManager.GetString("SrecNotFound", resourceCulture);
            }
        }

        internal static string SrecordInvalid {
            get {
                return ResourceManager.GetString("SrecordInvalid", resourceCulture);
            }
        }

        internal static string SupplyVoltageError {
            get {
                return ResourceManager.GetString("SupplyVoltageError", resourceCulture);
            }
        }

        internal static string SystemConfigTableLocked {
            get {
                return ResourceManager.GetString("SystemConfigTableLocked", resourceCulture);
            }
        }

        internal static string TimeoutResetting {
            get {
                return ResourceManager.GetString("TimeoutResetting", resourceCulture);
            }
        }

        internal static string UnexpectedPacket {
            get {
                return ResourceManager.GetString("UnexpectedPacket", resourceCulture);
            }
        }

        internal static string UnlockingFlash {
            get {
                return ResourceManager.GetString("UnlockingFlash", resourceCulture);
            }
        }

        internal static string UnsupportedBaudRate {
            get {
                return ResourceManager.GetString("UnsupportedBaudRate", resourceCulture);
            }
        }

        internal static string UnsupportedPacketBaudRate {
            get {
                return ResourceManager.GetString("UnsupportedPacketBaudRate", resourceCulture);
            }
        }

        internal static string UpgradeProtected {
            get {
                return ResourceManager.GetString("UpgradeProtected", resourceCulture);
            }
        }

        internal static string ValidatingSegment {
            get {
                return ResourceManager.GetString("ValidatingSegment", resourceCulture);
            }
        }

        internal static string WritingData {
            get {
                return ResourceManager.GetString("WritingData", resourceCulture);
            }
        }
    }
}
