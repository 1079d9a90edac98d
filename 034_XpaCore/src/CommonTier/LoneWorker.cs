/*
 * Reads and checks lone worker settings held in the lone worker item, where each record is tagged
 * by a type field as conventional/P25 (0) or trunked (1). Most methods first find a side's record
 * with the two record-number lookups, then read that record's startup, monitoring or dial string
 * type fields. The transform pair copies the shared emergency type to and from a per-side UI
 * field. The final-validate and validate methods show an exclamation message through the tier
 * messenger and return false on the first broken rule. The compatibility methods adjust records or
 * values when moving between database versions or tiers.
 */
using System;
using System.Linq;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public class LoneWorker
    {
        public int GetRecordNumber(Iprovider provider, bool isTrunked)
        {
            if (isTrunked)
            {
                return GetTrunkedRecordNumber(provider);
            }
            return GetConventionalOrP25RecordNumber(provider);
        }

        public int GetTrunkedRecordNumber(Iprovider provider)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];
            // Without the type field no record is tagged, so the trunked side falls back to record
            // 1.
            if (!lweItem.Fields.Exists(database.cUI_CH_LONEWORKER_F7_CONVENTIONAL_OR_TRUNKED))
            {
                return 1;
            }

            IdbField typeField = lweItem.Fields[database.cUI_CH_LONEWORKER_F7_CONVENTIONAL_OR_TRUNKED];
            // With records 0, 1 and 2 tagged 0, 1 and 1, the result is 1, the first match in
            // RecordNumbers order; if no record is tagged 1 the result is still 1.
            var trunkedRecords = lweItem.RecordNumbers.Where(record => typeField.get_ValueLong(record) == 1);
            return trunkedRecords.Any() ? trunkedRecords.First() : 1;
        }

        public int GetConventionalOrP25RecordNumber(Iprovider provider)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];
            // Mirrors the trunked lookup, using type value 0 and default record 0.
            if (!lweItem.Fields.Exists(database.cUI_CH_LONEWORKER_F7_CONVENTIONAL_OR_TRUNKED))
            {
                return 0;
            }

            IdbField typeField = lweItem.Fields[database.cUI_CH_LONEWORKER_F7_CONVENTIONAL_OR_TRUNKED];
            var convRecords = lweItem.RecordNumbers.Where(record => typeField.get_ValueLong(record) == 0);
            return convRecords.Any() ? convRecords.First() : 0;
        }

        public void TransformToUi(Iprovider provider, string uiid, int recordNumber)
        {
            IdbItem lw = provider.Items[database.cUI_CH_LONEWORKER];

            // Copies the shared emergency type into the conventional/P25 UI field only when the UI
            // id names that field and the record is the conventional/P25 record; any other UI id
            // or record leaves the data unchanged.
            if (uiid == "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25" &&
                recordNumber == GetConventionalOrP25RecordNumber(provider))
            {
                lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25"].set_ValueLong(recordNumber,
                    lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].get_ValueLong(recordNumber));
            }

            if (uiid == "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED"
                && recordNumber == GetTrunkedRecordNumber(provider))
            {
                lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED"].set_ValueLong(recordNumber,
                    lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].get_ValueLong(recordNumber));
            }
        }

        public void TransformFromUi(Iprovider provider, string uiid, int recordNumber)
        {
            IdbItem lw = provider.Items[database.cUI_CH_LONEWORKER];

            // Reverse of TransformToUi: under the same UI id and record conditions, the edited
            // per-side value is written back to the shared emergency type field.
            if (uiid == "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25" &&
                recordNumber == GetConventionalOrP25RecordNumber(provider))
            {
                lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].set_ValueLong(recordNumber,
                    lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25"].get_ValueLong(recordNumber));
            }

            if (uiid == "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED"
                && recordNumber == GetTrunkedRecordNumber(provider))
            {
                lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].set_ValueLong(recordNumber,
                    lw.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED"].get_ValueLong(recordNumber));
            }
        }

        /// <summary>
        /// This checks if lone worker is set to send dialstring for any trunked record
        /// </summary>
        public virtual bool IsLoneworkerDialStringEnabled(Iprovider provider)
        {
            // Uses the first trunked record found by lookup; the startup check and the dial string
            // type check both read that record.
            int trunkedRecNo = GetRecordNumber(provider, true);
            return IsLoneWorkerOn(provider, trunkedRecNo) && IsTrunkedLoneWorkerSetToDialString(provider);
        }

        public virtual bool IsLoneworkerStatusAvailable(Iprovider provider, int networkRecordNumber)
        {
            // The typed row is always the conventional/P25 record; only the network record comes
            // from the caller.
            DSDBM_LONEWORKER_CONFIGURATIONRow loneWorkerRow = provider.Torso().DSDBM_LONEWORKER_CONFIGURATION[GetConventionalOrP25RecordNumber(provider)];

            // All three must hold: startup is non-zero, the emergency type is dial string, and
            // status update transmit is enabled on the given network.
            return loneWorkerRow.DSDBM_LONEWORKER_STARTUP != 0
                   && GetConvOrP25LoneWorkerEmergencyType(loneWorkerRow, provider.TierName) == uichlw_loneworkerEmergencyType_t.uichlw_LE_DIAL_STRING
                   && provider.Torso().DSDBM_NETWORKS[networkRecordNumber].DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE == dsdbm_enable_t.DSDBM_ENABLED;
        }

        private uichlw_loneworkerEmergencyType_t GetConvOrP25LoneWorkerEmergencyType(DSDBM_LONEWORKER_CONFIGURATIONRow loneWorkerRow, string tierName)
        {
            // DMR programming tiers keep the conventional/P25 emergency type in its own column;
            // other tiers read the shared emergency type column.
            return CommonGlobals.IsDmrProgTier(tierName)
                       ? loneWorkerRow.DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25
                       : loneWorkerRow.DSDBM_LONEWORKER_EMERGENCY_TYPE;
        }

        public bool IsLoneWorkerOn(Iprovider provider, int recordNumber)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];
            // Only a startup value of zero reads as off; any other value, including selectable,
            // counts as on.
            if (lweItem.Fields[database.cUI_CH_LONEWORKER_F2_STARTUP].get_ValueLong(recordNumber) == 0)
            {
                return false;    
            }
            return true;
        }

        public bool IsLoneWorkerSelectable(Iprovider provider, int recordNumber)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];
            // Stricter than IsLoneWorkerOn, because only the selectable startup value returns
            // true.
            return lweItem.Fields[database.cUI_CH_LONEWORKER_F2_STARTUP].get_ValueLong(recordNumber) == (int)uichlw_loneworkerStartup_t.uichlw_SELECTABLE;
        }

        public bool IsRetryAttemptsEnabled(Iprovider provider, int recordNumber)
        {
            if (!IsLoneWorkerOn(provider, recordNumber))
            {
                return false;
            }

            // The passed record only gates the on check; the dial string type is always read from
            // the trunked record, whatever record was passed.
            return IsTrunkedLoneWorkerSetToDialString(provider);
        }

        public bool IsErrorRetryPeriodEnabled(Iprovider provider, int recordNumber)
        {
            if (!IsLoneWorkerOn(provider, recordNumber))
            {
                return false;
            }

            // Same rule as IsRetryAttemptsEnabled, so the two settings are enabled or disabled
            // together.
            return IsTrunkedLoneWorkerSetToDialString(provider);
        }

        public virtual bool IsP25LoneWorkerDialStringAvailable(Iprovider provider)
        {
            return IsLoneWorkerOn(provider, GetConventionalOrP25RecordNumber(provider))
                   && IsConvP25LoneWorkerSetToDialString(provider);
        }

        private bool IsConvP25LoneWorkerSetToDialString(Iprovider provider)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];

            // The conventional/P25 dial string type field stores emergency type enum values, which
            // are compared after a cast.
            var type = lweItem.Fields[database.cUI_CH_LONEWORKER_F5_DIALSTRING_TYPE_CONVENTIONAL_OR_P25]
                              .get_ValueLong(GetConventionalOrP25RecordNumber(provider));

            return (uichlw_loneworkerEmergencyType_t)type == uichlw_loneworkerEmergencyType_t.uichlw_LE_DIAL_STRING;
        }

        private bool IsTrunkedLoneWorkerSetToDialString(Iprovider provider)
        {
            IdbItem lweItem = provider.Items[database.cUI_CH_LONEWORKER];

            var type = lweItem.Fields[database.cUI_CH_LONEWORKER_F4_DIALSTRING_TYPE_TRUNKED]
                              .get_ValueLong(GetTrunkedRecordNumber(provider));

            return (uichlw_loneworkerEmergencyType_t)type == uichlw_loneworkerEmergencyType_t.uichlw_LE_DIAL_STRING;
        }

        public bool FinalValidateLoneWorkerDialStrings(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            // The records of the MPT man-down item hold the full dial strings checked below.
            IdbItem trunkedTrunkItem = provider.Items[database.cUI_MPT_MANDOWN_ITEMS];

            // When the trunked lone worker dial string is not enabled, empty dial strings are
            // allowed and no record is checked.
            if (IsLoneworkerDialStringEnabled(provider))
            {
                IdbField dialStringField = trunkedTrunkItem.Fields[database.W_MPT_MANDOWN_F2_FULL_DIAL_STRING];
                foreach (int recordNumber in trunkedTrunkItem.RecordNumbers)
                {
                    // Stops at the first record with a null or empty dial string, so one message
                    // is shown however many are empty.
                    if (string.IsNullOrEmpty(dialStringField.get_ValueString(recordNumber)))
                    {
                        tier.Messenger.MsgBox(Resources.YouMustSetLoneWorkerDialStringsForAllTrunkedNetworks,
                            MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            return true;
        }

        public bool FinalValidateLoneWorkerMenus(Menu menu, Itier tier)
        {
            // Only DMR programming tiers check a trunked menu; every tier then checks a
            // conventional menu, and APCO tiers use the APCO structure for it. A trunked failure
            // returns before the conventional check, so at most one message is shown.
            if (CommonGlobals.IsDmrProgTier(tier.CurrentTierInfo.TierName))
            {
                IdbItem trunkedMenuStructure = tier.CurrentProvider.HeadPartition.Items[database.cUI_CH_MENU_CHANGE_TRUNKED];
                if (!FinalValidateLoneWorkerMenu(menu, tier, trunkedMenuStructure, GetTrunkedRecordNumber(tier.CurrentProvider)))
                {
                    return false;
                }
            }

            IdbItem conventionalMenuStructure;
            if (CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName))
            {
                conventionalMenuStructure = tier.CurrentProvider.HeadPartition.Items[database.cUI_CH_MENU_CHANGE_CONVENTIONAL_APCO];
            }
            else
            {
                conventionalMenuStructure = tier.CurrentProvider.HeadPartition.Items[database.cUI_CH_MENU_CHANGE_CONVENTIONAL];
            }

            if (!FinalValidateLoneWorkerMenu(menu, tier, conventionalMenuStructure, GetConventionalOrP25RecordNumber(tier.CurrentProvider)))
            {
                return false;
            }

            return true;
        }

        private bool FinalValidateLoneWorkerMenu(Menu menu, Itier tier, IdbItem menuStructure, int recordNumber)
        {
            // A menu without an enabled lone worker item needs no particular startup type.
            if (!menu.IsMenuItemEnabled(menuStructure, uichwm_menuActionId_t.uichwm_mI_LONE_WORKER))
            {
                return true;
            }

            var format = Resources.The_Tk0_MenuItemRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk11;
            // The label read from this menu structure fills the first placeholder of the message.
            var menuLabel = menu.GetMenuLabel(menuStructure, uichwm_menuActionId_t.uichwm_mI_LONE_WORKER);
            return FinalValidateLoneWorkerMenuOrFunctionKey(tier, recordNumber, format, menuLabel);
        }

        public bool FinalValidateLoneWorkerFunctionKey(Itier tier, int recordNumber, string functionKeyName)
        {
            var format = Resources.The_Tk0_FunctionKeyRequiresTheLoneWorkerActivationTypeToBeSetTo_Tk1;
            return FinalValidateLoneWorkerMenuOrFunctionKey(tier, recordNumber, format, functionKeyName);
        }

        private bool FinalValidateLoneWorkerMenuOrFunctionKey(Itier tier, int recordNumber, string message, string label)
        {
            // A selectable startup passes silently; every other startup value, including off,
            // shows the message.
            if (IsLoneWorkerSelectable(tier.CurrentProvider, recordNumber))
            {
                return true;
            }

            IdbItem loneWorkerItem = tier.CurrentProvider.Items[database.cUI_CH_LONEWORKER];

            // The startup field's display text for enum value 2 goes into the message together
            // with the menu or key label and a double line break.
            var startupTypeValues = loneWorkerItem.Fields[database.cUI_CH_LONEWORKER_F2_STARTUP].GetEnumString(2);
            var newLine = Environment.NewLine + Environment.NewLine;

            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, label, startupTypeValues, newLine);
            return false;
        }

        public bool ValidateLoneWorkerIsSelectable(Itier tier, int recordNumber)
        {
            if (IsLoneWorkerSelectable(tier.CurrentProvider, recordNumber))
            {
                return true;
            }
            tier.Messenger.MsgBox(Resources.LoneWorkerFeatureIsNotSetToSelectable, MsgBoxStyle.Exclamation);
            return false;
        }

        /// <summary>
        /// Only fails when startup is not selectable but a menu item or function key for lone worker
        /// exists on the matching side; a selectable startup type passes.
        /// </summary>
        public bool ValidateLoneWorkerStartupType(Itier tier, int recordNumber, Menu menu, FunctionKeys functionKeys)
        {
            const uichlw_loneworkerStartup_t SELECTABLE = uichlw_loneworkerStartup_t.uichlw_SELECTABLE;
            // A selectable startup passes before any key or menu is examined.
            if (GetStartupType(tier.CurrentProvider, recordNumber) == SELECTABLE)
            {
                return true;
            }

            bool menuOrFunctionKeyContainsLw = false;
            // The record number picks the side. The conventional/P25 record checks conventional
            // keys and the conventional or APCO menu; any other record checks the MPT/DMR trunked
            // keys and the trunked menu. For example, with conventional record 0, record 0 checks
            // the conventional side and record 1 the trunked side.
            if (recordNumber == GetConventionalOrP25RecordNumber(tier.CurrentProvider))
            {
                var signalOutMenuStructure = CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName) ?
                    dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO
                    : dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL;

                // Both sides look for the same lone worker toggle function, and either an assigned
                // key or an enabled menu item is enough to fail.
                menuOrFunctionKeyContainsLw = functionKeys.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE)
                                               || menu.IsMenuItemEnabled(tier.CurrentProvider, signalOutMenuStructure, uichwm_menuActionId_t.uichwm_mI_LONE_WORKER);
            }
            else
            {
                menuOrFunctionKeyContainsLw = functionKeys.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE)
                                               || menu.IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, uichwm_menuActionId_t.uichwm_mI_LONE_WORKER);
            }

            // A non-selectable startup with no lone worker key or menu item still passes.
            if (!menuOrFunctionKeyContainsLw)
            {
                return true;
            }

            tier.Messenger.MsgBox(Resources.LoneWorkerFeatureMustBeSelectableForMenuOrFunctionKey, MsgBoxStyle.Exclamation);
            return false;
        }

        public void BackwardsCompatibilityDb51ToDB52(Iprovider provider)
        {
            IdbItem lw = provider.Items[database.cUI_CH_LONEWORKER];
            // Adds records until the minimum count is met: with 1 record and a minimum of 2, one
            // record is added; at or above the minimum nothing changes.
            while (lw.RecordCount < lw.MinRecords)
            {
                lw.AddRecord();
            }
        }

        public bool ShouldLoneWorkerFieldBeEnabled(Iprovider provider, string uiid, int recordNumber)
        {
            // Lone worker timing fields follow the keypress rules, and man-down timing fields
            // follow the motion sensor rules.
            if ((uiid == "DSDBM_LONEWORKER_CHECKING_TIME")
                || (uiid == "DSDBM_LONEWORKER_RESET_TIME")
                || (uiid == "DSDBM_LONEWORKER_DELAY_TIME"))
            {
                return ShouldKeyPressFieldBeEnabled(provider, recordNumber);
            }

            if ((uiid == "DSDBM_MANDOWN_CHECKING_TIME")
                || (uiid == "DSDBM_MANDOWN_RESET_TIME")
                || (uiid == "DSDBM_MANDOWN_DELAY_TIME"))
            {
                return ShouldMandownFieldBeEnabled(provider, recordNumber);
            }

            // Any other UI id throws, so callers must pass one of these six timing ids.
            throw new ArgumentOutOfRangeException("uiid");
        }

        private uichlw_loneworkerSensorType_t GetMonitorType(Iprovider provider, int recordNumber)
        {
            // Both readers go through the typed configuration item by field name and cast the
            // stored long to the enum.
            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_LONEWORKER_CONFIGURATION];
            IdbField monitorFieldItem = item.Fields["DSDBM_LONEWORKER_MONITOR_TYPE"];
            return (uichlw_loneworkerSensorType_t)(monitorFieldItem.get_ValueLong(recordNumber));
        }

        private uichlw_loneworkerStartup_t GetStartupType(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_LONEWORKER_CONFIGURATION];
            IdbField monitorFieldItem = item.Fields["DSDBM_LONEWORKER_STARTUP"];
            return (uichlw_loneworkerStartup_t)(monitorFieldItem.get_ValueLong(recordNumber));
        }

        public virtual bool ShouldMandownFieldBeEnabled(Iprovider provider, int recordNumber)
        {
            // An off startup disables man-down timing whatever the monitor type.
            if (GetStartupType(provider, recordNumber) == uichlw_loneworkerStartup_t.uichlw_OFF)
            {
                return false;
            }

            uichlw_loneworkerSensorType_t monitorType = GetMonitorType(provider, recordNumber);
            // Accelerometer, alternate accelerometer, none-bypass and both enable it. None-bypass
            // and both also enable the keypress fields, so both timing groups are shown for them.
            return monitorType == uichlw_loneworkerSensorType_t.uichlw_LS_ACCELEROMETER
                || monitorType == uichlw_loneworkerSensorType_t.uichlw_LS_ACCELEROMETER_ALT
                || monitorType == uichlw_loneworkerSensorType_t.uichlw_LS_NONE_BYPASS
                || monitorType == uichlw_loneworkerSensorType_t.uichlw_LS_BOTH;
        }

        public virtual bool ShouldKeyPressFieldBeEnabled(Iprovider provider, int recordNumber)
        {
            if (GetStartupType(provider, recordNumber) == uichlw_loneworkerStartup_t.uichlw_OFF)
            {
                return false;
            }

            uichlw_loneworkerSensorType_t monitorType = GetMonitorType(provider, recordNumber);
            switch (monitorType)
            {
                case uichlw_loneworkerSensorType_t.uichlw_LS_EXT_KEY:
                case uichlw_loneworkerSensorType_t.uichlw_LS_BOTH:
                    // keypress enabled
                    return true;
            }

            // External key and both return inside the switch; none-bypass is the only other value
            // that enables keypress timing.
            return monitorType == uichlw_loneworkerSensorType_t.uichlw_LS_NONE_BYPASS;
        }

        public virtual void OnTierTransferToMobile(Iprovider provider)
        {
            IdbItem lw = provider.Items[database.cUI_CH_LONEWORKER];
            IdbField monitor = lw.Fields[database.cUI_CH_LONEWORKER_F3_MONITORING_TYPE];
            foreach (int record in lw.RecordNumbers)
            {
                // Each record's monitoring type is reset to the field's default value, replacing
                // whatever sensor choice was set.
                monitor.set_ValueLong(record, monitor.DefaultValueLong);
            }
        }

        public virtual void ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(Iprovider provider)
        {
            IdbField stealthLoneWorkerEmergencyType = provider.Items[database.cUI_CH_LONEWORKER]
                                                                .Fields[database.cUI_CH_LONEWORKER_F5_DIALSTRING_TYPE_CONVENTIONAL_OR_P25];
            // Checks only record 1, a fixed number rather than a lookup. A stealth beep value
            // there becomes dial string; any other value is left as it is.
            if (stealthLoneWorkerEmergencyType.get_ValueLong(1)
                == (int)uichlw_loneworkerEmergencyType_t.uichlw_LE_STEALTH_BEEP)
            {
                stealthLoneWorkerEmergencyType.set_ValueLong(1,
                    (int)uichlw_loneworkerEmergencyType_t.uichlw_LE_DIAL_STRING);
            }
        }

        public virtual bool BackwardsCompatibilityCheckForConvP25LoneWorkerType(Iprovider sourceProvider, ITransMessage messenger)
        {
            // if this value is no longer valid (Stealth Beep) show error message to the user.
            var typeField = sourceProvider.Items[database.cUI_CH_LONEWORKER].Fields[database.cUI_CH_LONEWORKER_F5_DIALSTRING_TYPE_CONVENTIONAL_OR_P25];
            var lweP25record = GetConventionalOrP25RecordNumber(sourceProvider);
            // Reads the type from the conventional/P25 record found by lookup.
            var targetVersionNumLoneWorkEmergencyType = (uichlw_loneworkerEmergencyType_t)typeField.get_ValueLong(lweP25record);
            if (targetVersionNumLoneWorkEmergencyType == uichlw_loneworkerEmergencyType_t.uichlw_LE_STEALTH_BEEP)
            {
                var field = messenger.GetFieldLabel(database.cUI_CH_LONEWORKER_F5_DIALSTRING_TYPE_CONVENTIONAL_OR_P25);
                var enumString = typeField.GetEnumString((int)uichlw_loneworkerEmergencyType_t.uichlw_LE_STEALTH_BEEP);

                // The message receives the stealth beep display text and a path made of the
                // conventional lone worker form name and the field label, joined by " > ".
                messenger.MsgBox(Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion, MsgBoxStyle.Exclamation,
                                    enumString, Resources.FormName_usrctlDMRConventionalLoneWorker_tier_TM9480 + " > " + field);
                return false;
            }
            return true;
        }
    }
}
