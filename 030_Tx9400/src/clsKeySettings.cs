/*
 * Tier-specific function key handling on top of T8200.clsKeySettingsBase. ValidateFunctionKeys
 * screens a chosen action in order: hidden actions outside alpha and tri-mode builds, then voice
 * annunciation actions while voice annunciation is off, then the base class's multi-key rules. The
 * head and torso combo methods turn stored programmable actions back into function key values.
 * GetFKActionsFromVirtual goes the other way, expanding one function key value into four raw
 * action slots; it fills slot 2 itself and passes Bluetooth and PTT keys to the shared local-tier
 * helpers. OnPostReadProcessing rebuilds the function keys from head and torso data after a read.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Types;
using TM9000;
using T8200;
using TerminalSupportSoftwareResources;
using XpaCore;
using Properties = TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using XpaGlobals;
using CommonTier = XpaCore.CommonTier;

namespace Tx9400
{
    public class clsKeySettings : T8200.clsKeySettingsBase
    {
        /// <summary>
        /// Reports the external PTT 1 and programmable PTT actions to the base class as its unique
        /// function key actions.
        /// </summary>
        protected override IEnumerable<int> UniqueFunctionKeyActions
        {
            get { return (new []{ (int)pcapps_functionKey_t.PCAPPS_FK_EXTERNAL_PTT_1,
                                (int)pcapps_functionKey_t.PCAPPS_FK_PROGRAMMABLE_PTT,       
                                (int)pcapps_functionKey_t.PCAPPS_FK_EXTERNAL_PTT_1,
                                (int)pcapps_functionKey_t.PCAPPS_FK_PROGRAMMABLE_PTT }); }
        }

        /// <summary>
        /// ValidateFunctionKeys refuses these actions unless the build is alpha or the tier is a
        /// tri-mode programming tier, yet GetHeadFnKeyCombo and GetFKActionsFromVirtual still map
        /// both.
        /// </summary>
        private readonly IEnumerable<pcapps_functionKey_t> _unsupportedActions = new pcapps_functionKey_t[]
        {
            pcapps_functionKey_t.pcapps_controlChannelHomeChannelIndicator,
            pcapps_functionKey_t.pcapps_controlChannelRescanningChannelIndicator,
        };

        public bool ValidateFunctionKeys(Itier tier, string strUIID, object vntValue, int lngRecordNr)
        {
            // All three conditions must hold for a refusal: not an alpha build, not a tri-mode
            // tier, and the value is one of the unsupported actions. The message then shows that
            // action's label.
            if (!tier.Messenger.IsAlphaBuild && !CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName)
                && _unsupportedActions.Contains((pcapps_functionKey_t)vntValue))
            {
                string actionLabel = GetFunctionKeyLabel(tier.CurrentProvider, (pcapps_functionKey_t)Convert.ToInt32(vntValue));
                tier.Messenger.MsgBox(Properties.Resources.FunctionKeyActionNotCurrentlySupported, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, actionLabel);
                return false;
            }

            // When the first voice annunciation record reads 0, any action the voice annunciation
            // helper recognises is refused with a prompt to enable voice annunciations.
            if (tier.CurrentProvider.get_Field(XpaPublicTable.DSDBM_VOICE_ANNUNCIATION.ToString()).get_ValueLong(XpaGlobalField.DSDBM_FIRST_RECORD) == 0
                && TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationFunctionKeyAction((pcapps_functionKey_t)vntValue))
            {
                tier.Messenger.MsgBox(Properties.Resources.OptionCannotBeSelectedEnableVoiceAnnunciationsTryAgain, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // The base class's multi-key rules run only after the tier-specific checks pass, so
            // their messages never appear for an action already refused above.
            if (!ValidateMultipleKeyRules(tier.Messenger, tier.CurrentProvider, strUIID, Convert.ToInt32(vntValue)))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Regenerates the function keys from head and torso data after a read, and reports success
        /// whatever the generation did.
        /// </summary>
        public bool OnPostReadProcessing(Itier tier)
        {
            GenerateFunctionKeysFromHeadAndTorso(tier, false);
            return true;
        }

        /// <summary>
        /// Maps the head action found through the short-press pointer and lngMode to a function
        /// key. A head action outside the five cases leaves PCAPPS_FK_NONE with parameters "0" and
        /// 0.
        /// </summary>
        public override CommonTier.FunctionKeyComboData GetHeadFnKeyCombo(IdbItem tblHeadFnProxy, IdbItem tblHeadProgAction,
                    int lngShortPress, int lngLongPress, int lngUp, int lngDown, int lngRec, int lngMode)
        {
            CommonTier.FunctionKeyComboData objData = new CommonTier.FunctionKeyComboData();
            objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_NONE;
            objData.strParam1 = "0";
            objData.lngParam2 = 0;
            uicmpa_uiProgrammableActionType_t enumHeadAction = GetHeadActionFromPointer(tblHeadFnProxy, tblHeadProgAction,
                                                                    lngShortPress, lngMode).headAction;
            // Each case reverses the matching head-action case in GetFKActionsFromVirtual. For
            // example, pcapps_controlChannelBeacon is written as uicmpa_controlHomeChannel and
            // read back here as the beacon key.
            switch (enumHeadAction)
            {
                case uicmpa_uiProgrammableActionType_t.uicmpa_controlHomeChannel:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.pcapps_controlChannelBeacon;
                    break;
                case uicmpa_uiProgrammableActionType_t.uicmpa_controlRescanChannel:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.pcapps_controlChannelScan;
                    break;
                case uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE;
                    break;
                case uicmpa_uiProgrammableActionType_t.uicmpa_indicatorControlChannelCurrent:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.pcapps_controlChannelRescanningChannelIndicator;
                    break;
                case uicmpa_uiProgrammableActionType_t.uicmpa_indicatorControlChannelHome:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.pcapps_controlChannelHomeChannelIndicator;
                    break;
            }
            return objData;
        }
        public override CommonTier.FunctionKeyComboData GetTorsoFnKeyCombo(Itier objTier, IdbPartition objTorsoPart,
                    IdbItem tblHeadFnProxy, IdbItem tblTorsoFnProxy,
                    int lngShortPress, int lngLongPress, int lngUp, int lngDown, int lngRec, int lngMode)
        {
            // Unlike GetHeadFnKeyCombo, this does not preset fkcFunctionKeyCombo, so when neither
            // the short-press nor the up action matches, the key keeps the default of a new
            // FunctionKeyComboData.
            CommonTier.FunctionKeyComboData objData = new CommonTier.FunctionKeyComboData();
            objData.strParam1 = "0";
            objData.lngParam2 = 0;
            CommonTier.FunctionKeyRawData objShortPress = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy,
                                                              lngShortPress, lngMode);
            CommonTier.FunctionKeyRawData objUp = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy,
                                                      lngUp, lngMode);
            uicmpa_radioProgrammableActionType_t enumUpAction = objUp.torsoAction;
            uicmpa_radioProgrammableActionType_t enumShortAction = objShortPress.torsoAction;
            if (enumShortAction == uicmpa_radioProgrammableActionType_t.uicmpa_torsoUnitIdDisplayChange)
            {
                objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.pcapps_displayUnitId;
            }
            // The up action is checked after the short-press action, so when both match, the
            // up-action key (external PTT 1 or programmable PTT) overwrites pcapps_displayUnitId.
            switch (enumUpAction)
            {
                case uicmpa_radioProgrammableActionType_t.uicmpa_torsoRecentCalls:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_EXTERNAL_PTT_1;
                    break;
                case uicmpa_radioProgrammableActionType_t.uicmpa_torsoNewCallAlertPresetDefined:
                    objData.fkcFunctionKeyCombo = (int)pcapps_functionKey_t.PCAPPS_FK_PROGRAMMABLE_PTT;
                    break;
            }
            return objData;
        }

        /// <summary>
        /// Every one of the four slots starts as nullRawAction(). The head-action cases set only
        /// slot 2, and a key outside the switch returns four null slots.
        /// </summary>
        public override CommonTier.FunctionKeyRawData[] GetFKActionsFromVirtual(Itier objTier, Iprovider objProvider,
                    IdbField fldFk, IdbField fldParam1, IdbField fldParam2,
                    IdbItem tblAnnunciators, int lngRec, rdclcm_uiOpMode_t opMode)
        {
            CommonTier.FunctionKeyRawData[] arrActions = new CommonTier.FunctionKeyRawData[4];
            for (int i = 0; i <= 3; i++)
                arrActions[i] = nullRawAction();

            pcapps_functionKey_t eFk = (pcapps_functionKey_t)fldFk.get_ValueLong();
            switch (eFk)
            {
                case pcapps_functionKey_t.pcapps_controlChannelBeacon:
                    arrActions[2].actionType = rdclcm_proxyActionType_t.rdclcm_pactHeadAction;
                    arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_controlHomeChannel;
                    // The label list is indexed by the function key's numeric value, so for this
                    // opMode it must hold an entry at that position.
                    arrActions[2].Label = FunctionKeyComboLabels(fldFk, opMode)[(int)eFk];
                    break;
                case pcapps_functionKey_t.pcapps_controlChannelScan:
                    arrActions[2].actionType = rdclcm_proxyActionType_t.rdclcm_pactHeadAction;
                    arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_controlRescanChannel;
                    arrActions[2].Label = FunctionKeyComboLabels(fldFk, opMode)[(int)eFk];
                    break;
                case pcapps_functionKey_t.pcapps_displayUnitId:
                    // Bluetooth and PTT keys are expanded by the shared local-tier helpers, which
                    // receive the slot array and this instance.
                    TierSupport.gobjLocalTier.Bluetooth.GetFunctionKeyActionsFromVirtual(fldFk, opMode, (int) eFk, arrActions, this);
                    break;
                case pcapps_functionKey_t.pcapps_controlChannelRescanningChannelIndicator:
                    arrActions[2].actionType = rdclcm_proxyActionType_t.rdclcm_pactHeadAction;
                    arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_indicatorControlChannelCurrent;
                    arrActions[2].Label = FunctionKeyComboLabels(fldFk, opMode)[(int) eFk];
                    break;
                case pcapps_functionKey_t.pcapps_controlChannelHomeChannelIndicator:
                    arrActions[2].actionType = rdclcm_proxyActionType_t.rdclcm_pactHeadAction;
                    arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.uicmpa_indicatorControlChannelHome;
                    arrActions[2].Label = FunctionKeyComboLabels(fldFk, opMode)[(int) eFk];
                    break;
                case pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE:
                    arrActions[2].actionType = rdclcm_proxyActionType_t.rdclcm_pactHeadAction;
                    arrActions[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE;
                    arrActions[2].Label = FunctionKeyComboLabels(fldFk, opMode)[(int)eFk];
                    break;
                case pcapps_functionKey_t.PCAPPS_FK_EXTERNAL_PTT_1:
                    TierSupport.gobjLocalTier.Ptt.GetRawFunctionKeyActionForExternalPTT1(fldFk, opMode, (int)eFk, arrActions, this);
                    break;
                case pcapps_functionKey_t.PCAPPS_FK_PROGRAMMABLE_PTT:
                    TierSupport.gobjLocalTier.Ptt.GetRawFunctionKeyActionForProgrammablePtt(fldFk, opMode, (int)eFk, arrActions, this);
                    break;
            }
            return arrActions;
        }

        /// <summary>
        /// Accepts every left selection key value for this tier.
        /// </summary>
        protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, int newValue)
        {
            return true;
        }
    }
}
