/*
 * Maps between derived UI fields and the stored network-table fields. Most public methods take a
 * provider, a derived field ID and a 1-based record number. Get methods read the stored fields and
 * write the derived field, and Set methods do the reverse, so each Get/Set pair must use matching
 * scaling or encoding to round-trip. Frequencies are scaled by 10. Signalling IDs are resolved
 * through a per-type ID table chosen by SignallingType. Two stored flags are folded into one
 * option value. Table pointers are 0-based while record numbers are 1-based, so pointers are
 * converted with plus or minus one.
 */
#region Using directives

using System;
using Types;
using Garteno.DataSchema;
using System.Windows.Forms;
using ComVectorLib1;

#endregion

namespace Tiers.T8100
{
    #region Mapping Functions

    internal static class modNetworks
    {
        /// <summary>
        /// Method <c>GetAutoOverBeep</c> performs the mapping (12.5 to 10 hz)
        /// </summary>
        public static void GetAutoOverBeep(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbField derivedField = provider.get_Field(derivedFieldID);
            IdbItem items = provider.Items[21];
            // The stored frequency is divided by 10 with integer division, so the remainder is
            // dropped: a stored 1234 shows as 123.
            derivedField.set_ValueLong(recordNumber, Convert.ToInt32(items.Fields["AutoOverBeepFrequency"].get_ValueLong(recordNumber) / 10));
        }
        /// <summary>
        /// Method <c>SetAutoOverBeep</c> performs the mapping (10 to 12.5 hz)
        /// </summary>
        public static void SetAutoOverBeep(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbField derivedField = provider.get_Field(derivedFieldID);
            IdbItem items = provider.Items[21];
            // The derived value is multiplied by 10, so a value read through GetAutoOverBeep and
            // written back loses its last digit: a stored 1234 reads as 123 and is written back as
            // 1230.
            items.Fields["AutoOverBeepFrequency"].set_ValueLong(recordNumber, derivedField.get_ValueLong(recordNumber) * 10);
        }
        /// <summary>
        /// Method <c>GetTxCyclingBegin</c> performs the mapping (12.5Hz to 10Hz)
        /// </summary>
        public static void GetTxCyclingBegin(Iprovider provider, string derivedFieldID, int RecordNumber)
        {
            // The table at Items[53] holds both the beginning and ending tone frequencies used by
            // the four Tx cycling methods.
            IdbItem items = provider.Items[53];
            // Same truncating divide by 10 as GetAutoOverBeep: a stored 2505 yields 250.
            int lngTemp = Convert.ToInt32(items.Fields["TxBeginToneFreq"].get_ValueLong(RecordNumber) / 10);

            provider.get_Field(derivedFieldID).set_ValueLong(RecordNumber, lngTemp);
        }
        /// <summary>
        /// Method <c>SetTxCyclingBegin</c> performs the mapping (10Hz to 12.5Hz)
        /// </summary>
        public static void SetTxCyclingBegin(Iprovider provider, string derivedFieldID, int RecordNumber)
        {
            IdbItem items = provider.Items[53];
            // Inverse of GetTxCyclingBegin: 250 is written back as 2500, so the remainder dropped
            // on reading is not restored.
            int lngTemp = provider.get_Field(derivedFieldID).get_ValueLong(RecordNumber) * 10;

            items.Fields["TxBeginToneFreq"].set_ValueLong(RecordNumber, lngTemp);
        }
        /// <summary>
        /// Method <c>GetTxCyclingEnd</c> performs the mapping (12.5Hz to 10Hz)
        /// </summary>
        public static void GetTxCyclingEnd(Iprovider provider, string derivedFieldID, int RecordNumber)
        {
            IdbItem items = provider.Items[53];
            // The ending tone uses the same truncating divide by 10 as the beginning tone.
            int lngTemp = Convert.ToInt32(items.Fields["TxEndToneFreq"].get_ValueLong(RecordNumber) / 10);

            provider.get_Field(derivedFieldID).set_ValueLong(RecordNumber, lngTemp);
        }
        /// <summary>
        /// Method <c>SetTxCyclingEnd</c> performs the mapping (10Hz to 12.5Hz)
        /// </summary>
        public static void SetTxCyclingEnd(Iprovider provider, string derivedFieldID, int RecordNumber)
        {
            // Multiplying by 10 undoes the division in GetTxCyclingEnd, except for the dropped
            // remainder.
            int lngTemp = provider.get_Field(derivedFieldID).get_ValueLong(RecordNumber) * 10;
            IdbItem items = provider.Items[53];

            items.Fields["TxEndToneFreq"].set_ValueLong(RecordNumber, lngTemp);
	    }
        /// <summary>
        /// Method <c>SetSystemID</c> stores the system ID in NetworkTable.NetworkPointer and sets NetworkTable.SIBTPointer.
        /// </summary>
        public static void SetSystemID(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            int value = provider.get_Field(derivedFieldID).get_ValueLong(recordNumber);
            IdbItem items = provider.Items[21];

            items.Fields["NetworkPointer"].set_ValueLong(recordNumber, value);
            // SIBTPointer is the 0-based form of this row's own record number, so record 3 gets
            // pointer 2.
            items.Fields["SIBTPointer"].set_ValueLong(recordNumber, recordNumber - 1);
        }
        /// <summary>
        /// Copies NetworkPointer into the derived field and mirrors the same value into EmNetworkID
        /// for the same record. It reverses SetSystemID but does not read SIBTPointer.
        /// </summary>
        public static void GetSystemID(Iprovider provider, string derivedFieldID, int RecordNumber)
        {
            IdbItem items = provider.Items[21];
            int value = items.Fields["NetworkPointer"].get_ValueLong(RecordNumber);
            provider.get_Field(derivedFieldID).set_ValueLong(RecordNumber, value);
            // EmNetworkID is read back from the derived field just written, so both end up holding
            // the NetworkPointer value.
            provider.get_Field("EmNetworkID").set_ValueLong(RecordNumber, provider.get_Field(derivedFieldID).get_ValueLong(RecordNumber));
        }

        /// <summary>
        /// Read the network signalling ID from the linked network local ID system table
        /// </summary>
        public static void GetNetworkSignallingID(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbItem networkTable = provider.Items[21];
            // SignallingPointer is a 0-based index into whichever ID table SignallingType selects
            // below.
            int networkPointerValue = networkTable.Fields["SignallingPointer"].get_ValueLong(recordNumber);
            // Stays 0 when SignallingType matches none of the cases below, or when the pointer is
            // past the end of the chosen table.
            int networkSignallingIdValue = 0;

            // Each signalling type has its own ID table and ID field name. SetNetworkSignallingID
            // uses the same table and field pairs, so the two switches must be changed together.
            switch ((cpcvnw_networkType_t)networkTable.Fields["SignallingType"].get_ValueLong(recordNumber))
            {
                case cpcvnw_networkType_t.cpcvnw_networkType_selcall:
                    IdbItem selcallNetworkIdTable = provider.Items[29];
                    networkSignallingIdValue = ReadSignallingId(selcallNetworkIdTable, "SignalSystemId", networkPointerValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
                    IdbItem dtmfNetworkIdTable = provider.Items[64];
                    networkSignallingIdValue = ReadSignallingId(dtmfNetworkIdTable, "DTMFNetworkSigSystemID", networkPointerValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_t99:
                    IdbItem t99NetworkIdTable = provider.Items[37];
                    networkSignallingIdValue = ReadSignallingId(t99NetworkIdTable, "T99NetworkID", networkPointerValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
                    IdbItem mdc1200NetworkIdTable = provider.Items[146];
                    networkSignallingIdValue = ReadSignallingId(mdc1200NetworkIdTable, "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", networkPointerValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_dmr_t2:
                    IdbItem dmrT2NetworkIdTable = provider.Items[85];
                    networkSignallingIdValue = ReadSignallingId(dmrT2NetworkIdTable, "DSDBM_NETWORK_DMR_T2_SYSTEM_ID", networkPointerValue);
                    break;
            }

            // The derived field is written in every case, so an unhandled type or an out-of-range
            // pointer shows as 0.
            provider.get_Field(derivedFieldID).set_ValueLong(recordNumber, networkSignallingIdValue);
        }

        /// <summary>
        /// Converts a 0-based pointer to a 1-based record and returns that record's ID, or 0 when
        /// the pointer is beyond the table.
        /// </summary>
        private static int ReadSignallingId(IdbItem item, string idFieldName, int pointerValue)
        {
            // RecordCount greater than the pointer means record pointer+1 exists: with 3 records,
            // pointer 2 reads record 3, while pointer 3 returns 0.
            if (item.RecordCount > pointerValue)
            {
                return item.Fields[idFieldName].get_ValueLong(pointerValue + 1);
            }

            return 0;
        }

        /// <summary>
        /// Set the network local ID system table pointer to point to the record in a network signalling ID table matching the specified signalling ID.
        /// </summary>
        public static void SetNetworkSignallingID(Iprovider provider, string derivedFieldID, int recordNr)
        {
            // This is the ID entered in the UI. It is translated back into a 0-based pointer into
            // the ID table for the row's current SignallingType.
            int networkSignallingIdValue = provider.get_Field(derivedFieldID).get_ValueLong(recordNr);
            // Left at 0 for signalling types not handled below, so the pointer falls back to the
            // first record.
            int sigSystemTablePointerValue = 0;
            IdbItem networkSigSysTable = provider.Items[21];

            switch ((cpcvnw_networkType_t)networkSigSysTable.Fields["SignallingType"].get_ValueLong(recordNr))
            {
                case cpcvnw_networkType_t.cpcvnw_networkType_selcall:
                    IdbItem selcallNetworkIdTable = provider.Items[29];
                    sigSystemTablePointerValue = FindSignallingSystemRecord(selcallNetworkIdTable, "SignalSystemId", networkSignallingIdValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
                    IdbItem dtmfNetworkIdTable = provider.Items[64];
                    sigSystemTablePointerValue = FindSignallingSystemRecord(dtmfNetworkIdTable, "DTMFNetworkSigSystemID", networkSignallingIdValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_t99:
                    IdbItem t99NetworkIdTable = provider.Items[37];
                    sigSystemTablePointerValue = FindSignallingSystemRecord(t99NetworkIdTable, "T99NetworkID", networkSignallingIdValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_mdc1200:
                    IdbItem mdc1200NetworkIdTable = provider.Items[146];
                    sigSystemTablePointerValue = FindSignallingSystemRecord(mdc1200NetworkIdTable, "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", networkSignallingIdValue);
                    break;
                case cpcvnw_networkType_t.cpcvnw_networkType_dmr_t2:
                    IdbItem dmrT2NetworkIdTable = provider.Items[85];
                    sigSystemTablePointerValue = FindSignallingSystemRecord(dmrT2NetworkIdTable, "DSDBM_NETWORK_DMR_T2_SYSTEM_ID", networkSignallingIdValue);
                    break;
            }

            // EmergencyPointer is set to this row's own 0-based position whatever ID was chosen:
            // record 2 gets 1.
            networkSigSysTable.Fields["EmergencyPointer"].set_ValueLong(recordNr, recordNr - 1);
            networkSigSysTable.Fields["SignallingPointer"].set_ValueLong(recordNr, sigSystemTablePointerValue);
        }

        /// <summary>
        /// Find a network signalling ID record matching the specified value and return its table pointer value.
        /// If the network signalling ID is zero (not specified) the first record is returned.
        /// If the network signalling ID is not present in the signalling ID table, the first record is returned.
        /// </summary>
        private static int FindSignallingSystemRecord(IdbItem item, string idFieldName, int signallingSystemId)
        {
            if (signallingSystemId != 0)
            {
                // The result is treated as a 1-based record number, with -1 meaning no match; a
                // match in record 4 becomes pointer 3.
                int itemIndex = item.Fields[idFieldName].FindLong(signallingSystemId);

                if (itemIndex != -1)
                {
                    return itemIndex - 1;
                }
            }
            return 0;
        }

        /// <summary>
        /// Method <c>GetSignallingOnPTTRelease</c> performs mapping between NetworkTable.TrailingANI and NetworkTable.AutoOverBeep.
        /// </summary>
        public static void GetSignallingOnPTTRelease(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbItem networkTable = provider.Items[21];
            IdbField trailingAni = networkTable.Fields["TrailingANI"];
            IdbField autoBeep = networkTable.Fields["AutoOverBeep"];
            IdbField sigOnPttRelease = provider.get_Field(derivedFieldID);

            // TrailingANI is checked first, so if both stored flags are 1 the option reads as
            // trailing ANI. Any stored value other than 1 counts as off.
            if (trailingAni.get_ValueLong(recordNumber) == 1)
            {
                sigOnPttRelease.set_ValueLong(recordNumber, (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_trailingANI);
            }
            else if (autoBeep.get_ValueLong(recordNumber) == 1)
            {
                sigOnPttRelease.set_ValueLong(recordNumber, (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_autoOverBeep);
            }
            else
            {
                sigOnPttRelease.set_ValueLong(recordNumber, (int)pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_none);
            }
        }
        /// <summary>
        /// Method <c>SetSignallingOnPTTRelease</c> performs mapping between NetworkTable.TrailingANI and NetworkTable.AutoOverBeep.
        /// </summary>
        public static void SetSignallingOnPTTRelease(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbItem networkTable = provider.Items[21];
            IdbField trailingAni = networkTable.Fields["TrailingANI"];
            IdbField autoBeep = networkTable.Fields["AutoOverBeep"];
            IdbField sigOnPttRelease = provider.get_Field(derivedFieldID);

            pcapps_signallingOnPTTRelease_t optionValue = (pcapps_signallingOnPTTRelease_t)sigOnPttRelease.get_ValueLong(recordNumber);

            // Both flags are cleared before one is set, so afterwards at most one of them is 1 and
            // GetSignallingOnPTTRelease returns the same option. The none option, or any
            // unrecognised value, leaves both at 0.
            trailingAni.set_ValueLong(recordNumber, 0);
            autoBeep.set_ValueLong(recordNumber, 0);

            if (optionValue == pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_trailingANI)
            {
                trailingAni.set_ValueLong(recordNumber, 1);
            }

            if (optionValue == pcapps_signallingOnPTTRelease_t.pcapps_signallingOnPTTRelease_autoOverBeep)
            {
                autoBeep.set_ValueLong(recordNumber, 1);
            }
        }

        /// <summary>
        /// Method <c>SetNetworkIdNameFieldValue</c> formats the network ID tracker value with the network name field to generate a navigator field value
        /// </summary>
        public static void SetNetworkIdNameFieldValue(Iprovider provider, int recordNumber)
        {
            // Rebuilds the navigator label for one record from NetworkIDTracker and the network
            // name. It takes no derived field and writes straight into the table.
            IdbItem networkTable = provider.Items[21];

            // A null or empty name gives just the tracker number; otherwise tracker 5 with name
            // North becomes 5 - North.
            if (string.IsNullOrEmpty(networkTable.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(recordNumber)))
            {
                networkTable.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE"].set_ValueString(recordNumber, Convert.ToString(networkTable.Fields["NetworkIDTracker"].get_ValueLong(recordNumber)));
            }
            else
            {
                networkTable.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE"].set_ValueString(recordNumber,
                    Convert.ToString(networkTable.Fields["NetworkIDTracker"].get_ValueLong(recordNumber))
                    + " - "
                    + networkTable.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(recordNumber));
            }
        }
    }
    #endregion
}
