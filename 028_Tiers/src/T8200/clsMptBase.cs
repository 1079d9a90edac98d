/*
 * Supplies MPT trunked-network helpers for a tier: a check that reports which settings would let a
 * radio enter trunked mode, copying of records tied to one network onto another, and conversion
 * between MPT1327 idents and the two- or three-digit group and individual numbers shown to the
 * user. Most conversions read per-network values from the MPT fleet item at the given network
 * record number, then pass them to fixed-offset arithmetic or to inherited helpers.
 * ConvertMpt1343ToMpt1327 ties these together, turning an MPT1343 record into MPT1327 prefix and
 * ident fields in a destination record. No state is kept between calls; everything comes from the
 * provider and the arguments.
 */
using Garteno.DataSchema;
using Garteno.CalibrationParametersReader;
using Garteno.Utilities;
using Types;
using Microsoft.VisualBasic;

using System.Linq;
using System.Text;
using System.Windows.Forms;

using TerminalSupportSoftwareResources.Properties;


namespace Tiers.T8200
{
    public class clsMptBase : XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks
    {
        /// <summary>
        /// Checks three independent conditions and adds one message line for each that matches:
        /// startup mode, the change-mode menu action, and the mode-toggle function key. The flag
        /// passed to the result is true when at least one matched, and the text holds the matched
        /// lines in check order; with none matched the flag is false and the text is empty.
        /// </summary>
        public virtual ValidationResult IsTrunkedModeAccessible(Types.Itier objTier)
        {
            StringBuilder strMessageBuilder = new StringBuilder();
            bool sendingMessage = false;
            // The raw value at record index 1 of the specs item is cast to the enum, so any value
            // other than the two checked members leaves this condition unmatched.
            var startupMode = (dsdbm_startupMode_t)objTier.CurrentProvider.Items[(int)dsdbm_items_head.DSDBM_SPECS].Fields[dsdbm_specs_t.DSDBM_SPECS_STARTUP_MODE].get_ValueLong(1);

            if (startupMode == dsdbm_startupMode_t.DSDBM_STARTUP_MODE_TRUNKED
                || startupMode ==dsdbm_startupMode_t.DSDBM_STARTUP_MODE_PREVIOUS)
            {
                strMessageBuilder.AppendLine(Resources.StartupModeSetToTrunkedOrPrevious);
                sendingMessage = true;
            }

            // Either of the two menu action ids counts, and both are looked for as submenu entries
            // of the same top menu location.
            if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.DSDBM_MENUS, (short)dsdbm_menus_t.DSDBM_MENUS_LOCATIONS_TOP_ONE, uichwm_menuActionId_t.MENU_ACTION_ID_SUBMENU, uichwm_menuActionId_t.MENU_ACTION_ID_CONVENTIONAL_TRUNKED_MODE)
                ||TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(objTier.CurrentProvider, dsdbm_items_head.DSDBM_MENUS, (short)dsdbm_menus_t.DSDBM_MENUS_LOCATIONS_TOP_ONE, uichwm_menuActionId_t.MENU_ACTION_ID_SUBMENU, uichwm_menuActionId_t.MENU_ACTION_ID_DX4920_CHANGE_MODE))
            {
                strMessageBuilder.AppendLine(Resources.ChangeModeMenuItemChecked);
                sendingMessage = true;
            }

            if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(objTier.CurrentProvider, Garteno.DataSchema.pcapps_functionKey_t.PCAPPS_FUNCTION_KEY_MODE_TOGGLE))
            {
                strMessageBuilder.AppendLine(Resources.ChangeModeAssignedToAFunctionKey);
                sendingMessage = true;
            }

            return new ValidationResult(sendingMessage, strMessageBuilder.ToString());
        }

        /// <summary>
        /// Repeats all records attached to an item that match a particular network record number
        /// </summary>
        protected void RepeatRecordsByNetworkID(Types.Itier objTier, Types.IdbItem itmItem, string strNetworkIDField, int lngSrcNetworkID, int lngNewNetworkId, string strManualCopyThisLongField = "")
        {
            int[] lngMatchRecords = null;
            int lngLastSrcRecord;
            int lngLastDestRecord;
            int lngSrcRecord;
            int lngDestRecord;
            int i;

            // When no record matches the source network id, nothing is copied and no message is
            // shown.
            if (itmItem.FindMatchesLong(strNetworkIDField, lngSrcNetworkID, ref lngMatchRecords))
            {
                lngLastSrcRecord = lngMatchRecords.Length - 1;

                // Every copy is inserted at the same index, one past the last match, and matches
                // are visited from last to first. For matches at 2 and 5, record 5 is copied to 6,
                // then record 2 is copied to 6, pushing the first copy to 7, so the copies keep
                // their sources' order and the source indices stay valid.
                for (i = lngLastSrcRecord; i >= 0; i--)
                {
                    // The limit is checked before each copy, so copies already made stay in place
                    // when the message is shown and the method returns early.
                    if (itmItem.RecordCount >= itmItem.MaxRecords)
                    {
                        objTier.Messenger.MsgBox(Resources.UnableToRepeatAnyMore_Tk0_DueToReachingTheMaximumNumber_Tk1_AcrossAllNetworks, MsgBoxStyle.Information, itmItem.Description, itmItem.MaxRecords.ToString());
                        return;
                    }

                    lngSrcRecord = lngMatchRecords[i];
                    lngLastDestRecord = lngMatchRecords[lngLastSrcRecord] + 1;

                    //make the copy
                    itmItem.InsertFrom(lngSrcRecord, lngLastDestRecord);
                    lngDestRecord = lngLastDestRecord;

                    itmItem.Fields[strNetworkIDField].set_ValueLong(lngDestRecord, lngNewNetworkId);
                    // A null or empty field name skips this; otherwise that field's value is
                    // copied from the source record to the new copy.
                    if (!string.IsNullOrEmpty(strManualCopyThisLongField))
                    {
                        itmItem.Fields[strManualCopyThisLongField].set_ValueLong(lngDestRecord, (itmItem.Fields[strManualCopyThisLongField].get_ValueLong(lngSrcRecord)));
                    }
                }
            }
        }

        /// <summary>
        /// Returns group number from an mpt ident using information from an mpt record
        /// </summary>
        public int GetGroupNumFromGroupIdentBasedOnFleetHighGroupNumber(Types.Iprovider provider, int groupIdent, int networkRecordNumber)
        {
            // A group base ident of 0 means the fleet group number field is 0, and the result is
            // then the ident plus the fixed offset.
            int gbi = GetGroupBaseIdent(provider, networkRecordNumber);

            // The high group number is read by name through the partition reader at the network
            // record. Below 100 selects two digits: ident 1005 with base 1000 gives 95; a high
            // number of 100 or more gives 905 instead.
            if (((Types.IPartitionReader)provider).get_Field("115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").get_ValueLong(networkRecordNumber) < 100)
            {
                return GroupNumberTwoDigit(groupIdent, gbi);
            }
            return GroupNumberThreeDigit(groupIdent, gbi);
        }

        public int GetGroupNumFromGroupIdentBasedOnNumberOfDigits(Types.Iprovider provider, int groupIdent, int networkRecordNumber)
        {
            int gbi = GetGroupBaseIdent(provider, networkRecordNumber);
            IdbField field = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET].Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_GROUP_NUMBER_DIGITS];
            var numberOfDigits = (dsdbm_fleetNumberDigits_t)field.get_ValueLong(networkRecordNumber);
            return GetGroupNumFromGroupIdentBasedOnNumberOfDigits(groupIdent, gbi, numberOfDigits);
        }

        public int GetGroupNumFromGroupIdentBasedOnNumberOfDigits(int groupIdent, int groupBaseIdentNumber, dsdbm_fleetNumberDigits_t numDigits)
        {
            // Only TWO_DIGITS selects the two-digit form; any other value, including one outside
            // the enum, falls through to three digits.
            if (numDigits == dsdbm_fleetNumberDigits_t.TWO_DIGITS)
            {
                return GroupNumberTwoDigit(groupIdent, groupBaseIdentNumber);
            }
            return GroupNumberThreeDigit(groupIdent, groupBaseIdentNumber);
        }

        /// <summary>
        /// Gets the individual number from an MPT1327 value
        /// </summary>
        public int GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(Types.Iprovider provider, int ident, int networkRecordNumber)
        {
            //I larger than 0 is required
            if (ident == 0)
            {
                // Zero is returned without reading the fleet item; negative idents are not caught
                // here.
                return 0;
            }

            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET];
            // The base ident is taken directly from the individual base ident field, whereas
            // GetIdentFromIndividualNumber reads the individual number field and converts it with
            // IndividualBaseIdent.
            int baseIdent = item.Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT].get_ValueLong(networkRecordNumber);
            var numDigits = (dsdbm_fleetNumberDigits_t)item.Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS].get_ValueLong(networkRecordNumber);
            return GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ident, baseIdent, numDigits);
        }

        public int GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(int ident, int baseIdent, dsdbm_fleetNumberDigits_t numDigits)
        {
            if (numDigits == dsdbm_fleetNumberDigits_t.TWO_DIGITS)
            {
                return UnitNumberTwoDigit(ident, baseIdent);
            }
            return UnitNumberThreeDigit(ident, baseIdent);
        }
    
        // NOTE: Inputs are not validated in these two methods, the caller is responsible for ensuring that the values are:
        // "20 <= individual_number <= 29" and "200 <= individual_number <= 257" where the intervals are closed.
        public int UnitNumberTwoDigit(int individualIDENT1327, int individualBaseIdent)
        {
            // Ident 4005 with base 4000 gives 25; idents from base to base plus 9 map onto 20 to
            // 29.
            return individualIDENT1327 - (individualBaseIdent) + 20;
        }

        public int UnitNumberThreeDigit(int individualIDENT1327, int individualBaseIdent)
        {
            // Ident 4005 with base 4000 gives 205; idents from base to base plus 57 map onto 200
            // to 257.
            return individualIDENT1327 - (individualBaseIdent) + 200;
        }

        public int GetGroupBaseIdent(Types.Iprovider provider, int networkRecordNumber)
        {
            IdbField field = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET].Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_FLEET_GROUP_NUMBER];
            int groupNumberFromDB = field.get_ValueLong(networkRecordNumber);

            // A stored group number of 0 is returned unchanged as 0 rather than converted, so
            // callers see a zero base ident.
            if (groupNumberFromDB != 0)
            {
                //coverting of group number to group base ident needs to occur so that it can be used with CGI partition
                return GroupBaseIdent(groupNumberFromDB);
            }

            return groupNumberFromDB;
        }

        //NOTE: Inputs are not validated in these two methods, the caller is responsible for ensuring that the values are:
        //90 <= groupID <= 99 and 900 <= groupID <= 999 respectively
        public int GroupNumberTwoDigit(int groupIDENT1327, int gbi)
        {
            // Ident 1005 with base 1000 gives 95; idents from base to base plus 9 map onto 90 to
            // 99.
            return groupIDENT1327 - (gbi) + 90;
        }

        public int GroupNumberThreeDigit(int groupIDENT1327, int gbi)
        {
            // Idents from base to base plus 99 map onto 900 to 999; for example, ident 1005 with
            // base 1000 gives 905.
            return groupIDENT1327 - (gbi) + 900;
        }

        /// <summary>
        /// Gets the Ident from a group number entered in the GUI based on the value from the gui
        /// which determines if the number is two or three digits
        /// </summary>
        public int GetIdentFromGroupNumber(Types.Iprovider provider, int groupNumber, int mptRecordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET];
            // Unlike GetGroupBaseIdent, the stored group number goes through GroupBaseIdent even
            // when it is 0.
            int groupNumberBaseIdent = item.Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_FLEET_GROUP_NUMBER].get_ValueLong(mptRecordNumber);
            int groupBaseIdent = GroupBaseIdent(groupNumberBaseIdent);
            return IDENTfromGNandGBI(groupNumber, groupBaseIdent);
        }

        public int GetIdentFromIndividualNumber(Types.Iprovider provider, int individualNumber, int networkRecordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET];
            int individualBaseIdent = item.Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_FLEET_INDIVIDUAL_NUM].get_ValueLong(networkRecordNumber);
            individualBaseIdent = IndividualBaseIdent(individualBaseIdent);
            return IDENTfromUNandIBI(individualNumber, individualBaseIdent);
        }

        // 200 was defined by the 13-bits of the MPT1343 NUMBER PREFIX
        public int NumberPrefix1343(int intPFIX1327)
        {
            // A prefix of 5 gives 205.
            return intPFIX1327 + 200;
        }

        // 2000 was defined by the 12-bits of the FLEET NUMBER
        public int FleetNumber(int intBaseIdent)
        {
            // Integer division drops the low bit: base idents 1000 and 1001 both give 2500.
            return intBaseIdent / 2 + 2000;
        }

        /// <summary>
        /// Individual and group base idents use the same FleetNumber formula.
        /// </summary>
        public int FleetIndividualNumber(int intIBI)
        {
            return FleetNumber(intIBI);
        }

        public int FleetGroupNumber(int intGBI)
        {
            return FleetNumber(intGBI);
        }

        public int GetMPT1327PrefixForMPT1343Network(Types.Iprovider provider, int networkRecordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_head.DSDBM_MPT_FLEET];
            // The network's configured prefix is converted with PFIX1327, which gives the default
            // prefix for MPT1343 records without one of their own.
            int configNumber = item.Fields[dsdbm_mpt_fleet_t.DSDBM_MPT_FLEET_NUMBER_PREFIX].get_ValueLong(networkRecordNumber);
            return PFIX1327(configNumber);
        }

        public virtual void ConvertMpt1343ToMpt1327(Types.Iprovider provider, int networkRecordNumber, Types.IdbItem mpt1343Item, int mpt1343RecordNumber, string prefixUiid, string fleetUiid, string numUiid, Types.IdbItem destinationItem, string mpt1327PrefixUiid, string mpt1327IdentUiid, string prefixSpecifiedUiid, string baseIdentUiid, string numDigitsUiid, int destinationRecord, bool isGroup)
        {
            int prefix = mpt1343Item.Fields[prefixUiid].get_ValueLong(mpt1343RecordNumber);
            int baseNumber = mpt1343Item.Fields[fleetUiid].get_ValueLong(mpt1343RecordNumber);
            int number = mpt1343Item.Fields[numUiid].get_ValueLong(mpt1343RecordNumber);

            var mpt1327Prefix = 0;

            //This prefix is pulled from the UI for the mpt1343 prefix
            if (prefix != 0)
            {
                SetIfProvided(destinationItem, prefixSpecifiedUiid, destinationRecord, 1);

                //This is the case where the prefix is specified because it differs from the default prefix
                mpt1327Prefix = PFIX1327(prefix);
            }
            else
            {
                SetIfProvided(destinationItem, prefixSpecifiedUiid, destinationRecord, 0);
                //The mpt1343 prefix is not specified in the UI so it must be calculated based on a value in the network item
                mpt1327Prefix = GetMPT1327PrefixForMPT1343Network(provider, networkRecordNumber);
            }

            //This number is in the UI for the mpt1343 vunfleet
            int mpt1327BaseIdent = 0;
            // A fleet number of 0 leaves the base ident at 0, which makes the ident lookup use the
            // network's fleet fields, and that 0 is also what gets stored as the base ident.
            if (baseNumber != 0)
            {
                mpt1327BaseIdent = BaseIdent(baseNumber);
            }

            int mpt1327Ident = GetMpt1327IdentFromMpt1343(provider, number, networkRecordNumber, isGroup, mpt1327BaseIdent);

            // The prefix and ident fields are always written, whereas the specified, base ident
            // and digit-count fields are written only when their names are given.
            destinationItem.Fields[mpt1327PrefixUiid].set_ValueLong(destinationRecord, mpt1327Prefix);
            destinationItem.Fields[mpt1327IdentUiid].set_ValueLong(destinationRecord, mpt1327Ident);
            SetIfProvided(destinationItem, baseIdentUiid, destinationRecord, mpt1327BaseIdent);

            // Numbers below 100 are recorded as two digits (0) and the rest as three (1): 95
            // stores 0 and 905 stores 1.
            if (number < 100)
            {
                SetIfProvided(destinationItem, numDigitsUiid, destinationRecord, 0);
            }
            else
            {
                SetIfProvided(destinationItem, numDigitsUiid, destinationRecord, 1);
            }
        }

        /// <summary>
        /// A null or empty field name skips the write, so callers can pass an empty name for any
        /// optional field they do not want set.
        /// </summary>
        private void SetIfProvided(IdbItem item, string uiid, int recordNumber, int value)
        {
            if (!string.IsNullOrEmpty(uiid))
            {
                item[uiid].set_ValueLong(recordNumber, value);
            }
        }

        /// <summary>
        /// Picks one of four conversions by group or individual and by whether a base ident was
        /// supplied; a base ident of 0 means the base is read from the network's fleet record
        /// instead.
        /// </summary>
        private int GetMpt1327IdentFromMpt1343(Types.Iprovider provider, int number, int networkRecordNumber, bool isGroup, int baseIdent)
        {
            if (isGroup)
            {
                if (baseIdent == 0)
                {
                    return GetIdentFromGroupNumber(provider, number, networkRecordNumber);
                }
                return IDENTfromGNandGBI(number, baseIdent);
            }

            if (baseIdent == 0)
            {
                return GetIdentFromIndividualNumber(provider, number, networkRecordNumber);
            }
            return IDENTfromUNandIBI(number, baseIdent);
        }
    }
}
