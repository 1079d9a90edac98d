/*
 * Moves external-alert settings between device-format tables and editor-facing fields, all held as
 * items of objTier.CurrentProvider. The Get methods copy values from device tables into fields of
 * the main tables, and the Set methods copy them back, first appending records so that every index
 * they write exists. Call-alert priorities are kept as a block of six consecutive records per
 * network record in the Alerts item, found by (lngRec - 1) * 6 + alert type.
 * CreateCallAlertRecords must run before that block is indexed, which GetAlerts and SetAlerts both
 * do first. The validation methods check cadence on/off times and auto-acknowledge settings and
 * report problems through objTier.Messenger.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using XpaCore.CommonTier;
using Tiers.AllTiers;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
    /// <summary>
    /// Declares no fields, so every method works only on the provider items reached through the
    /// objTier passed to it.
    /// </summary>
    public class clsExternalAlerts : Alerts
    {
        /// <summary>
        /// Copies each device record's delay and duration into numbered fields of record 1 of the
        /// main field definitions, then seeds default IDs and priorities in the external alerts
        /// table if it looks new; always returns true.
        /// </summary>
        public bool GetExternalAlerts(Types.Itier objTier)
        {
            Types.Iprovider objProvider = objTier.CurrentProvider;
            var objDev = objProvider.Items[(long)clsDatabaseItems.DevExternalAlerts];
            var objMain = objProvider.Items[(long)clsDatabaseItems.SystemResources]; // DSDBM_EXTERNAL_ALERTS
            var objItem = objProvider.Items[(long)clsDatabaseItems.MainFieldDefinitions]; // DSDBM_MAIN_FIELD_DEFINITIONS
            int lngRec;

            // Retrieve delay and duration values stored in the device table to DSDBM_MAIN_FIELD_DEFINITIONS.
            for (lngRec = 1; lngRec <= objDev.RecordCount; lngRec++)
            {
                // The loop runs to the device table's RecordCount, so a field named
                // ExternalAlertDelayN and ExternalAlertDurationN must exist for every record N;
                // device record 2, for example, lands in ExternalAlertDelay2 and
                // ExternalAlertDuration2.
                var delay = objDev.Fields["ExternalAlertDelay"].get_ValueLong(lngRec);
                var duration = objDev.Fields["ExternalAlertDuration"].get_ValueLong(lngRec);

                objItem.Fields["ExternalAlertDelay" + lngRec].set_ValueLong(1, delay);
                objItem.Fields["ExternalAlertDuration" + lngRec].set_ValueLong(1, duration);
            }

            // Set default team values when creating new product DB.
            if (objMain.Fields["DSDBM_EXTERNAL_ALERT_PRIORITY"].get_ValueLong(1) == 0)
            {
                // A zero priority in record 1 is taken to mean the table has never been filled, so
                // defaults are written over it.
                for (lngRec = 1; lngRec <= objMain.RecordCount; lngRec++)
                {
                    // Integer division groups records in fives: records 1 to 5 get ID 0 and
                    // records 6 to 10 get ID 1, for example (7 - 1) / 5 = 1.
                    objMain.Fields["DSDBM_EXTERNAL_ALERT_ID"].set_ValueLong(lngRec, Convert.ToInt32((lngRec - 1) / 5));
                    // Priority restarts for the second group, so record 3 gets 3 and record 8 gets
                    // 8 - 5 = 3.
                    objMain.Fields["DSDBM_EXTERNAL_ALERT_PRIORITY"].set_ValueLong(lngRec, (lngRec > 5 ? lngRec - 5 : lngRec));

                    // Records after the tenth keep their values; with fewer than ten records the
                    // loop ends at RecordCount instead.
                    if (lngRec == 10)
                        break; // Stop right here.
                }
            }
            return true;
        }

        /// <summary>
        /// Writes the two fixed delay and duration pairs back into device records 1 and 2 and
        /// numbers them with IDs 0 and 1; records beyond the second are left as they are. Always
        /// returns true.
        /// </summary>
        public bool SetExternalAlerts(Types.Itier objTier)
        {
            Types.Iprovider objProvider = objTier.CurrentProvider;
            var objDev = objProvider.Items[(long)clsDatabaseItems.DevExternalAlerts];
            var objMain = objProvider.Items[(long)clsDatabaseItems.MainFieldDefinitions]; // DSDBM_MAIN_FIELD_DEFINITIONS
            int lngRecsCount, lngRec;

            // Add two records just in case if table is empty. Always keep line 1 and line 2 fixed.
            lngRecsCount = objDev.RecordCount;
            // Tops the device table up to two records: an empty table gets two new records, a
            // table with one gets one, and a table with two or more gets none.
            for (lngRec = lngRecsCount + 1; lngRec <= 2; lngRec++)
            {
                objDev.AddRecord();
            }

            for (lngRec = 1; lngRec <= 2; lngRec++)
            {
                // The source is always record 1 of the main field definitions, using the field
                // whose name ends in the device record number.
                objDev.Fields["ExternalAlertDelay"].set_ValueLong(lngRec, objMain.Fields["ExternalAlertDelay" + lngRec].get_ValueLong(1));
                objDev.Fields["ExternalAlertDuration"].set_ValueLong(lngRec, objMain.Fields["ExternalAlertDuration" + lngRec].get_ValueLong(1));
                objDev.Fields["ExternalAlertID"].set_ValueLong(lngRec, lngRec - 1);
            }

            return true;
        }

        /// <summary>
        /// For network record lngRec, reads both external-alert priorities of each of the six
        /// call-alert types from the Alerts block and stores them in the matching priority fields
        /// of the network list. Always returns true.
        /// </summary>
        public bool GetAlerts(Types.Itier objTier, string strUIID, int lngRec)
        {
            string strPri1 = string.Empty;
            string strPri2 = string.Empty;

            eAlertTypes i;

            // Retrieve Alert #1 Priority and Alert #2 Priority 
            CreateCallAlertRecords(objTier, lngRec);
            Types.Iprovider objProvider = objTier.CurrentProvider;
            var objMainTable = objProvider.Items[(long)clsDatabaseItems.NetworkList]; // Main Table
            var objDevTable = objProvider.Items[(long)clsDatabaseItems.Alerts]; // DEV_TABLE 

            // atNumAlerts has the same value as atEmergencyAlert, 6, so the loop visits types 1 to
            // 6 once each.
            for (i = eAlertTypes.atIndCall1; i <= eAlertTypes.atNumAlerts; i++)
            {
                // For lngRec = 3 and atGroupCall (3) this gives (3 - 1) * 6 + 3 = 15; network 3
                // owns Alerts records 13 to 18.
                var lngDevRec = (lngRec - 1) * (int)eAlertTypes.atNumAlerts + (int)i;
                // Get virtual field names
                GetVirtualFieldNames(i, ref strPri1, ref strPri2);
                // Retrieve alert 1 priority
                objMainTable.Fields[strPri1].set_ValueLong(lngRec, objDevTable.Fields["DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY"].get_ValueLong(lngDevRec));
                // Retrieve alert 2 priority
                objMainTable.Fields[strPri2].set_ValueLong(lngRec, objDevTable.Fields["DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY"].get_ValueLong(lngDevRec));
            }

            return true;
        }

        /// <summary>
        /// Reverse of GetAlerts: copies the two priorities of each alert type from the network
        /// record into its Alerts record, then stores a pointer to that record in the network
        /// record. Always returns true.
        /// </summary>
        public bool SetAlerts(Types.Itier objTier, string strUIID, int lngRec)
        {
            string strPri1 = string.Empty;
            string strPri2 = string.Empty;

            string strField = string.Empty;
            eAlertTypes i;

            // Copy Alert #1 Priority and Alert #2 Priority values to corresponding position in device table, as this is the needed format for cp reader.
            CreateCallAlertRecords(objTier, lngRec);
            Types.Iprovider objProvider = objTier.CurrentProvider;
            var objMainTable = objProvider.Items[(long)clsDatabaseItems.NetworkList]; // Main Table
            var objDevTable = objProvider.Items[(long)clsDatabaseItems.Alerts]; // DEV_TABLE 

            for (i = eAlertTypes.atIndCall1; i <= eAlertTypes.atNumAlerts; i++)
            {
                //Determine pointer field name
                strField = GetPointerFieldName(i);

                // Note: DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY from DEV_TABLE starts with number 1, but pointer (Ind1CallAlertPtr and other) is 0-based.
                var devRecord = (lngRec - 1) * (int)eAlertTypes.atNumAlerts + (int)i;

                // Get virtual field names
                GetVirtualFieldNames(i, ref strPri1, ref strPri2);
                // Copy alert 1 priority
                objDevTable.Fields["DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY"].set_ValueLong(devRecord, objMainTable.Fields[strPri1].get_ValueLong(lngRec));
                // Copy alert 2 priority
                objDevTable.Fields["DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY"].set_ValueLong(devRecord, objMainTable.Fields[strPri2].get_ValueLong(lngRec));
                // The pointer is the 1-based Alerts record number minus one; for network 3's group
                // call that is 15 - 1 = 14.
                objMainTable.Fields[strField].set_ValueLong(lngRec, devRecord - 1);
            }

            return true;
        }

        /// <summary>
        /// Tells whether the priority field named by strUIID is enabled for the signalling type
        /// stored in the network record. For LTR every field except the two ALL fields is enabled;
        /// for Selcall only the DECODE_1, GROUP and ALL fields are; for every other type, including
        /// unknown values, nothing is.
        /// </summary>
        public bool GetEnabledStateAlertPriority(Types.Itier objTier, string strUIID, int lngRec)
        {
            var alertType = objTier.CurrentProvider.Items[(long)clsDatabaseItems.NetworkList].Fields["SignallingType"].get_ValueLong(lngRec);
            switch (alertType)
            {
                case (int)eSignalingType.signalingNone:
                    return false;
                case (int)eSignalingType.signalingLTR:
                    return !(string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL") == 0);
                case (int)eSignalingType.signalingPL:
                    return false;
                case (int)eSignalingType.signalingSelcall:
                    return string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL") == 0
                        || string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL") == 0;
                case (int)eSignalingType.signalingDTMF:
                    return false;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Maps an alert type to the network-list field that holds its pointer into the Alerts
        /// table; any value outside 1 to 6 gives an empty string.
        /// </summary>
        private string GetPointerFieldName(eAlertTypes atType)
        {
            switch (atType)
            {
                case eAlertTypes.atIndCall1:
                    return "Ind1CallAlertPtr";
                case eAlertTypes.atIndCall2:
                    return "Ind2CallAlertPtr";
                case eAlertTypes.atGroupCall:
                    return "GroupCallAlertPtr";
                case eAlertTypes.atSuperGroupCall:
                    return "AllCallAlertPtr";
                case eAlertTypes.atPriorityCall:
                    return "PriorityCallAlertPtr";
                case eAlertTypes.atEmergencyAlert:
                    return "EmergencyCallAlertPtr";
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// Sets both priority field names for an alert type; for a value outside 1 to 6 the
        /// caller's strings are left unchanged, so in the callers' loops they would keep the
        /// previous type's names.
        /// </summary>
        private void GetVirtualFieldNames(eAlertTypes atType, ref string strPri1, ref string strPri2)
        {
            switch (atType)
            {
                case eAlertTypes.atIndCall1:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1";
                    break;
                case eAlertTypes.atIndCall2:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2";
                    break;
                case eAlertTypes.atGroupCall:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP";
                    break;
                case eAlertTypes.atSuperGroupCall:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
                    break;
                case eAlertTypes.atPriorityCall:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY";
                    break;
                case eAlertTypes.atEmergencyAlert:
                    strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY";
                    strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY";
                    break;
            }
        }

        /// <summary>
        /// Appends records to the Alerts table until it holds at least lngRec * 6, so the whole
        /// block for network lngRec can be indexed; it never removes records. With 6 records and
        /// lngRec = 3, records 7 to 18 are added.
        /// </summary>
        private void CreateCallAlertRecords(Types.Itier objTier, int lngRec)
        {
            int lngRecCount, i;

            var objTable = objTier.CurrentProvider.Items[(long)clsDatabaseItems.Alerts]; // DSDBM_CALL_ALERT_EXTERNAL_ALERTS

            // DSDBM_CALL_ALERT_EXTERNAL_ALERTS table is NETWORK_ID(1-10) * 6, must hold.
            lngRecCount = objTable.RecordCount;
            // If the table already holds enough records the start value exceeds the bound and
            // nothing is added.
            for (i = (lngRecCount + 1); i <= lngRec * (int)eAlertTypes.atNumAlerts; i++)
            {
                objTable.AddRecord();
            }
        }

        /// <summary>
        /// Scans every external alerts record and stops at the first one whose on time and off time
        /// are both zero, warning with both field labels and the record number and returning false;
        /// returns true only if no record fails.
        /// </summary>
        public bool ValidateCadenceTable(Types.Itier objTier)
        {
            var objTable = objTier.CurrentProvider.Items[(long)clsDatabaseItems.SystemResources]; // DSDBM_EXTERNAL_ALERTS

            for (int i = 1; i <= objTable.RecordCount; i++)
            {
                if (objTable.Fields["DSDBM_EXTERNAL_ALERT_ON_TIME_MS"].get_ValueLong(i) == 0 & objTable.Fields["DSDBM_EXTERNAL_ALERT_OFF_TIME_MS"].get_ValueLong(i) == 0)
                {
                    var strFieldLabel1 = objTier.Messenger.GetFieldLabel("DSDBM_EXTERNAL_ALERT_ON_TIME_MS");
                    var strFieldLabel2 = objTier.Messenger.GetFieldLabel("DSDBM_EXTERNAL_ALERT_OFF_TIME_MS");

                    string strMsg = Resources.Both_Tk0_And_Tk1_AreSetToZeroForExternalAlert_Tk2_OneOf_Tk0_And_Tk1_MustBeANonzeroValue;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strFieldLabel1, strFieldLabel2, i.ToString());
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Checks a single cadence edit: when the new value is zero, the other field of the pair in
        /// the same record is read, and if it is zero too the user is told. Returns true in every
        /// case, so the edit is not rejected here.
        /// </summary>
        public bool ValidateCadenceTime(Types.Itier objTier, string strUIID, int lngRec, int value)
        {
            string strField2 = string.Empty;

            if (value == 0)
            {
                // Only the on-time and off-time field names pick a partner field; strField2 stays
                // empty for any other strUIID.
                if (string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_ON_TIME_MS") == 0)
                    strField2 = "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS";
                if (string.CompareOrdinal(strUIID, "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS") == 0)
                    strField2 = "DSDBM_EXTERNAL_ALERT_ON_TIME_MS";

                // "field2" value = 0 already was tested in OnSetAdditional and came as 0, i.e. easy_set_1 value is also 0
                if (objTier.CurrentProvider.get_Field(strField2).get_ValueLong(lngRec) == 0)
                {
                    var strFieldLabel1 = objTier.Messenger.GetFieldLabel(strUIID);
                    var strFieldLabel2 = objTier.Messenger.GetFieldLabel(strField2);

                    string strMsg = Resources.SettingBoth_Tk0_And_Tk1_ToZeroIsNotAllowedPleaseSetANonzeroValueForEither_Tk0_Or_Tk1_ForThisAlert;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information, strFieldLabel1, strFieldLabel2);
                }
            }

            return true; // in Dls_Common we might allow zeroes
        }

        /// <summary>
        /// Checks an auto-acknowledge flag being set on network record lngRec, with vntValue cast
        /// to dsdbm_enable_t. Enabling is refused while AutoAckType is 0; disabling may offer to
        /// set AutoAckType to none.
        /// </summary>
        public bool ValidateAutoAck(Types.Itier objTier, string strUIID, int lngRec, object vntValue)
        {
            string strMsg;

            var enable = (dsdbm_enable_t)vntValue;
            var objMainTable = objTier.CurrentProvider.Items[(long)clsDatabaseItems.NetworkList]; // Main Table
            dsdbm_enable_t x1 = dsdbm_enable_t.enable_no, x2 = dsdbm_enable_t.enable_no;

            switch (enable)
            {
                // Enabling is blocked and false returned when AutoAckType is 0; the message names
                // the network by its service-kit name.
                case dsdbm_enable_t.enable_yes:
                    if (objMainTable.Fields["AutoAckType"].get_ValueLong(lngRec) == 0)
                    {
                        strMsg = Resources.YouCannotEnableAutoAcknowledgeForThisAlertAsAutoAcknowledgeTypeFor_Tk0_IsSetToNonePleaseSetAu;
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, objMainTable.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(lngRec));
                        return false;
                    }
                    break;

                case dsdbm_enable_t.enable_no:
                    // Only relevant when an auto-acknowledge type is set; with AutoAckType 0
                    // nothing else is checked.
                    if (objMainTable.Fields["AutoAckType"].get_ValueLong(lngRec) != 0)
                    {
                        // x1 and x2 become the two auto-acknowledge flags other than the one being
                        // edited; if strUIID matches none of the three names both stay enable_no,
                        // so the prompt below still appears.
                        if (string.CompareOrdinal(strUIID, "SelcallIndAutoAckOne") == 0)
                        {
                            x1 = (dsdbm_enable_t) objMainTable.Fields["SelcallIndAutoAckTwo"].get_ValueLong(lngRec);
                            x2 = (dsdbm_enable_t) objMainTable.Fields["PriorityAutoAck"].get_ValueLong(lngRec);
                        }
                        if (string.CompareOrdinal(strUIID, "SelcallIndAutoAckTwo") == 0)
                        {
                            x1 = (dsdbm_enable_t)objMainTable.Fields["SelcallIndAutoAckOne"].get_ValueLong(lngRec);
                            x2 = (dsdbm_enable_t)objMainTable.Fields["PriorityAutoAck"].get_ValueLong(lngRec);
                        }
                        if (string.CompareOrdinal(strUIID, "PriorityAutoAck_t9k") == 0)
                        {
                            x1 = (dsdbm_enable_t)objMainTable.Fields["SelcallIndAutoAckOne"].get_ValueLong(lngRec);
                            x2 = (dsdbm_enable_t)objMainTable.Fields["SelcallIndAutoAckTwo"].get_ValueLong(lngRec);
                        }

                                    
                        // If selcall ind 1 AA = no AND selcall ind 2 AA = no AND priority AA = no  AND autoAckType is set to "beep" or "sequence", 
                        // then display warning message and ask the user weather to change auto acknowledge type to none.
                        if (x1 == dsdbm_enable_t.enable_no && x2 == dsdbm_enable_t.enable_no)
                        {
                            strMsg = Resources.AutoAcknowledgeTypeForNetwork_Tk0_IsSetToBeepOrSequenceButNoAlertsHaveAutoacknowledgeEnabledNoAcknow;
                            // Answering Yes sets AutoAckType to autoack_none; either answer leaves
                            // the edit accepted, since the method then returns true.
                            if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, objMainTable.Fields["NetworkIdTracker"].get_ValueLong(lngRec).ToString()) == MsgBoxResult.Yes)
                                objMainTable.Fields["AutoAckType"].set_ValueLong(lngRec, (int)dsdbm_autoack_type_t.autoack_none);
                        }
                    }
                    break;
            }

            return true;
        }
        
        /// <summary>
        /// The values 1 to 6 set each alert type's offset within a network's block of six Alerts
        /// records, and atNumAlerts shares the value 6 as the block size and the upper bound of the
        /// loops.
        /// </summary>
        internal enum eAlertTypes
        {
            atIndCall1 = 1,
            atIndCall2 = 2,
            atGroupCall = 3,

            atSuperGroupCall = 4,
            atPriorityCall = 5,
            atEmergencyAlert = 6,
            atNumAlerts = 6
        }
    }
}
