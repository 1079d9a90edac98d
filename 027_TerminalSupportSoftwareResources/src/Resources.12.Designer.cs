namespace TerminalSupportSoftwareResources.Properties {
    using System;
    
    
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    public partial class Resources {
        
        /// <summary>
        ///   Looks up a localized string similar to Sequence1.
        /// </summary>
        public static string Sequence1 {
            get {
                return ResourceManager.GetString("Sequence1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Serial.
        /// </summary>
        public static string Serial {
            get {
                return ResourceManager.GetString("Serial", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Serial Data Transmission In Progress... Do Not Power Off Radio Until Finished.
        /// </summary>
        public static string SerialDataTxInProgress {
            get {
                return ResourceManager.GetString("SerialDataTxInProgress", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Set the ActivationType field on the Lone Worker form to Disabled and program the radio with the new settings,.
        /// </summary>
        public static string SetTheActivationTypeFieldOnTheLoneWorkerFormToDisabledAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("SetTheActivationTypeFieldOnTheLoneWorkerFormToDisabledAndProgramTheRadioWithTheNewSe" +
                        "ttings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Set the Call Queuing field on the Conventional UI form to Disabled and program the radio with the new settings,.
        /// </summary>
        public static string SetTheCallQueuingFieldOnTheConventionalUiFormToDisabledAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("SetTheCallQueuingFieldOnTheConventionalUiFormToDisabledAndProgramTheRadioWithTheNewSe" +
                        "ttings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Set the Phone call field on all trunked profiles to Disable and program the radio with the new settings,.
        /// </summary>
        public static string SetThePhoneCallFieldOnAllTrunkedProfilesToDisableAndProgramTheRadioWithTheNewSettings {
            get {
                return ResourceManager.GetString("SetThePhoneCallFieldOnAllTrunkedProfilesToDisableAndProgramTheRadioWithTheNewSetting" +
                        "s", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting both {0} and {1} to zero is not allowed, please set a non-zero value for either {0} or {1} for this alert..
        /// </summary>
        public static string SettingBoth_Tk0_And_Tk1_ToZeroIsNotAllowedPleaseSetANonzeroValueForEither_Tk0_Or_Tk1_ForThisAlert {
            get {
                return ResourceManager.GetString("SettingBoth_Tk0_And_Tk1_ToZeroIsNotAllowedPleaseSetANonzeroValueForEither_Tk0_Or_Tk1_" +
                        "ForThisAlert", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Settings.
        /// </summary>
        public static string Settings {
            get {
                return ResourceManager.GetString("Settings", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting the 16 Way Selector Operation to Limited will reset the  startup configuration to previous. Do you wish to continue?.
        /// </summary>
        public static string SettingThe16WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContin {
            get {
                return ResourceManager.GetString("SettingThe16WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDo" +
                        "YouWishToContin", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting the 3 way selector operation to Limited means you can only access 3 zones. By limiting you may lose some of the 3WS Assignments. 
        ///Do you wish to continue?.
        /// </summary>
        public static string SettingThe3WaySelectorOperationToLimitedMeansYouCanOnlyAccess3Zones {
            get {
                return ResourceManager.GetString("SettingThe3WaySelectorOperationToLimitedMeansYouCanOnlyAccess3Zones", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting the 3 Way Selector Operation to Limited will reset the  startup configuration to previous. Do you wish to continue?.
        /// </summary>
        public static string SettingThe3WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContinu {
            get {
                return ResourceManager.GetString("SettingThe3WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoY" +
                        "ouWishToContinu", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting the cycling type to continuous will result in an infinite number of transmissions if no acknowledgement is received. Do you wish to continue?.
        /// </summary>
        public static string SettingTheCyclingTypeToContinuousWillResultInAnInfiniteNumberOfTransmissionsIfNoAcknowledgementIsRec {
            get {
                return ResourceManager.GetString("SettingTheCyclingTypeToContinuousWillResultInAnInfiniteNumberOfTransmissionsIfNoAcknow" +
                        "ledgementIsRec", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting this group to be programmable would make it possible to add more than the total number of scan group members allowed. Any members added over the limit would be discarded.
        ///Do you wish to continue?.
        /// </summary>
        public static string SettingThisGroupToBeProgrammableWouldMakeItPossibleToAddMoreThanTheTotalNumberOfScanGroupMembersAllo {
            get {
                return ResourceManager.GetString("SettingThisGroupToBeProgrammableWouldMakeItPossibleToAddMoreThanTheTotalNumberOfScanGr" +
                        "oupMembersAllo", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting Workgroup to Hidden will delete Cross Network assignments.
        ///Do you wish to continue?.
        /// </summary>
        public static string SettingWorkgroupToHiddenWillDeleteCrossNetworkAssignments {
            get {
                return ResourceManager.GetString("SettingWorkgroupToHiddenWillDeleteCrossNetworkAssignments", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Setting Workgroup to Hidden will delete non-group assignments.
        ///Do you wish to continue?.
        /// </summary>
        public static string SettingWorkgroupToHiddenWillDeleteNonGroupAssignments {
            get {
                return ResourceManager.GetString("SettingWorkgroupToHiddenWillDeleteNonGroupAssignments", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Activated.
        /// </summary>
        public static string SFE_Activated {
            get {
                return ResourceManager.GetString("SFE_Activated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The feature was successfully activated.
        /// </summary>
        public static string SFE_ActivateSuccess {
            get {
                return ResourceManager.GetString("SFE_ActivateSuccess", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The feature is already activated.
        /// </summary>
        public static string SFE_AlreadyActivated {
            get {
                return ResourceManager.GetString("SFE_AlreadyActivated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The send activation process was not completed because authentication failed.
        /// </summary>
        public static string SFE_AuthenticationFailure {
            get {
                return ResourceManager.GetString("SFE_AuthenticationFailure", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Could not enable all features for serial number {0} {1}. Got error {2}.
        /// </summary>
        public static string SFE_CouldNotEnableAllFeaturesForSerialNumber_Tk0_Tk1_HadError_Tk2_ {
            get {
                return ResourceManager.GetString("SFE_CouldNotEnableAllFeaturesForSerialNumber_Tk0_Tk1_HadError_Tk2_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Deactivated.
        /// </summary>
        public static string SFE_Deactivated {
            get {
                return ResourceManager.GetString("SFE_Deactivated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The feature is already deactivated.
        /// </summary>
        public static string SFE_FeatureAlreadyDeactivated {
            get {
                return ResourceManager.GetString("SFE_FeatureAlreadyDeactivated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The license key has not been activated in the radio because the feature code is wrong.
        /// </summary>
        public static string SFE_FeatureCodeFailure {
            get {
                return ResourceManager.GetString("SFE_FeatureCodeFailure", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The feature was successfully deactivated.
        /// </summary>
        public static string SFE_FeatureDeactivated {
            get {
                return ResourceManager.GetString("SFE_FeatureDeactivated", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Cannot deactivate the feature because it is in use.
        /// </summary>
        public static string SFE_FeatureInUseCannotDeactivate {
            get {
                return ResourceManager.GetString("SFE_FeatureInUseCannotDeactivate", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Not supported. Select a later radio firmware version.
        /// </summary>
        public static string SFE_FeatureNotSupported {
            get {
                return ResourceManager.GetString("SFE_FeatureNotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Secure Feature Enable Files|*.dfe|All Files|*.*.
        /// </summary>
        public static string SFE_FileFilter {
            get {
                return ResourceManager.GetString("SFE_FileFilter", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Secure Feature Enable Files|*.dfe|{0}|{0}|All Files|*.*.
        /// </summary>
        public static string SFE_FileFilterFor {
            get {
                return ResourceManager.GetString("SFE_FileFilterFor", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to File filter for 6382, 6382 Global, 2110 or 6582 Mk I radios (*.dfe)|*.dfe .
        /// </summary>
        public static string SFE_FileFilterRadioSpecific {
            get {
                return ResourceManager.GetString("SFE_FileFilterRadioSpecific", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The license key has not been activated in the radio because the license key is invalid.
        /// </summary>
        public static string SFE_InvalidLicenceKey {
            get {
                return ResourceManager.GetString("SFE_InvalidLicenceKey", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to License Key File.
        /// </summary>
        public static string SFE_LicenseKeyFile {
            get {
                return ResourceManager.GetString("SFE_LicenseKeyFile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Maximum sequence number reached.  Call your Authorized Distributor to obtain a replacement License Key file for the selected feature and then retry to activate the feature.
        /// </summary>
        public static string SFE_MaxSequenceNumberReached {
            get {
                return ResourceManager.GetString("SFE_MaxSequenceNumberReached", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Transaction error: The selected radio {0}(ID: {1}) is {2}({3}, but it should have radio id {4}({5}).
        /// </summary>
        public static string SFE_RadioErrorTranscation {
            get {
                return ResourceManager.GetString("SFE_RadioErrorTranscation", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Error: The radio is in the wrong mode. To resolve this, try rebooting the radio into the correct mode.
        /// </summary>
        public static string SFE_RadioErrorWrongMode {
            get {
                return ResourceManager.GetString("SFE_RadioErrorWrongMode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The license key has not been activated in the radio because the serial number is wrong.
        /// </summary>
        public static string SFE_SerialNumberFailure {
            get {
                return ResourceManager.GetString("SFE_SerialNumberFailure", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Unknown Error.
        /// </summary>
        public static string SFE_UnknownError {
            get {
                return ResourceManager.GetString("SFE_UnknownError", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Unknown feature code.
        /// </summary>
        public static string SFE_UnknownFeatureCode {
            get {
                return ResourceManager.GetString("SFE_UnknownFeatureCode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The license key has not been activated in the radio because it is wrong.
        /// </summary>
        public static string SFE_WrongLicenseKey {
            get {
                return ResourceManager.GetString("SFE_WrongLicenseKey", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Channel Group Number Dependencies.
        /// </summary>
        public static string ShowChannelGroupNumberDependencies {
            get {
                return ResourceManager.GetString("ShowChannelGroupNumberDependencies", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The Channel Group Number is required for duplicate Channel Group Labels.
        /// </summary>
        public static string ShowChannelGroupNumberIsRequiredForDuplicatChannelGroupLabels {
            get {
                return ResourceManager.GetString("ShowChannelGroupNumberIsRequiredForDuplicatChannelGroupLabels", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The Channel Group Number is not supported in the targeted database version.
        /// </summary>
        public static string ShowChannelGroupNumberNotSupportedInTheTargetDatabaseVersion {
            get {
                return ResourceManager.GetString("ShowChannelGroupNumberNotSupportedInTheTargetDatabaseVersion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SIBT is currently being used on an associated channel.  Continuing will disable SIBT on all channels associated with this transmitter/transponder, both receive and transmit. Do you wish to continue?.
        /// </summary>
        public static string SibtIsCurrentlyBeingUsedOnAnAssociatedChannelContinuingWillDisableSibtOnAllChannelsAssociatedWithThi {
            get {
                return ResourceManager.GetString("SibtIsCurrentlyBeingUsedOnAnAssociatedChannelContinuingWillDisableSibtOnAllChannelsAss" +
                        "ociatedWithThi", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SIBT Is Enabled on Network.
        /// </summary>
        public static string SibtIsEnabledOnNetwork {
            get {
                return ResourceManager.GetString("SibtIsEnabledOnNetwork", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SIBT Received.
        /// </summary>
        public static string SibtReceived {
            get {
                return ResourceManager.GetString("SibtReceived", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Signalling Audio Mute Status.
        /// </summary>
        public static string SignallingAudioMuteStatus {
            get {
                return ResourceManager.GetString("SignallingAudioMuteStatus", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Signalling Audio Mute Status (radio on traffic channel).
        /// </summary>
        public static string SignallingAudioMuteStatusradioOnTrafficChannel {
            get {
                return ResourceManager.GetString("SignallingAudioMuteStatusradioOnTrafficChannel", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Signalling on PTT Press Cannot Be Set to Ani Sequence on Networks with a Signalling Type of 2-Tone Type 99.
        /// </summary>
        public static string SignallingOnPttPressCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType99 {
            get {
                return ResourceManager.GetString("SignallingOnPttPressCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType99" +
                        "", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Signalling on PTT Release Cannot Be Set to Ani Sequence on Networks with a Signalling Type of 2-Tone Type 99.
        /// </summary>
        public static string SignallingOnPttReleaseCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType99 {
            get {
                return ResourceManager.GetString("SignallingOnPttReleaseCannotBeSetToAniSequenceOnNetworksWithASignallingTypeOf2ToneType" +
                        "99", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F1 Key.
        /// </summary>
        public static string SimulateF1Key {
            get {
                return ResourceManager.GetString("SimulateF1Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F2 Key.
        /// </summary>
        public static string SimulateF2Key {
            get {
                return ResourceManager.GetString("SimulateF2Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F3 Key.
        /// </summary>
        public static string SimulateF3Key {
            get {
                return ResourceManager.GetString("SimulateF3Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F4 Key.
        /// </summary>
        public static string SimulateF4Key {
            get {
                return ResourceManager.GetString("SimulateF4Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F5 Key.
        /// </summary>
        public static string SimulateF5Key {
            get {
                return ResourceManager.GetString("SimulateF5Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Simulate F6 Key.
        /// </summary>
        public static string SimulateF6Key {
            get {
                return ResourceManager.GetString("SimulateF6Key", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site {0}.
        /// </summary>
        public static string Site_Tk0_ {
            get {
                return ResourceManager.GetString("Site_Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site {0} [{1}].
        /// </summary>
        public static string Site_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("Site_Tk0__Tk1_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site ID Hex exceeds maximum value.
        /// </summary>
        public static string SiteIdHexExceedsMaxValue {
            get {
                return ResourceManager.GetString("SiteIdHexExceedsMaxValue", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List.
        /// </summary>
        public static string SiteList {
            get {
                return ResourceManager.GetString("SiteList", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List {0}.
        /// </summary>
        public static string SiteList_Tk0_ {
            get {
                return ResourceManager.GetString("SiteList_Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List {0} [{1}].
        /// </summary>
        public static string SiteList_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("SiteList_Tk0__Tk1_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List {0} is being used by a Protected Trunking Profile {1}, you cannot select this site list.
        /// </summary>
        public static string SiteList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisSiteList {
            get {
                return ResourceManager.GetString("SiteList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisSiteList", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List {0} is being used by an other profile. Cannot select this site list for a protected trunking profile.
        /// </summary>
        public static string SiteList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisSiteListForAProtectedTrunkingProfile {
            get {
                return ResourceManager.GetString("SiteList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisSiteListForAProtectedTrunkingPro" +
                        "file", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site List Members.
        /// </summary>
        public static string SiteListMembers {
            get {
                return ResourceManager.GetString("SiteListMembers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Site Lists.
        /// </summary>
        public static string SiteLists {
            get {
                return ResourceManager.GetString("SiteLists", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sixteen Way Selector.
        /// </summary>
        public static string SixteenWaySelector {
            get {
                return ResourceManager.GetString("SixteenWaySelector", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sixteen Way Selector Assignments to the following will be reset.
        ///Do you wish to continue?.
        /// </summary>
        public static string SixteenWaySelectorAssignmentsToTheFollowingWillBeReset {
            get {
                return ResourceManager.GetString("SixteenWaySelectorAssignmentsToTheFollowingWillBeReset", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sixteen Way Selector Assignment Type will be reset.
        ///Do you wish to continue?.
        /// </summary>
        public static string SixteenWaySelectorAssignmentTypeWillBeReset {
            get {
                return ResourceManager.GetString("SixteenWaySelectorAssignmentTypeWillBeReset", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Sixteen Way Selector Cannot Be Zones and workgroups if Three Way Selector Zones or Workgroups is set to Limited.
        /// </summary>
        public static string SixteenWaySelectorCannotBeZonesAndWorkgroupsIfThreeWaySelectorZonesOrWorkgroups {
            get {
                return ResourceManager.GetString("SixteenWaySelectorCannotBeZonesAndWorkgroupsIfThreeWaySelectorZonesOrWorkgroups", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SKF Log.
        /// </summary>
        public static string SkfLog {
            get {
                return ResourceManager.GetString("SkfLog", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SOS Call Time Limit must be 0 or 10-120 Seconds.
        /// </summary>
        public static string SosCallTimeLimitMustBe0Or10120Seconds {
            get {
                return ResourceManager.GetString("SosCallTimeLimitMustBe0Or10120Seconds", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SOS Call Time Limit must be greater than or equal to SOS Rx Time + SOS Tx Time.
        /// </summary>
        public static string SosCallTimeLimitMustBeGreaterThanOrEqualToSosRxTimeSosTxTime {
            get {
                return ResourceManager.GetString("SosCallTimeLimitMustBeGreaterThanOrEqualToSosRxTimeSosTxTime", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SOS Rx Time and SOS Tx Time can not both be 0 when the SOS Call Time Limit is 0 or over 60.
        /// </summary>
        public static string SosRxTimeAndSosTxTimeCanNotBothBe0WhenTheCallTimeLimitIs0OrOver60 {
            get {
                return ResourceManager.GetString("SosRxTimeAndSosTxTimeCanNotBothBe0WhenTheCallTimeLimitIs0OrOver60", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to SOS Tx Time must be less than {0} which is the Maximum Transmit Duration (Tt) on the Network Params page.
        /// </summary>
        public static string SosTxTimeMustBeLessThan_Tk0_WhichIsTheMaximumTransmitDurationTtOnTheNetworkParamsPage {
            get {
                return ResourceManager.GetString("SosTxTimeMustBeLessThan_Tk0_WhichIsTheMaximumTransmitDurationTtOnTheNetworkParamsPage" +
                        "", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Speaker Unmuted.
        /// </summary>
        public static string SpeakerUnmuted {
            get {
                return ResourceManager.GetString("SpeakerUnmuted", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Speaker Unmute Status.
        /// </summary>
        public static string SpeakerUnmuteStatus {
            get {
                return ResourceManager.GetString("SpeakerUnmuteStatus", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The spreadsheet does not contain the required worksheets..
        /// </summary>
        public static string SpreadsheetDoesNotContainRequiredWorksheets {
            get {
                return ResourceManager.GetString("SpreadsheetDoesNotContainRequiredWorksheets", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The spreadsheet mapping file is not valid for this configuration file.
        ///Do you wish to select a new spreadsheet mapping file?.
        /// </summary>
        public static string SpreadsheetMappingsInvalidForConfigFile {
            get {
                return ResourceManager.GetString("SpreadsheetMappingsInvalidForConfigFile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Spreadsheet for this configuration file not found in the current directory.
        ///Do you want to browse for it?.
        /// </summary>
        public static string SpreadsheetNotFoundDoYouWantToBrowse {
            get {
                return ResourceManager.GetString("SpreadsheetNotFoundDoYouWantToBrowse", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Spreadsheet row for serial number {0} contains one or more errors..
        /// </summary>
        public static string SpreadsheetRowForSerialNumber_Tk0_ContainsOneOrMoreErrors {
            get {
                return ResourceManager.GetString("SpreadsheetRowForSerialNumber_Tk0_ContainsOneOrMoreErrors", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to spreadsheet value ({0}) for field {1} must be one of:.
        /// </summary>
        public static string SpreadsheetValue_Tk0_ForField_Tk1_MustBeOneOf {
            get {
                return ResourceManager.GetString("SpreadsheetValue_Tk0_ForField_Tk1_MustBeOneOf", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Squelch Detect Type can only be set to {0} if Hide DMR is off on the alert edit page..
        /// </summary>
        public static string SquelchDetectTypeCanOnlyBeSetTo_OnDmr {
            get {
                return ResourceManager.GetString("SquelchDetectTypeCanOnlyBeSetTo_OnDmr", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Start.
        /// </summary>
        public static string Start {
            get {
                return ResourceManager.GetString("Start", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Start Tx and Rx Tones Cannot be 0 .
        /// </summary>
        public static string StartTxAndRxFrequencyCannotBeZero {
            get {
                return ResourceManager.GetString("StartTxAndRxFrequencyCannotBeZero", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to StartUp.
        /// </summary>
        public static string Startup {
            get {
                return ResourceManager.GetString("Startup", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Startup assignment for the following will be reset.
        ///Do you wish to continue?.
        /// </summary>
        public static string StartupAssignmentForTheFollowingWillBeReset {
            get {
                return ResourceManager.GetString("StartupAssignmentForTheFollowingWillBeReset", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Start up mode must be set to trunked or previous.
        /// </summary>
        public static string StartupModeSetToTrunkedOrPrevious {
            get {
                return ResourceManager.GetString("StartupModeSetToTrunkedOrPrevious", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Start up or Home Workgroups contain hidden workgroups.
        ///Defaults will be used for these values..
        /// </summary>
        public static string StartUpOrHomeWorkgroupsContainHiddenWorkgroups {
            get {
                return ResourceManager.GetString("StartUpOrHomeWorkgroupsContainHiddenWorkgroups", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status.
        /// </summary>
        public static string Status {
            get {
                return ResourceManager.GetString("Status", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status #{0}:.
        /// </summary>
        public static string Status__Tk0_ {
            get {
                return ResourceManager.GetString("Status__Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status {0}.
        /// </summary>
        public static string Status_Tk0_ {
            get {
                return ResourceManager.GetString("Status_Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status {0} [{1}].
        /// </summary>
        public static string Status_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("Status_Tk0__Tk1_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status 0.
        /// </summary>
        public static string Status0 {
            get {
                return ResourceManager.GetString("Status0", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status IDs with a value of above 239 have been removed, please review.
        /// </summary>
        public static string StatusIdsWithValueAbove239HaveBeenRemovedPleaseReview {
            get {
                return ResourceManager.GetString("StatusIdsWithValueAbove239HaveBeenRemovedPleaseReview", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status List.
        /// </summary>
        public static string StatusList {
            get {
                return ResourceManager.GetString("StatusList", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status List {0}.
        /// </summary>
        public static string StatusList_Tk0_ {
            get {
                return ResourceManager.GetString("StatusList_Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status List {0} [{1}].
        /// </summary>
        public static string StatusList_Tk0__Tk1_ {
            get {
                return ResourceManager.GetString("StatusList_Tk0__Tk1_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status List Members.
        /// </summary>
        public static string StatusListMembers {
            get {
                return ResourceManager.GetString("StatusListMembers", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status Lists.
        /// </summary>
        public static string StatusLists {
            get {
                return ResourceManager.GetString("StatusLists", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Status Update Destination cannot be set to an individual option if no Call List is assigned..
        /// </summary>
        public static string StatusUpdateDestinationCannotBeSetToAnIndividualOptionIfNoCallListAssigned {
            get {
                return ResourceManager.GetString("StatusUpdateDestinationCannotBeSetToAnIndividualOptionIfNoCallListAssigned", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to String Label {0}.
        /// </summary>
        public static string StringLabel_Tk0_ {
            get {
                return ResourceManager.GetString("StringLabel_Tk0_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Subscribed Cannot be Unsubscribed if Permanent .
        /// </summary>
        public static string SubscribedCannotBeUnsubscribedIfPermanent {
            get {
                return ResourceManager.GetString("SubscribedCannotBeUnsubscribedIfPermanent", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Subscribed with Priority, not allowed for Scan Groups.
        /// </summary>
        public static string SubscribedWithPriorityNotAllowedForScanGroups {
            get {
                return ResourceManager.GetString("SubscribedWithPriorityNotAllowedForScanGroups", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Switch Radio menu item is supported by firmware R01.14.07.0000 and later..
        /// </summary>
        public static string SwitchRadioMenuItemNotSupported {
            get {
                return ResourceManager.GetString("SwitchRadioMenuItemNotSupported", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to System ID:.
        /// </summary>
        public static string SystemId {
            get {
                return ResourceManager.GetString("SystemId", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to You have selected a system key directory that is invalid or does not exist, please select a new directory..
        /// </summary>
        public static string SystemKeyDirectoryInvalidOrDoesNotExists {
            get {
                return ResourceManager.GetString("SystemKeyDirectoryInvalidOrDoesNotExists", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to System Key File.
        /// </summary>
        public static string SystemKeyFile {
            get {
                return ResourceManager.GetString("SystemKeyFile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Garteno Advanced System Key.
        /// </summary>
        public static string GartenoAdvancedSystemKey {
            get {
                return ResourceManager.GetString("GartenoAdvancedSystemKey", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup {0} has encryption enabled but no encryption key set, Select a key name for the talkgroup or set the encryption to Off.
        /// </summary>
        public static string Talkgroup_Tk0_HasEncryptionEnabledButNoEncryptionKeySetSelectAKeyNameForTheTalkgroupOrSetTheEncrypti {
            get {
                return ResourceManager.GetString("Talkgroup_Tk0_HasEncryptionEnabledButNoEncryptionKeySetSelectAKeyNameForTheTalkgroupOr" +
                        "SetTheEncrypti", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup assignment for Channel: {0} in Zone: {2} has been set to Talkgroup: {4}.
        /// </summary>
        public static string TalkgroupAssignmentForChannel_InZone_HasBeenSetToTalkgroup_ {
            get {
                return ResourceManager.GetString("TalkgroupAssignmentForChannel_InZone_HasBeenSetToTalkgroup_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Id has been updated to the first value in the restriction range.
        /// </summary>
        public static string TalkgroupIdHasBeenUpdatedToFirstValueInRestrictionRange {
            get {
                return ResourceManager.GetString("TalkgroupIdHasBeenUpdatedToFirstValueInRestrictionRange", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Id not in range.
        /// </summary>
        public static string TalkgroupIdNotInRange {
            get {
                return ResourceManager.GetString("TalkgroupIdNotInRange", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Id: {0} is out of the range of the Talkgroup Id restriction: {1}.
        /// </summary>
        public static string TalkGroupIdOutOfTaskRange {
            get {
                return ResourceManager.GetString("TalkGroupIdOutOfTaskRange", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup In Zone Scan Group has Members with Different Trunking Channels.
        /// </summary>
        public static string TalkGroupInZoneScanGroupMembersHaveDifferentTrunkingChannels {
            get {
                return ResourceManager.GetString("TalkGroupInZoneScanGroupMembersHaveDifferentTrunkingChannels", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup List.
        /// </summary>
        public static string TalkgroupList {
            get {
                return ResourceManager.GetString("TalkgroupList", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup List {0} is being used by a Protected Trunking Profile {1}, you cannot select this talkgroup list.
        /// </summary>
        public static string TalkgroupList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisTalkgroupList {
            get {
                return ResourceManager.GetString("TalkgroupList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisTalkgroup" +
                        "List", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup List {0} is being used by an other profile, Cannot select this talkgroup list for a Protected Trunking Profile.
        /// </summary>
        public static string TalkgroupList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisTalkgroupListForAProtectedTrunkingProfile {
            get {
                return ResourceManager.GetString("TalkgroupList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisTalkgroupListForAProtectedTr" +
                        "unk" +
                        "ingProfile", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Lists.
        /// </summary>
        public static string TalkgroupLists {
            get {
                return ResourceManager.GetString("TalkgroupLists", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroups.
        /// </summary>
        public static string Talkgroups {
            get {
                return ResourceManager.GetString("Talkgroups", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Scan Groups are Not Supported in this database version. Select a different Scan Type for all affected groups before selecting OK..
        /// </summary>
        public static string TalkgroupScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsB {
            get {
                return ResourceManager.GetString("TalkgroupScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAf" +
                        "fectedGroupsB", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Talkgroup Scan Groups cannot contain conventional members in this database version. Select a different Scan Type for all affected groups before selecting OK..
        /// </summary>
        public static string TalkgroupScanGroupsCannotContainConventionalMembersInThisDatabaseVersion {
            get {
                return ResourceManager.GetString("TalkgroupScanGroupsCannotContainConventionalMembersInThisDatabaseVersion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to A Power 2x, Junction or Start Up Zone is set to analog signalling and tap in. However the audio source has been selected as microphone, and tap in is set to None. This will result in an error. To resolve this you must set either the audio source or the tap in field back to a supported setting..
        /// </summary>
        public static string TapInAudioSourceMismatch {
            get {
                return ResourceManager.GetString("TapInAudioSourceMismatch", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The target database is limited to 50 site list members per site list. Please delete some site list members and try again..
        /// </summary>
        public static string TargetDatabaseIsLimitedTo50SiteListMembersPerSiteListPleaseDeleteSomeSiteListMembersAndTryAgain {
            get {
                return ResourceManager.GetString("TargetDatabaseIsLimitedTo50SiteListMembersPerSiteListPleaseDeleteSomeSiteListMembersA" +
                        "ndTryAgain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The target database is limited to 70 control channels per profile. Please delete some control channels and try again..
        /// </summary>
        public static string TargetDatabaseIsLimitedTo70ControlChannelsPerProfilePleaseDeleteSomeControlChannelsAndTryAgain {
            get {
                return ResourceManager.GetString("TargetDatabaseIsLimitedTo70ControlChannelsPerProfilePleaseDeleteSomeControlChannelsAnd" +
                        "TryAgain", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Task Log.
        /// </summary>
        public static string TaskLog {
            get {
                return ResourceManager.GetString("TaskLog", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Tdma.
        /// </summary>
        public static string Tdma {
            get {
                return ResourceManager.GetString("Tdma", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Terminal Repeater cannot be set as a Left Selection Key Action unless Permit Repeater Operations is checked.
        /// </summary>
        public static string TerminalRepeaterCannotBeSetAsALeftSelectionKeyActionUnlessPermitRepeaterOperationsIsChecked {
            get {
                return ResourceManager.GetString("TerminalRepeaterCannotBeSetAsALeftSelectionKeyActionUnlessPermitRepeaterOperationsIsCh" +
                        "ecked", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Terminal Repeater cannot be set both as Digital I/O Action and as LSK Action..
        /// </summary>
        public static string TerminalRepeaterCannotBeSetBothAsDigitalIoActionAndLSKAction {
            get {
                return ResourceManager.GetString("TerminalRepeaterCannotBeSetBothAsDigitalIoActionAndLSKAction", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Terminal Repeater is not supported on LSK in this database version. Please select a different Left Selection Key option before selecting OK..
        /// </summary>
        public static string TerminalRepeaterIsNotSupportedOnLSKInThisDatabaseVersion {
            get {
                return ResourceManager.GetString("TerminalRepeaterIsNotSupportedOnLSKInThisDatabaseVersion", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Terminal Repeater Profiles Only Allowed if Permit Repeater Operations Is Checked.
        /// </summary>
        public static string TerminalRepeaterProfilesOnlyAllowedIfPermitRepeaterOperationsIsChecked {
            get {
                return ResourceManager.GetString("TerminalRepeaterProfilesOnlyAllowedIfPermitRepeaterOperationsIsChecked", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to *Terminal Repeater Records Have Been Modified, Please Review..
        /// </summary>
        public static string TerminalRepeaterRecordsHaveBeenModifiedPleaseReview {
            get {
                return ResourceManager.GetString("TerminalRepeaterRecordsHaveBeenModifiedPleaseReview", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} {1} does not have any rows..
        /// </summary>
        public static string The__DoesNotHaveAnyRows {
            get {
                return ResourceManager.GetString("The__DoesNotHaveAnyRows", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} {1} is not valid, ensure it exists..
        /// </summary>
        public static string The__IsNotValidEnsureItExists {
            get {
                return ResourceManager.GetString("The__IsNotValidEnsureItExists", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be a value in the range {1} - {2} or zero .
        /// </summary>
        public static string The_MustBeAValueInTheRange_Or_OrZero {
            get {
                return ResourceManager.GetString("The_MustBeAValueInTheRange_Or_OrZero", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be a value within the range {1} to {2} or exactly {3}.
        /// </summary>
        public static string The_MustBeAValueWithinTheRange_To_OrExactly_ {
            get {
                return ResourceManager.GetString("The_MustBeAValueWithinTheRange_To_OrExactly_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} part of an ANN dialled sequence must be in the range {1}-{2} when the fleet size is {3}.
        /// </summary>
        public static string The_PartOfAnAnnDialledSequenceMustBeInTheRange__WhenTheFleetSizeIs_ {
            get {
                return ResourceManager.GetString("The_PartOfAnAnnDialledSequenceMustBeInTheRange__WhenTheFleetSizeIs_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} and/or {1} is currently set to Aux, which is the GPS Port default, if you continue the {0} and/or {1} will be set to Mic, do you want to continue? .
        /// </summary>
        public static string The_Tk0_Andor_Tk1_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_Andor_Tk1_WillBeSe {
            get {
                return ResourceManager.GetString("The_Tk0_Andor_Tk1_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_Andor" +
                        "_Tk1_WillBeSe", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} Audio Source is set to Audio Tap In, but the Programmable IO - {1} Tap In is set to None. You must change the setting..
        /// </summary>
        public static string The_Tk0_AudioSourceIsSetToAudioTapInButTheProgrammableIo_Tk1_TapInIsSetToNoneYouMustChangeTheSetting {
            get {
                return ResourceManager.GetString("The_Tk0_AudioSourceIsSetToAudioTapInButTheProgrammableIo_Tk1_TapInIsSetToNoneYouMustCh" +
                        "angeTheSetting", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} cannot be changed because the dependent field, {1}, must have values of {2} or lower,.
        /// </summary>
        public static string The_Tk0_CannotBeChangedBecauseTheDependentField_Tk1_MustHaveValuesOf_Tk2_OrLower {
            get {
                return ResourceManager.GetString("The_Tk0_CannotBeChangedBecauseTheDependentField_Tk1_MustHaveValuesOf_Tk2_OrLower", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} cannot be greater than {1} for the chosen {2} value.
        /// </summary>
        public static string The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_Value {
            get {
                return ResourceManager.GetString("The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_Value", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} cannot be greater than {1} for the chosen {2} value. 
        ///Do you wish to continue and reset the {0} to its default value of {3}?.
        /// </summary>
        public static string The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_ValueDoYouWishToContinueAndResetThe_Tk0_ToItsDefaul {
            get {
                return ResourceManager.GetString("The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_ValueDoYouWishToContinueAndResetThe_T" +
                        "k0_ToItsDefaul", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} for Channel Block {1} - {2} must be no greater than {3}.
        /// </summary>
        public static string The_Tk0_ForChannelBlock_Tk1__Tk2_MustBeNoGreaterThan_Tk3_ {
            get {
                return ResourceManager.GetString("The_Tk0_ForChannelBlock_Tk1__Tk2_MustBeNoGreaterThan_Tk3_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} Function Key requires the {1} field under Alerts and Navigation to be set to Enabled-Implicit..
        /// </summary>
        public static string The_Tk0_FunctionKeyRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk1 {
            get {
                return ResourceManager.GetString("The_Tk0_FunctionKeyRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk1", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} is currently set to Aux, which is the GPS Port default, if you continue the {0} will be set to Mic, do you want to continue? .
        /// </summary>
        public static string The_Tk0_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_WillBeSetToMicDoYouWantToCon {
            get {
                return ResourceManager.GetString("The_Tk0_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_WillBeSetToMic" +
                        "DoYouWantToCon", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} Menu Item requires the Lone Worker Activation Type to be set to Enabled-Implicit..
        /// </summary>
        public static string The_Tk0_MenuItemRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk11 {
            get {
                return ResourceManager.GetString("The_Tk0_MenuItemRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk11", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be 0 because the {1} is 0 on row {2} .
        /// </summary>
        public static string The_Tk0_MustBe0BecauseThe_Tk1_Is0OnRow_Tk2_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBe0BecauseThe_Tk1_Is0OnRow_Tk2_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be 0 when {1} is {2} .
        /// </summary>
        public static string The_Tk0_MustBe0When_Tk1_Is_Tk2_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBe0When_Tk1_Is_Tk2_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be a value within the range {1} to {2} {3}.
        /// </summary>
        public static string The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to The {0} must be a value within the range {1} to {2} or {3} to {4}.
        /// </summary>
        public static string The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2_Or_Tk3_To_Tk4_ {
            get {
                return ResourceManager.GetString("The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2_Or_Tk3_To_Tk4_", resourceCulture);
            }
        }
    }
}
