namespace TerminalSupportSoftwareResources.Properties {
    public partial class Resources {

        public static string CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssign3WaySelectorToScanningAsAFunctionKeyOrMenuHasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotAssign3WaySelectorToTalkaroundAsAFunctionKeyHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssign3WaySelectorToTalkaroundAsAFunctionKeyHasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotAssignFunctionKeyToRepeaterTalkaroundAsThe3WaySelectorHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssignFunctionKeyToRepeaterTalkaroundAsThe3WaySelectorHasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotAssignFunctionKeyToScanningAsThe3WaySelectorHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssignFunctionKeyToScanningAsThe3WaySelectorHasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotAssignIndividualCallToTheLeftSelectionKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAny {
            get {
                return ResourceManager.GetString("CannotAssignIndividualCallToTheLeftSelectionKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAny", resourceCulture);
            }
        }

        public static string CannotAssignIndividualCallToTheScrollKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAnyChannelP {
            get {
                return ResourceManager.GetString("CannotAssignIndividualCallToTheScrollKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAnyChannelP", resourceCulture);
            }
        }

        public static string CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabled {
            get {
                return ResourceManager.GetString("CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabled", resourceCulture);
            }
        }

        public static string CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabledOr3WayIsSetToKeyLock {
            get {
                return ResourceManager.GetString("CannotAssignLockunlockKeypadToTheLeftSelectionKeyAsKeypadLockViaRskIsEnabledOr3WayIsSetToKeyLock", resourceCulture);
            }
        }

        public static string CannotAssignMenuToScanningAsThe3WaySelectorHasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotAssignMenuToScanningAsThe3WaySelectorHasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotAssignTalkgroupMenuToTheLeftSelectionKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined {
            get {
                return ResourceManager.GetString("CannotAssignTalkgroupMenuToTheLeftSelectionKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined", resourceCulture);
            }
        }

        public static string CannotAssignTalkgroupMenuToTheScrollKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined {
            get {
                return ResourceManager.GetString("CannotAssignTalkgroupMenuToTheScrollKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined", resourceCulture);
            }
        }

        public static string CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs {
            get {
                return ResourceManager.GetString("CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs", resourceCulture);
            }
        }

        public static string CannotAssignThe3WaySelectorToNetworkRepeaterModeLock {
            get {
                return ResourceManager.GetString("CannotAssignThe3WaySelectorToNetworkRepeaterModeLock", resourceCulture);
            }
        }

        public static string CannotAssignThe3WaySelectorToTalkaroundAndKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKe {
            get {
                return ResourceManager.GetString("CannotAssignThe3WaySelectorToTalkaroundAndKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKe", resourceCulture);
            }
        }

        public static string CannotAssignZoneScrollToTheLeftSelectionKeyAsOnlyOneZoneDefined {
            get {
                return ResourceManager.GetString("CannotAssignZoneScrollToTheLeftSelectionKeyAsOnlyOneZoneDefined", resourceCulture);
            }
        }

        public static string CannotAssignZoneScrollToTheScrollKeyAsOnlyOneZoneDefined {
            get {
                return ResourceManager.GetString("CannotAssignZoneScrollToTheScrollKeyAsOnlyOneZoneDefined", resourceCulture);
            }
        }

        public static string CannotChangeAssignmentTypeToConvChannelMustHaveVisibleChannel {
            get {
                return ResourceManager.GetString("CannotChangeAssignmentTypeToConvChannelMustHaveVisibleChannel", resourceCulture);
            }
        }

        public static string CannotChangeAssignmentTypeToConvGroupMustHaveAScanGroup {
            get {
                return ResourceManager.GetString("CannotChangeAssignmentTypeToConvGroupMustHaveAScanGroup", resourceCulture);
            }
        }

        public static string CannotChangeCallListToNoneWhenStatusUpdateIsAssignedToIndividual {
            get {
                return ResourceManager.GetString("CannotChangeCallListToNoneWhenStatusUpdateIsAssignedToIndividual", resourceCulture);
            }
        }

        public static string CannotChangeConventionalChannelToInZoneMemberAsMaximumHasBeenReached {
            get {
                return ResourceManager.GetString("CannotChangeConventionalChannelToInZoneMemberAsMaximumHasBeenReached", resourceCulture);
            }
        }

        public static string CannotChangeGroupTypeToVoteAsThisGroupContainsVoteMembers {
            get {
                return ResourceManager.GetString("CannotChangeGroupTypeToVoteAsThisGroupContainsVoteMembers", resourceCulture);
            }
        }

        public static string CannotChangeProfileTypeAsChannelIsScanMemberAndLimitReached {
            get {
                return ResourceManager.GetString("CannotChangeProfileTypeAsChannelIsScanMemberAndLimitReached", resourceCulture);
            }
        }

        public static string CannotChangeProfileTypeAsChannelsBelongingToThisProfileAreBeingUsedInTalkgroupScanning {
            get {
                return ResourceManager.GetString("CannotChangeProfileTypeAsChannelsBelongingToThisProfileAreBeingUsedInTalkgroupScanning", resourceCulture);
            }
        }

        public static string CannotChangeProfileTypeOfChannelAsAssignedToGroupAsPriority {
            get {
                return ResourceManager.GetString("CannotChangeProfileTypeOfChannelAsAssignedToGroupAsPriority", resourceCulture);
            }
        }

        public static string CannotChangeProfileTypeToNonTrunking {
            get {
                return ResourceManager.GetString("CannotChangeProfileTypeToNonTrunking", resourceCulture);
            }
        }

        public static string CannotChangeTheProfileAsTheChannelIsBeingUsedAsADynamicRegroupingChannel {
            get {
                return ResourceManager.GetString("CannotChangeTheProfileAsTheChannelIsBeingUsedAsADynamicRegroupingChannel", resourceCulture);
            }
        }

        public static string CannotChangeToATrunkingProfileBecauseThisChannelIsBeingUsedAsAnInzoneScanMember {
            get {
                return ResourceManager.GetString("CannotChangeToATrunkingProfileBecauseThisChannelIsBeingUsedAsAnInzoneScanMember", resourceCulture);
            }
        }

        public static string CannotChangeToVoteGroupInScanGroupAsMaximumHasBeenReached {
            get {
                return ResourceManager.GetString("CannotChangeToVoteGroupInScanGroupAsMaximumHasBeenReached", resourceCulture);
            }
        }

        public static string CannotChangeTrunkedChannelToInZoneMemberAsMaximumHasBeenReached {
            get {
                return ResourceManager.GetString("CannotChangeTrunkedChannelToInZoneMemberAsMaximumHasBeenReached", resourceCulture);
            }
        }

        public static string CannotCheckSubscribeAllSinceThereAreTooManySelectableSubscriptions {
            get {
                return ResourceManager.GetString("CannotCheckSubscribeAllSinceThereAreTooManySelectableSubscriptions", resourceCulture);
            }
        }

        public static string CannotConfigure_Tk0_ToUseHardwareFlowControlHardwareFlowControlIsAlreadyUsedFor_Tk1_ {
            get {
                return ResourceManager.GetString("CannotConfigure_Tk0_ToUseHardwareFlowControlHardwareFlowControlIsAlreadyUsedFor_Tk1_" +
                        "", resourceCulture);
            }
        }

        public static string CannotConfigure_Tk0_ToUseThe_Tk1_PortThe_Tk1_PortIsAlreadyUsedFor_Tk2_ {
            get {
                return ResourceManager.GetString("CannotConfigure_Tk0_ToUseThe_Tk1_PortThe_Tk1_PortIsAlreadyUsedFor_Tk2_" +
                        "", resourceCulture);
            }
        }

        public static string CannotContinueAsProfile_Tk0_HasItsSuAirInterfaceIpAddressTheSameAsThe_Tk1_ {
            get {
                return ResourceManager.GetString("CannotContinueAsProfile_Tk0_HasItsSuAirInterfaceIpAddressTheSameAsThe_Tk1_" +
                        "", resourceCulture);
            }
        }

        public static string CannotCreateWorkgroupSubscriptionsWhenNoWorkgroupAssignmentsExist {
            get {
                return ResourceManager.GetString("CannotCreateWorkgroupSubscriptionsWhenNoWorkgroupAssignmentsExist", resourceCulture);
            }
        }

        public static string CannotDeleteDataAcquisitionInputStateCodeAsInUse {
            get {
                return ResourceManager.GetString("CannotDeleteDataAcquisitionInputStateCodeAsInUse", resourceCulture);
            }
        }

        public static string CannotDeleteDataAcquisitionProfileAsInUse {
            get {
                return ResourceManager.GetString("CannotDeleteDataAcquisitionProfileAsInUse", resourceCulture);
            }
        }

        public static string CannotDeleteOnlyRecordInFleetRangeTable {
            get {
                return ResourceManager.GetString("CannotDeleteOnlyRecordInFleetRangeTable", resourceCulture);
            }
        }

        public static string CannotDeleteOtapProfileAsInUse {
            get {
                return ResourceManager.GetString("CannotDeleteOtapProfileAsInUse", resourceCulture);
            }
        }

        public static string CannotDeleteReportTriggerProfileAsInUse {
            get {
                return ResourceManager.GetString("CannotDeleteReportTriggerProfileAsInUse", resourceCulture);
            }
        }

        public static string CannotDeleteScanGroupUsedByThreeWaySelector {
            get {
                return ResourceManager.GetString("CannotDeleteScanGroupUsedByThreeWaySelector", resourceCulture);
            }
        }

        public static string CannotDeleteTheOnlyRecordInTheFleetStructureTableThereMustBeAtLeastOneDefined {
            get {
                return ResourceManager.GetString("CannotDeleteTheOnlyRecordInTheFleetStructureTableThereMustBeAtLeastOneDefined" +
                        "", resourceCulture);
            }
        }

        public static string CannotDeleteTransmissionTaggingProfileAsInUse {
            get {
                return ResourceManager.GetString("CannotDeleteTransmissionTaggingProfileAsInUse", resourceCulture);
            }
        }

        public static string CannotDisableChannelDisplayMenuItem {
            get {
                return ResourceManager.GetString("CannotDisableChannelDisplayMenuItem", resourceCulture);
            }
        }

        public static string CannotDisableOptionalExtensionsWhileGpsLogsIsEnabled {
            get {
                return ResourceManager.GetString("CannotDisableOptionalExtensionsWhileGpsLogsIsEnabled", resourceCulture);
            }
        }

        public static string CannotDisableP25Phase2OperationBecauseThereAreChannelsOfType_ {
            get {
                return ResourceManager.GetString("CannotDisableP25Phase2OperationBecauseThereAreChannelsOfType_", resourceCulture);
            }
        }

        public static string CannotDisablePppWhileTcpIpPortsExist {
            get {
                return ResourceManager.GetString("CannotDisablePppWhileTcpIpPortsExist", resourceCulture);
            }
        }

        public static string CannotDisablePttPressCallSetupWhenDisplayLastDialedCallIsOnPtt {
            get {
                return ResourceManager.GetString("CannotDisablePttPressCallSetupWhenDisplayLastDialedCallIsOnPtt", resourceCulture);
            }
        }

        public static string CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyIsSetToAKeypadLockAction {
            get {
                return ResourceManager.GetString("CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyIsSetToAKeypadLockAction", resourceCulture);
            }
        }

        public static string CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyOr3WaySelectorIsSetToAKeypadLockAction {
            get {
                return ResourceManager.GetString("CannotEnableKeypadLockViaRskBecauseLeftSelectionKeyOr3WaySelectorIsSetToAKeypadLockAction" +
                        "", resourceCulture);
            }
        }

        public static string CanNotExceed_Tk0_ControlChannelsAccrossAllLists {
            get {
                return ResourceManager.GetString("CanNotExceed_Tk0_ControlChannelsAccrossAllLists", resourceCulture);
            }
        }

        public static string CanNotExceed_Tk0_RepeaterChannelsAccrossAllProfiles {
            get {
                return ResourceManager.GetString("CanNotExceed_Tk0_RepeaterChannelsAccrossAllProfiles", resourceCulture);
            }
        }

        public static string CannotFindTwoToneSignallingSystemForNetworkRecord_Tk0 {
            get {
                return ResourceManager.GetString("CannotFindTwoToneSignallingSystemForNetworkRecord_Tk0", resourceCulture);
            }
        }

        public static string CannotHaveABandwidthOtherThan25KhzIfModulationUsedIsThsdAt192kbps {
            get {
                return ResourceManager.GetString("CannotHaveABandwidthOtherThan25KhzIfModulationUsedIsThsdAt192kbps", resourceCulture);
            }
        }

        public static string CannotHaveAllPositionsSetToEnableViaThreeWaySelector {
            get {
                return ResourceManager.GetString("CannotHaveAllPositionsSetToEnableViaThreeWaySelector", resourceCulture);
            }
        }

        public static string CannotHaveDtmfOverdialAndTiaOverdial {
            get {
                return ResourceManager.GetString("CannotHaveDtmfOverdialAndTiaOverdial", resourceCulture);
            }
        }

        public static string CannotHaveNumAndPrefixIdent {
            get {
                return ResourceManager.GetString("CannotHaveNumAndPrefixIdent", resourceCulture);
            }
        }

        public static string CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime {
            get {
                return ResourceManager.GetString("CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime" +
                        "", resourceCulture);
            }
        }

        public static string CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime {
            get {
                return ResourceManager.GetString("CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime" +
                        "", resourceCulture);
            }
        }

        public static string CannotOpenFileInvaildFilename {
            get {
                return ResourceManager.GetString("CannotOpenFileInvaildFilename", resourceCulture);
            }
        }

        public static string CannotPasteDataWillNotFitInMatrix {
            get {
                return ResourceManager.GetString("CannotPasteDataWillNotFitInMatrix", resourceCulture);
            }
        }

        public static string CannotPasteInvalidData {
            get {
                return ResourceManager.GetString("CannotPasteInvalidData", resourceCulture);
            }
        }

        public static string CannotProgramRadioDueToNewtworkWithAllWorkGroupsHidden {
            get {
                return ResourceManager.GetString("CannotProgramRadioDueToNewtworkWithAllWorkGroupsHidden", resourceCulture);
            }
        }

        public static string CannotProgramRadioDueToTaskRestrictions {
            get {
                return ResourceManager.GetString("CannotProgramRadioDueToTaskRestrictions", resourceCulture);
            }
        }

        public static string CannotRemovePresetCallDueToSixteenWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemovePresetCallDueToSixteenWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveTrunkedNetworkDueToCrossNetworkAssignments {
            get {
                return ResourceManager.GetString("CannotRemoveTrunkedNetworkDueToCrossNetworkAssignments", resourceCulture);
            }
        }

        public static string CannotRemoveTrunkedNetworkDueToThreeWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemoveTrunkedNetworkDueToThreeWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupAsAssignedAsEmergencyWorkgroup {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupAsAssignedAsEmergencyWorkgroup", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupAsAssignedAsGpsWorkgroup {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupAsAssignedAsGpsWorkgroup", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupDueToCrossNetworkAssignments {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupDueToCrossNetworkAssignments", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupDueToSixteenWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupDueToSixteenWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupDueToThreeWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupDueToThreeWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveWorkgroupDueToWorkgroupSubscriptions {
            get {
                return ResourceManager.GetString("CannotRemoveWorkgroupDueToWorkgroupSubscriptions", resourceCulture);
            }
        }

        public static string CannotRemoveZoneAsAssignedAsGpsZone {
            get {
                return ResourceManager.GetString("CannotRemoveZoneAsAssignedAsGpsZone", resourceCulture);
            }
        }

        public static string CannotRemoveZoneDueToCrossNetworkAssignments {
            get {
                return ResourceManager.GetString("CannotRemoveZoneDueToCrossNetworkAssignments", resourceCulture);
            }
        }

        public static string CannotRemoveZoneDueToSixteenWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemoveZoneDueToSixteenWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveZoneDueToThreeWaySelectorAssignment {
            get {
                return ResourceManager.GetString("CannotRemoveZoneDueToThreeWaySelectorAssignment", resourceCulture);
            }
        }

        public static string CannotRemoveZoneDueToWorkgroupSubscription {
            get {
                return ResourceManager.GetString("CannotRemoveZoneDueToWorkgroupSubscription", resourceCulture);
            }
        }

        public static string CannotSelectEncryptionFunctionKeyAs3WaySelectorhasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotSelectEncryptionFunctionKeyAs3WaySelectorhasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotSelectEncryptionMenuAs3WaySelectorhasAlreadyBeenAssigned {
            get {
                return ResourceManager.GetString("CannotSelectEncryptionMenuAs3WaySelectorhasAlreadyBeenAssigned", resourceCulture);
            }
        }

        public static string CannotSet_Tk0_Unless_Tk1_IsChecked {
            get {
                return ResourceManager.GetString("CannotSet_Tk0_Unless_Tk1_IsChecked", resourceCulture);
            }
        }

        public static string CannotSet16WaySelectorToPresetCallAsAtLeastOneNetworkHasNoPresetCalls {
            get {
                return ResourceManager.GetString("CannotSet16WaySelectorToPresetCallAsAtLeastOneNetworkHasNoPresetCalls", resourceCulture);
            }
        }

        public static string CannotSet16WaySelectorToWorkgroupsAsAtLeastOneNetworkHasNoVisibleWorkgroups {
            get {
                return ResourceManager.GetString("CannotSet16WaySelectorToWorkgroupsAsAtLeastOneNetworkHasNoVisibleWorkgroups", resourceCulture);
            }
        }

        public static string CannotSet16WaySelectorToZonesAndWorkgroupsAsAtLeastOneNetworkHasNoAssignments {
            get {
                return ResourceManager.GetString("CannotSet16WaySelectorToZonesAndWorkgroupsAsAtLeastOneNetworkHasNoAssignments", resourceCulture);
            }
        }

        public static string CannotSetChannelToHiddenItIsUsedByZone_tk0_Workgroup_tk1_ {
            get {
                return ResourceManager.GetString("CannotSetChannelToHiddenItIsUsedByZone_tk0_Workgroup_tk1_", resourceCulture);
            }
        }

        public static string CannotSetConfidenceTonesLevelTo_BecauseFunctionKeyOrMenuAssignedToKeypressTones {
            get {
                return ResourceManager.GetString("CannotSetConfidenceTonesLevelTo_BecauseFunctionKeyOrMenuAssignedToKeypressTones" +
                        "", resourceCulture);
            }
        }

        public static string CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T {
            get {
                return ResourceManager.GetString("CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T" +
                        "", resourceCulture);
            }
        }

        public static string CannotSetProgrammableIoPin_Tk0_To_Tk1_AsFunctionKey_Tk2_IsUnassigned {
            get {
                return ResourceManager.GetString("CannotSetProgrammableIoPin_Tk0_To_Tk1_AsFunctionKey_Tk2_IsUnassigned", resourceCulture);
            }
        }

        public static string CannotSetProgrammableIoPin_Tk0_To_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnable {
            get {
                return ResourceManager.GetString("CannotSetProgrammableIoPin_Tk0_To_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnable" +
                        "", resourceCulture);
            }
        }

        public static string CannotSetProgrammableIoPin0To1ThisSettingRequiresFuctionKeyDefined {
            get {
                return ResourceManager.GetString("CannotSetProgrammableIoPin0To1ThisSettingRequiresFuctionKeyDefined", resourceCulture);
            }
        }

        public static string CannotUnassignFunction_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_ {
            get {
                return ResourceManager.GetString("CannotUnassignFunction_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_", resourceCulture);
            }
        }

        public static string CannotUnassignFunctionKey_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_ {
            get {
                return ResourceManager.GetString("CannotUnassignFunctionKey_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_", resourceCulture);
            }
        }

        public static string CannotUncheck_Tk0_If_Tk1_GpsHasValueOf0Or_Tk2_ {
            get {
                return ResourceManager.GetString("CannotUncheck_Tk0_If_Tk1_GpsHasValueOf0Or_Tk2_", resourceCulture);
            }
        }

        public static string CannotUncheckIfPriorityScanOptionIsSetToOperatorSelectable {
            get {
                return ResourceManager.GetString("CannotUncheckIfPriorityScanOptionIsSetToOperatorSelectable", resourceCulture);
            }
        }

        public static string CannotUncheckPermitRepeaterOperationsIfAtLeastOneTerminalRepeaterProfileExists {
            get {
                return ResourceManager.GetString("CannotUncheckPermitRepeaterOperationsIfAtLeastOneTerminalRepeaterProfileExists" +
                        "", resourceCulture);
            }
        }

        public static string CannotUnsetAutoManualModeFunctionKeyIfProgIOAssigned {
            get {
                return ResourceManager.GetString("CannotUnsetAutoManualModeFunctionKeyIfProgIOAssigned", resourceCulture);
            }
        }

        public static string CannotValidateTheDedicatedEmergencyChannelForChannelProfile_Tk0__Tk1_PleaseResetTheEmergencyChannelF {
            get {
                return ResourceManager.GetString("CannotValidateTheDedicatedEmergencyChannelForChannelProfile_Tk0__Tk1_PleaseResetTheEmergencyChannelF" +
                        "", resourceCulture);
            }
        }

        public static string CannotValidateTheDedicatedEmergencyChannelForNetwork_Tk0__Tk1_PleaseResetTheEmergencyChannelForNetwo {
            get {
                return ResourceManager.GetString("CannotValidateTheDedicatedEmergencyChannelForNetwork_Tk0__Tk1_PleaseResetTheEmergencyChannelForNetwo" +
                        "", resourceCulture);
            }
        }

        public static string CanProtectRW {
            get {
                return ResourceManager.GetString("CanProtectRW", resourceCulture);
            }
        }

        public static string CantDisableFieldRequiredForTransmissionTrunking {
            get {
                return ResourceManager.GetString("CantDisableFieldRequiredForTransmissionTrunking", resourceCulture);
            }
        }

        public static string CBypassOut {
            get {
                return ResourceManager.GetString("CBypassOut", resourceCulture);
            }
        }

        public static string Ccdi {
            get {
                return ResourceManager.GetString("Ccdi", resourceCulture);
            }
        }

        public static string Ch_Tk0_ {
            get {
                return ResourceManager.GetString("Ch_Tk0_", resourceCulture);
            }
        }

        public static string ChangeModeAssignedToAFunctionKey {
            get {
                return ResourceManager.GetString("ChangeModeAssignedToAFunctionKey", resourceCulture);
            }
        }

        public static string ChangeModeMenuItemChecked {
            get {
                return ResourceManager.GetString("ChangeModeMenuItemChecked", resourceCulture);
            }
        }

        public static string ChangingAnnNumberingModelWillResultInRemovalOfDataFromTheFleetStructureGridGroupMembershipAndAnnInte {
            get {
                return ResourceManager.GetString("ChangingAnnNumberingModelWillResultInRemovalOfDataFromTheFleetStructureGridGroupMembershipAndAnnInte" +
                        "", resourceCulture);
            }
        }

        public static string ChangingAssignmentTypeWillAffectOtherDataDoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingAssignmentTypeWillAffectOtherDataDoYouWishToContinue", resourceCulture);
            }
        }

        public static string ChangingChannelsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue {
            get {
                return ResourceManager.GetString("ChangingChannelsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue" +
                        "", resourceCulture);
            }
        }

        public static string ChangingChannelTypesWillResetSignallingForThisAddressBookEntryToNone {
            get {
                return ResourceManager.GetString("ChangingChannelTypesWillResetSignallingForThisAddressBookEntryToNone", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridAndGroupMembershipGridDoYou {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridAndGroupMembershipGridDoYou" +
                        "", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridDoYouWantToContinue {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridDoYouWantToContinue" +
                        "", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetStructureGridAndGroupMembershipGridDoYou {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetStructureGridAndGroupMembershipGridDoYou" +
                        "", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemesWillResultInRemovalOfDataFromTheGroupMembershipGridDoYouWantToContinue {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemesWillResultInRemovalOfDataFromTheGroupMembershipGridDoYouWantToContinue" +
                        "", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemeWillClearNokiaDetailsForAddressBook {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemeWillClearNokiaDetailsForAddressBook", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemeWillClearNumberDetailsForAddressBook {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemeWillClearNumberDetailsForAddressBook", resourceCulture);
            }
        }

        public static string ChangingDiallingSchemeWillDeleteAnyIndividualOrGroupAssignments {
            get {
                return ResourceManager.GetString("ChangingDiallingSchemeWillDeleteAnyIndividualOrGroupAssignments", resourceCulture);
            }
        }

        public static string ChangingGroupsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue {
            get {
                return ResourceManager.GetString("ChangingGroupsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue" +
                        "", resourceCulture);
            }
        }

        public static string ChangingThe_Tk0_ToFreeformWillClearThe_Tk1__Tk2_Sequence_Tk3_DoYouWishToContinue {
            get {
                return ResourceManager.GetString("ChangingThe_Tk0_ToFreeformWillClearThe_Tk1__Tk2_Sequence_Tk3_DoYouWishToContinue" +
                        "", resourceCulture);
            }
        }

        public static string ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsExceptAddressBookEntries {
            get {
                return ResourceManager.GetString("ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsExceptAddressBookEntries" +
                        "", resourceCulture);
            }
        }

        public static string ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsThosePerchannelPttSignallin {
            get {
                return ResourceManager.GetString("ChangingThe_Tk0_WillResetTheFollowingAnyAssociatedSignallingPresetsSuchAsThosePerchannelPttSignallin" +
                        "", resourceCulture);
            }
        }
    }
}
