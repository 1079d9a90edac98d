/*
 * Converts radio configuration databases between schema versions by resetting items to fresh
 * records, copying values between fields and providers, and rewriting stored enumeration values
 * through fixed from/to tables. Most mappers change only the destination provider, and some also
 * read the source. Two shared static slots, the nullable adjacent-channel filter value and the
 * _trunkedPreambleLengths queue, carry values across a reset: the Store methods fill them,
 * LoadProviderDefaultRadioMenuItems rebuilds the defaults, and the Load methods write the saved
 * values back. RemapFunctionKeyActions and RemapFieldEnums are generic helpers that take paired
 * from/to arrays, which OnLoadDB101 and OnSaveDB101 pass in opposite directions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using Microsoft.VisualBasic;
using ComVectorLib1;
using Garteno.DataSchema;

namespace Tiers.Tx9100 {
    internal static partial class BackwardsCompatibility {
        //Temp storage variables to support save and restore of old db values.
        private static int? _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = null;
        
        //Called in the waypoint to run before LoadProviderDefaultRadioMenuItems method
        private static void StoreTrunkedPreambleLengths(Iprovider provider) {
            //Clear Queue first.
            _trunkedPreambleLengths.Clear();
            // Records are numbered from 1, so the loop queues every value of item 230's field in
            // record order, and the restore relies on that order.
            IdbField trunkedPreambleLengthsField = provider.Items[230].Fields["DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"];
            for (int i = 1; i <= trunkedPreambleLengthsField.RecordCount; i++) {
                _trunkedPreambleLengths.Enqueue(trunkedPreambleLengthsField.get_ValueLong(i));
            }   
        }
        private static void StoreEnhancedLSMField(Iprovider provider) { 
            // Only record 1 is kept, and each call overwrites the value saved by an earlier call.
            _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = provider.Items[221].Fields["DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER"].get_ValueLong(1);
        }

        private static void LoadEnhancedLSMField(Iprovider provider) {
            // Null means the store step never ran. Neither method sets the slot back to null, so
            // every later load writes the same saved value until the next store replaces it.
            if (_DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER != null) {
                provider.Items[221].Fields["DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER"].set_ValueLong(1, (int)_DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER);
            }
        }

        //Called in the waypoint to run after LoadProviderDefaultRadioMenuItems method
        private static void LoadTrunkedPreambleLengths(Iprovider provider) {
            // An empty queue means nothing was stored, and the field keeps whatever the reset
            // produced.
            if (_trunkedPreambleLengths.Count > 0) { 
                IdbField trunkedPreambleLengthsField = provider.Items[230].Fields["DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"];
                for (int i = 1; i <= trunkedPreambleLengthsField.RecordCount; i++) {
                    // Values go back by position, so record i receives the i-th value queued by
                    // StoreTrunkedPreambleLengths. Any values beyond the current record count stay
                    // queued until the next store clears them.
                    trunkedPreambleLengthsField.set_ValueLong(i, _trunkedPreambleLengths.Dequeue());
                }
            }
        }

        /// <summary>
        /// Rebuilds head items 4, 5, 81, 82 and 90 from scratch, leaving each with exactly
        /// MinRecords new records. Any item the head partition lacks is skipped.
        /// </summary>
        private static void LoadProviderDefaultRadioMenuItems(Iprovider objDestProvider)  {
            IdbPartition objPartition = objDestProvider.HeadPartition;
            int[] arrItemIds = { 4, 5, 81, 82, 90 };
            foreach (int intItemCur in arrItemIds) {
                if(objPartition.Items.Exists(intItemCur)) {
                    objPartition.Items[intItemCur].EmptyItem(true);
                    IdbItem objItem = objPartition.Items[intItemCur];
                    // Emptying the item first means the item ends up with MinRecords records, not
                    // its old count plus MinRecords.
                    for (int i = 1; i <= objItem.MinRecords; i++) {
                        objItem.AddRecord();
                    }                  
                }
            }
        }
        
        /// <summary>
        /// BackwardsCompatibility Map function to transform Torso and Head DB 210 to DB 242.
        /// </summary>
        private static void MapDatabaseChangesDB210ToDB242(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // Nothing is copied from the source here. Torso items 3, 4 and 60 and head item 3 are
            // each emptied and refilled with MinRecords new records.
            IdbPartition objTorsoPartition = objDestProvider.TorsoPartition;
            IdbPartition objHeadPartition = objDestProvider.HeadPartition;

            foreach (int intItemId in new int[] { 3, 4, 60 }) {
                IdbItem objItem = objTorsoPartition.Items[intItemId];
                objItem.EmptyItem(true);
                for (int i = 1; i <= objItem.MinRecords; i++) {
                    objItem.AddRecord();
                }
            }

            objHeadPartition.Items[3].EmptyItem(true);
            for (int i = 1; i <= objHeadPartition.Items[3].MinRecords; i++) {
                objHeadPartition.Items[3].AddRecord();
            }
        }

        /// <summary>
        /// BackwardsCompatibility Map function to transform Torso and Head DB 242 to DB 210.
        /// </summary>
        private static void MapDatabaseChangesDB242ToDB210(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // The only step for this direction is dropping the first scan group member record and
            // renumbering the links that point past it.
            RollbackScanGroupMembers(objDestProvider);
        }

        private static void MapDatabaseChangesDB243ToDB244(Itier tier, Iprovider srcProvider, Iprovider destProvider) {
            IdbPartition torsoPartition = destProvider.TorsoPartition;
            // The head partition comes from the source while the torso partition is the
            // destination's, so the lock values below travel from source head item 86 to
            // destination torso item 22.
            IdbPartition headPartition = srcProvider.HeadPartition;
            //Page88: PTT Operation Mode C part - turn off PTT Operation Mode T part:
            torsoPartition.Items[4].Fields["RepeatFlag"].set_ValueLong(75, 0);
            torsoPartition.Items[4].Fields["RepeatFlag"].set_ValueLong(76, 0);
            // Only record 1 is copied, so the torso receives the single lock setting the head
            // holds.
            torsoPartition.Items[22].Fields["DSDBM_SECURITY_LOCK_SETTING"].set_ValueLong(1, headPartition.Items[86].Fields["DSDBM_SECURITY_LOCK_SETTING"].get_ValueLong(1));

            //Security lock code for head and torso.  (DB 010 has only one Security lock code.)
            VLong lockPin = headPartition.Items[86].Fields["DSDBM_SECURITY_LOCK_PIN_CODE"].get_ValueNumList(1);
            // The PIN is copied as a whole number list into record 1 of the torso item.
            torsoPartition.Items[22].Fields["DSDBM_SECURITY_LOCK_PIN_CODE"].set_ValueNumList(1, lockPin);

            //Start of FnKey Redesign

            //Set up the Tx9100 FnKeyOperationMode Long Value
            torsoPartition.Items[15].Fields["DSDBM_FN_KEY_OP_MODE"].set_ValueLong(5, 1);
            torsoPartition.Items[15].Fields["DSDBM_FN_KEY_OP_MODE"].set_ValueLong(6, 1);

            //End FnKey Redesign
        }

        /// <summary>
        /// Converts each network's KMF profile reference from a stored ID into a zero-based
        /// position within item 233, and copies each channel's ChannelANR flag into the extended
        /// ALC field.
        /// </summary>
        private static void MapDatabaseChangesDB255ToDB256(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            IdbPartition objTorsoPartition = objDestProvider.TorsoPartition;
            
            IdbItem networkItem = objTorsoPartition.Items[200];
            IdbItem channelItem = objTorsoPartition.Items[5];

            //Update DSDBM_NETWORK_KMF_PROFILE_ID value.
            for (int i = 1; i <= networkItem.RecordCount; i++) {
                int val = networkItem.Fields["DSDBM_NETWORK_APCO_KMF_PROFILE_ID"].get_ValueLong(i);
                // A value of zero or less means no profile, so that record keeps its value and its
                // OTAR flag is left alone.
                if (val > 0) {
                    networkItem.Fields["DSDBM_NETWORK_APCO_OTAR_ENABLE"].set_ValueLong(i, 1);
                    // FindLong gives the 1-based record holding that ID, and subtracting 1 makes
                    // it zero-based. For example, if ID 12 sits in record 3, the network stores 2.
                    int newIndex = objDestProvider.Items[233].Fields["DSDBM_APCO_KMF_PROFILE_ID"].FindLong(val);
                    networkItem.Fields["DSDBM_NETWORK_APCO_KMF_PROFILE_ID"].set_ValueLong(i, newIndex - 1);
                }
            }

            //Move ChannelANR to DSDBM_CHANNEL_EXTENDED_ALC_ENABLED.
            for (int i = 1; i <= channelItem.RecordCount; i++) {
                // Each channel record copies the value at the same record number, so both fields
                // need the same record count.
                channelItem.Fields["DSDBM_CHANNEL_EXTENDED_ALC_ENABLED"].set_ValueLong(i, channelItem.Fields["ChannelANR"].get_ValueLong(i));
            }
        }

        private static void MapDatabaseChangesDB242ToDB243(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // The whole 242-to-243 change is delegated to the local tier's menu object working on
            // the destination provider.
            TierSupport.gobjLocalTier.Menu.APCOUpdateMenuDB242ToDB243(objDestProvider);
        }

        /// <summary>
        /// Applies the DB101 load conversions to the destination: function key action types,
        /// conventional LSK menu values, and the power-up startup choice and group copied from
        /// source item 17 into item 145.
        /// </summary>
        private static void OnLoadDB101(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            //Backwards Compatibility for Function Keys
            RemapFunctionKeyActions(tier, objDestProvider, new int[] { 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54 }, new int[] { 0, 37, 38, 39, 40, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56 });

            //Backwards Compatibility for Conventional LSK enumerations
            RemapFieldEnums(tier, objDestProvider, 83, "DSDBM_CONV_LSK_ACCESS_MENU", new int[] { 2, 3, 4, 5, 6, 7, 8 }, new int[] { 7, 8, 9, 10, 12, 3, 11 });

            //Add code to map old value of Power Up Startup to the new format
            objDestProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(1, objSrcProvider.Items[17].Fields["GroupActivityOnPowerUp"].get_ValueLong(1));
            // This runs after the copy above, so the source's value 1 is stored as 2 in the new
            // field, and other values pass through unchanged.
            RemapFieldEnums(tier, objDestProvider, 145, "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP", new int[] { 1 }, new int[] { 2 });
            // The group pointer is copied as is. Only the channel/group choice needs remapping.
            objDestProvider.Items[145].Fields["DSDBM_STARTUP_GROUP"].set_ValueLong(1, objSrcProvider.Items[17].Fields["DSDBM_GROUP_POWER_UP_GROUP_POINTER"].get_ValueLong(1));
        }

        /// <summary>
        /// Inverse of OnLoadDB101. Function key values 41 to 43 map to 0, which
        /// RemapFunctionKeyActions treats as deleting the action, and LSK values 2 and 4 to 6 map
        /// to 0.
        /// </summary>
        private static void OnSaveDB101(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            //Backwards Compatibility for Function Keys
            RemapFunctionKeyActions(tier, objDestProvider, new int[] { 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56 }, new int[] { 38, 39, 40, 41, 0, 0, 0, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54 });

            //Backwards Compatibility for Conventional LSK enumerations
            RemapFieldEnums(tier, objDestProvider, 83, "DSDBM_CONV_LSK_ACCESS_MENU", new int[] { 2, 4, 5, 6, 7, 8, 9, 10, 12, 3, 11 }, new int[] { 0, 0, 0, 0, 2, 3, 4, 5, 6, 7, 8 });

            //Add code to map back from the new format of Power Up Startup to the old value
            objDestProvider.Items[17].Fields["GroupActivityOnPowerUp"].set_ValueLong(1, objSrcProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].get_ValueLong(1));
            // The remap runs after the copy back into item 17, turning new-format 1 into 0 and 2
            // into 1. For example, a stored 2 becomes 1.
            RemapFieldEnums(tier, objDestProvider, 17, "GroupActivityOnPowerUp", new int[] { 1, 2 }, new int[] { 0, 1 });
            objDestProvider.Items[17].Fields["DSDBM_GROUP_POWER_UP_GROUP_POINTER"].set_ValueLong(1, objSrcProvider.Items[145].Fields["DSDBM_STARTUP_GROUP"].get_ValueLong(1));
        }

        /// <summary>
        /// Rewrites the action type of each programmable action that a function key record in torso
        /// or head item 15 points to, using the pairs arrMapFrom[i] to arrMapTo[i]. Action records
        /// in item 24 that no key points to are left untouched.
        /// </summary>
        public static void RemapFunctionKeyActions(Itier tier, Iprovider objProvider, int[] arrMapFrom, int[] arrMapTo) {
            IdbPartition[] arrPartitions = { objProvider.TorsoPartition, objProvider.HeadPartition };
            // If the arrays differ in length, nothing is changed at all, in either partition.
            if (arrMapFrom.Length == arrMapTo.Length) {
                clsCol objMap = new clsCol();
                // Every pair of the two arrays is added to the map, starting at index 0. The map
                // is keyed by the old value as a string and holds the new value.
                for (int i = 0; i <= arrMapTo.Length - 1; i++) {
                    objMap.Add(arrMapTo[i], Convert.ToString(arrMapFrom[i]), null, null);
                }

                foreach (IdbPartition objPartition in arrPartitions) {
                    if (objPartition != null) {
                        IdbItem objFunctionKeyMaps = objPartition.Items[15];
                        IdbItem objFunctionStrings = objPartition.Items[24];
                        //Loop through all function key maps
                        for (int i = 1; i <= objFunctionKeyMaps.RecordCount; i++) {
                            //Get action enum
                            int iActionID = objFunctionKeyMaps.Fields["FnKeyShortPressActionID"].get_ValueLong(i);
                            // Only one action per key record is examined. The long-press action is
                            // read only when the short-press ID is zero or negative.
                            if (iActionID <= 0) {
                                iActionID = objFunctionKeyMaps.Fields["FnKeyLongPressActionID"].get_ValueLong(i);
                            }
                            if (iActionID > 0) {
                                // Stored action types are zero-based while the map uses values one
                                // higher, so 1 is added before the lookup and subtracted after.
                                int iEnumValue = objFunctionStrings.Fields["ProgrammableActionType"].get_ValueLong(iActionID) + 1;
                                if (objMap.Exists(Convert.ToString(iEnumValue))) {
                                    int iMappedValue = Convert.ToInt32(objMap[Convert.ToString(iEnumValue)]);
                                    if (iMappedValue == 0) {
                                        //No mapping for this enum, so delete the action
                                        objFunctionStrings.Fields["ProgrammableActionType"].set_ValueLong(iActionID, 0);
                                    } else {
                                        // For example, with OnLoadDB101's tables a stored 40 is
                                        // looked up as 41, mapped to 44 and written back as 43. A
                                        // stored 36 is looked up as 37, maps to 0 and is cleared.
                                        objFunctionStrings.Fields["ProgrammableActionType"].set_ValueLong(iActionID, iMappedValue - 1);
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Rewrites every record of one named field in torso and head through the from/to pairs. A
        /// partition that is null or lacks the item or the field is skipped.
        /// </summary>
        public static void RemapFieldEnums(Itier tier, Iprovider objDestProvider, int itemId, string strFieldName, int[] arrMapFrom, int[] arrMapTo) {
            if (arrMapFrom.Length == arrMapTo.Length) {
                IdbPartition[] arrPartitions = { objDestProvider.TorsoPartition, objDestProvider.HeadPartition };
                clsCol objMap = new clsCol();
                // As in the function key remap, every pair is used here, starting at index 0.
                // Values absent from the map are left unchanged.
                for (int i = 0; i <= arrMapFrom.Length - 1; i++) {
                    objMap.Add(arrMapTo[i], Convert.ToString(arrMapFrom[i]), null, null);
                }

                foreach (IdbPartition objPartition in arrPartitions) {
                    if (objPartition != null && objPartition.Items.Exists(itemId) && objPartition.Items[itemId].Fields.Exists(strFieldName)) {
                        IdbField field = objPartition.Items[itemId].Fields[strFieldName];
                        for (int i = 1; i <= field.RecordCount; i++) {
                            // Values are compared directly with no offset, and each record is read
                            // once. With OnLoadDB101's LSK table, a 2 becomes 7 and is not then
                            // turned into 3 by the 7-to-3 pair.
                            string val = Convert.ToString(field.get_ValueLong(i));
                            if (objMap.Exists(val)) {
                                field.set_ValueLong(i, Convert.ToInt32(objMap[val]));
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Replaces each function key action of type 34 with type 53. OnLoadDB200 performs the
        /// reverse swap.
        /// </summary>
        private static void OnLoadDB201(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            IdbPartition objTorsoPartition = objDestProvider.TorsoPartition;
            IdbPartition objHeadPartition = objDestProvider.HeadPartition;

            //Replace remote monitor group actions with remote monitor menu actions
            IdbItem objFnKeyActions = objDestProvider.Items[24];
            for (int i = 1; i <= objFnKeyActions.RecordCount; i++) {
                // The test reads the provider-level item 24, but the write goes to the same record
                // number in both the torso and the head item 24.
                if (objFnKeyActions.Fields["ProgrammableActionType"].get_ValueLong(i) == 34) {
                    objTorsoPartition.Items[24].Fields["ProgrammableActionType"].set_ValueLong(i, 53);
                    objHeadPartition.Items[24].Fields["ProgrammableActionType"].set_ValueLong(i, 53);
                }
            }
        }

        private static void OnLoadDB200(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            IdbPartition objTorsoPartition = objDestProvider.TorsoPartition;
            IdbPartition objHeadPartition = objDestProvider.HeadPartition;

            //Replace remote monitor menu actions with remote monitor group actions
            IdbItem objFnKeyActions = objDestProvider.Items[24];
            for (int i = 1; i <= objFnKeyActions.RecordCount; i++) {
                // Type 53 goes back to 34 at the same record in both partitions. All other types
                // are left unchanged.
                if (objFnKeyActions.Fields["ProgrammableActionType"].get_ValueLong(i) == 53) {
                    objTorsoPartition.Items[24].Fields["ProgrammableActionType"].set_ValueLong(i, 34);
                    objHeadPartition.Items[24].Fields["ProgrammableActionType"].set_ValueLong(i, 34);
                }
            }
        }

        private static void OnLoadDB203(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // Strings.Left returns the first six characters of the tier key, so only tiers whose
            // key starts with TP9000 get the contrast level set. Level 10 is used here, and
            // OnLoadDB202 sets level 5.
            if (Strings.Left(objDestProvider.TierKey, 6) == "TP9000") {
                objDestProvider.HeadPartition.Items[38].Fields["DSDBM_CONTRAST_LEVEL"].set_ValueLong(1, 10);
            }
        }

        private static void OnLoadDB202(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            if (Strings.Left(objDestProvider.TierKey, 6) == "TP9000") {
                objDestProvider.HeadPartition.Items[38].Fields["DSDBM_CONTRAST_LEVEL"].set_ValueLong(1, 5);
            }
        }

        //-----------------------------------------------------------
        //Backwards compatibility for 3WaySelector Button
        //-----------------------------------------------------------
        private static void Map3WaySelectorDB203To204(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // Despite its name, this variable is the destination item, so the selector value is
            // read and rewritten in place.
            IdbItem objSrcDBitem = objDestProvider.Items[220];

            // Rotates the three assignments: LIST_PREVIOUS becomes TALKGROUP_UP, TALKGROUP_UP
            // becomes DESCRETE, and DESCRETE becomes LIST_PREVIOUS. The value is read once, so no
            // case can cascade into another, and any other value is left as it is.
            switch ((iohp_portable3WayAssignment_t)objSrcDBitem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1)) {
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_LIST_PREVIOUS:
                    objSrcDBitem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                          (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_TALKGROUP_UP);
                    break;
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_TALKGROUP_UP:
                    objSrcDBitem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                          (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_DESCRETE);
                    break;
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_DESCRETE:
                    objSrcDBitem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                          (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_LIST_PREVIOUS); 
                    break;
            }
        }

        private static void Map3WaySelectorDB204To203(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            IdbItem objDestDBItem = objDestProvider.Items[220];
            IdbItem objSrcDBitem = objSrcProvider.Items[220];
        
            // Reads the source value and writes the destination using the reverse rotation of
            // Map3WaySelectorDB203To204. If the source holds any other value, the destination is
            // not touched.
            switch ((iohp_portable3WayAssignment_t)objSrcDBitem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1)) {
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_LIST_PREVIOUS:
                    objDestDBItem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                      (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_DESCRETE);
                    break;
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_TALKGROUP_UP:
                    objDestDBItem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                      (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_LIST_PREVIOUS);
                    break;
                case iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_DESCRETE:
                    objDestDBItem.Fields["DSDBM_APCO_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(1, 
                                      (int)iohp_portable3WayAssignment_t.WAY_ASSIGNMENT_TALKGROUP_UP); 
                    break;
            }        
        }

        private static void MapAudibleIndicatorDB204To210(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider) {
            // Appends two records to the destination's item 4 without setting any of their values.
            objDestProvider.Items[4].AddRecord();
            objDestProvider.Items[4].AddRecord();
        }


        //-----------------------------------------------------------
        //Backwards compatibility for American site scanning
        //-----------------------------------------------------------

        private static void RollbackScanGroupMembers(Iprovider objDest) {
            int i = 0;
            IdbItem objItem = objDest.Items[18];
            // Removes the first group member record, so every stored record-number link past it
            // has to move down by one.
            objItem.DeleteRecord(1);

            IdbField objField = objItem.Fields["GroupNextMemberRecordNum"];

            i = 1;
            while (i <= objItem.RecordCount) {
                // Each remaining member's next-member link is reduced by one. For example, a link
                // to record 5 becomes 4, and a link to record 1 becomes 0.
                objField.set_ValueLong(i, objField.get_ValueLong(i) - 1);
                i++;
            }
            // Each group's first-member link in item 16 is shifted the same way, so it keeps
            // pointing at the same member.
            objItem = objDest.Items[16];
            objField = objItem.Fields["FirstGroupMember"];

            i = 1;
            while (i <= objItem.RecordCount) {
                objField.set_ValueLong(i, objField.get_ValueLong(i) - 1);
                i++;
            }
        }

        //-----------------------------------------------------------
        //Backwards compatibility for GPIO Port still in blue format
        //-----------------------------------------------------------
        private static void GPIOEnumerationsToBlue(Iprovider srcProvider, Iprovider destProvider) {
            //Map Input actions changes   
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(40, 46);       //Up                            => SnapShot                                  
            // Each input pair is applied to both the activation and the deactivation fields. None
            // of the targets 44 to 47 is also a source in this block, so the order of these calls
            // does not matter.
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(40, 46);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(42, 44);       //Side Button 1                 => PTT Hot Mic.                             
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(42, 44);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(43, 45);       //Side Button 2                 => PTT Privacy                               
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(43, 45);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(41, 47);       //Side Button 3                 => PTT Toggle                                 
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(41, 47);

            //Map Out action chages
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(46, 48);                 //Up                            => SnapShot                                   
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(47, 49);                 //Side Button 4                 => CentracomIII Group Scan State      
            // Order matters in the output block. 46 and 47 have already been moved to 48 and 49,
            // so the 46 and 47 written here are not moved again.
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(42, 46);                 //Side Button 1                 => Speaker Override  
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(43, 47);                 //Side Button 2                 => Speaker Stage      
            // Likewise, 42 and 43 have just been moved to 46 and 47 before 44 and 45 take their
            // place.
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(44, 42);                 //Privacy                       => PTT Active       
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(45, 43);                 //DFMF Page                     => PTT Grant       
        }

        private static void GPIOEnumerationsFromBlue(Iprovider srcProvider, Iprovider destProvider) {
            //Map Input actions changes 
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(46, 40);        //SnapShot                       => Up                             
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(46, 40);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(44, 42);        //PTT Hot Mic.                   => Side Button 1                                          
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(44, 42);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(45, 43);        //PTT Privacy                    => Side Button 2                                      
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(45, 43);
            destProvider.Items[55].Fields["DigitalIOInputActivationAction"].ReplaceLong(47, 41);        //PTT Toggle                     => Side Button 3                              
            destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].ReplaceLong(47, 41);

            //Map Out actions 
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(42, 44);                 //Side Button 1                 => PTT Active       
            // Output values 42 and 43 are moved away first, so the 42 and 43 produced from 46 and
            // 47 below are not remapped again.
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(43, 45);                 //Side Button 2                 => PTT Grant  
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(46, 42);                 //Speaker Override              => Side Button 1     
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(47, 43);                 //Speaker Stage                 => Side Button 2      
            // This runs after 46 and 47 were rewritten to 42 and 43, so the 46 and 47 produced
            // from 48 and 49 stay as they are.
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(48, 46);                 //SnapShot                      => Up                                       
            destProvider.Items[56].Fields["DigitalIOOutputAction"].ReplaceLong(49, 47);                 //CentracomIII Group Scan State => Side Button 4                                            
        }

        //-----------------------------------------------------------
        //Backwards compatibility for Audible Indicators for Mr Blue
        //-----------------------------------------------------------
        private static void RebuildAudibleIndicatorsToMrBlue(Iprovider srcProvider, Iprovider destProvider) {
            int i = 0;
            int j = 0;

            // The source item 4 is positional, with record n holding indicator n-1, while the
            // destination is searched by indicator ID. The destination is rebuilt to MinRecords
            // records before the flags are filled in.
            IdbField objSrcEnabledFlagField = srcProvider.Items[4].Fields["EnabledFlag"];
            IdbField objSrcProgIndexField = srcProvider.Items[4].Fields["ProgIndex"];

            IdbItem objDestAudibleIndicatorsItem = destProvider.Items[4];
            IdbField objDestEnabledFlagField = objDestAudibleIndicatorsItem.Fields["EnabledFlag"];
            IdbField objDestProgIndexField = objDestAudibleIndicatorsItem.Fields["ProgIndex"];
            IdbField objDestIndicatorField = objDestAudibleIndicatorsItem.Fields["DSDBM_AUDIBLE_INDICATORS_ID"];

            // Emptying and refilling the item means any indicator ID that no loop below finds a
            // match for keeps the default from the fresh records.
            objDestAudibleIndicatorsItem.EmptyItem(true);

            i = 1;
            while (i <= objDestAudibleIndicatorsItem.MinRecords) {
                objDestAudibleIndicatorsItem.AddRecord();
                i++;
            }

            //Copy over initial 76 blue indicators
            i = 0;
            while (i <= 75) {
                // FindLong returns the destination record holding indicator ID i, and 0 when none
                // does, in which case nothing is written. Source record i+1 supplies the flag, so
                // ID 0 reads record 1 and ID 75 reads record 76.
                j = objDestIndicatorField.FindLong(i);
                if (j != 0) {
                    objDestEnabledFlagField.set_ValueLong(j, objSrcEnabledFlagField.get_ValueLong(i + 1));
                }
                i++;
            }

            //Low Battery indicator
            j = objDestIndicatorField.FindLong(77);
            // Indicator ID 77 takes its flag from source record 76.
            if (j != 0) {
                objDestEnabledFlagField.set_ValueLong(j, objSrcEnabledFlagField.get_ValueLong(76));
            }

            //Out of Range indicator
            j = objDestIndicatorField.FindLong(78);
            // Indicator ID 78 takes its flag from source record 77.
            if (j != 0) {
                objDestEnabledFlagField.set_ValueLong(j, objSrcEnabledFlagField.get_ValueLong(77));
            }

            i = 1;
            // ProgIndex is copied record by record over the destination's whole record count, so
            // the source is read at the same positions.
            while (i <= objDestProgIndexField.RecordCount) {
                objDestProgIndexField.set_ValueLong(i, objSrcProgIndexField.get_ValueLong(i));
                i++;
            }

        }

        /// <summary>
        /// The reverse of RebuildAudibleIndicatorsToMrBlue. The source is searched by indicator ID
        /// and the destination is written by record position after being rebuilt to MinRecords
        /// records.
        /// </summary>
        private static void RebuildAudibleIndicatorsFromMrBlue(Iprovider srcProvider, Iprovider destProvider) {
            int i = 0;
            int j = 0;

            IdbField objSrcEnabledFlagField = srcProvider.Items[4].Fields["EnabledFlag"];
            IdbField objSrcIndicatorField = srcProvider.Items[4].Fields["DSDBM_AUDIBLE_INDICATORS_ID"];
            IdbField objSrcProgIndexField = srcProvider.Items[4].Fields["ProgIndex"];

            IdbItem objDestAudibleIndicatorsItem = destProvider.Items[4];
            objDestAudibleIndicatorsItem.EmptyItem(true);

            i = 1;
            while (i <= objDestAudibleIndicatorsItem.MinRecords) {
                objDestAudibleIndicatorsItem.AddRecord();
                i++;
            }

            IdbField objDestEnabledFlagField = objDestAudibleIndicatorsItem.Fields["EnabledFlag"];
            IdbField objDestProgIndexField = objDestAudibleIndicatorsItem.Fields["ProgIndex"];

            //Copy over the first 46 indicators
            i = 0;
            while (i <= 45) {

                j = objSrcIndicatorField.FindLong(i);
                if (j != 0) {
                    // Indicator ID i goes to destination record i+1, so IDs 0 to 45 fill records 1
                    // to 46. A 0 from FindLong means the ID is absent, and that record keeps its
                    // default.
                    objDestEnabledFlagField.set_ValueLong(i + 1, objSrcEnabledFlagField.get_ValueLong(j));
                }
                i++;
            }

            // Records 47 to 74 are explicitly disabled, with their flags set to 0.
            i = 47;
            while (i <= 74) {
                objDestEnabledFlagField.set_ValueLong(i, 0);
                i++;
            }

            //Low Battery indicator
            j = objSrcIndicatorField.FindLong(76);
            if (j != 0) {
                // Source indicator ID 76 lands in record 77.
                objDestEnabledFlagField.set_ValueLong(77, objSrcEnabledFlagField.get_ValueLong(j));
            }

            //VAMS Out of Range indicator
            j = objSrcIndicatorField.FindLong(77);
            if (j != 0) {
                // Source indicator ID 77 lands in record 76.
                objDestEnabledFlagField.set_ValueLong(76, objSrcEnabledFlagField.get_ValueLong(j));
            }

            i = 1;
            // As in the forward direction, ProgIndex is copied by record position over the
            // destination's record count.
            while (i <= objDestProgIndexField.RecordCount) {
                objDestProgIndexField.set_ValueLong(i, objSrcProgIndexField.get_ValueLong(i));
                i++;
            }
        }
        //-----------------------------------------------------------
        //Scroll LSK 
        //-----------------------------------------------------------
        private static void ScrollLskKeyMenuToBlue(Iprovider srcProvider, Iprovider destProvider) {
            // Lookup table indexed by the old quick-access value. For example, 1 becomes 6 and 5
            // becomes 3. The stored value must lie between 0 and 14 to index this table.
            int[] objQKNewValues = {
                               0, 6, 1, 8, 2, 3, 5, 4, 9, 10, 11, 12, 13, 14, 5 };


            IdbItem radioMenu = destProvider.HeadPartition.Items[83];
            IdbField quickAccessMenu = radioMenu.Fields["DSDBM_CONV_QUICK_ACCESS_MENU"];
            quickAccessMenu.set_ValueLong(1, objQKNewValues[quickAccessMenu.get_ValueLong(1)]);
            // Only record 1 is converted. An LSK value of 12 becomes 5, and every other value is
            // kept.
            if (radioMenu.Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == 12) { //mode toggle
                radioMenu.Fields["DSDBM_CONV_LSK_ACCESS_MENU"].set_ValueLong(1, 5);
            }
        }
        private static void ScrollLskKeyMenuFromBlue(Iprovider srcProvider, Iprovider destProvider) {
            // Reverse table indexed by the current value. For example, 1 becomes 2 and 5 becomes
            // 14, and both 6 and 7 become 1.
            int[] objQKNewValues = {
                                  0, 2, 4, 5, 7, 14, 1, 1, 3, 8, 9, 10, 11, 12, 13 };

            IdbItem radioMenu = destProvider.HeadPartition.Items[83];
            IdbField quickAccessMenu = radioMenu.Fields["DSDBM_CONV_QUICK_ACCESS_MENU"];
            quickAccessMenu.set_ValueLong(1, objQKNewValues[quickAccessMenu.get_ValueLong(1)]);
            // An LSK value of 5 becomes 12 again. Every other value is unchanged.
            if (radioMenu.Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == 5) {//mode toggle
                radioMenu.Fields["DSDBM_CONV_LSK_ACCESS_MENU"].set_ValueLong(1, 12);
            }
        }

        //Backwards compatibility for menu update
        private static void MenuToBlue(Iprovider srcProvider, Iprovider destProvider) {
            // Window IDs are changed in the destination head, but menu paths are traced through
            // the source head partition's tree.
            IdbPartition objHeadPartition = destProvider.HeadPartition;
            IdbPartition srcObjHeadPartition = srcProvider.HeadPartition;
            IcolDbFields objCol = objHeadPartition.Items[5].Fields;

            IdbField menuString = objCol["DSDBM_MENU_STRING"];
            IdbField menuWindowId = objCol["DSDBM_MENU_WINDOW_ID"];
            IdbField menuLabelId = objCol["DSDBM_MENU_LABEL_ID"];
            IdbField menuChild = objCol["DSDBM_MENU_CHILD"];
            


            // Shifts window IDs 75 to 120 up by 3, going from high to low. Because 78 has already
            // moved to 81 by the time 75 becomes 78, no value is shifted twice.
            for (int index = 120; index >= 75; index += -1) {
                menuWindowId.ReplaceLong(index, index + 3);
            }

            // The menu entry point 104 is moved to 107, matching the +3 shift applied to the
            // window IDs.
            objHeadPartition.Items[4].Fields["DSDBM_MENU_ENTRY_POINT_ID"].ReplaceLong(104, 107); //Manual Mode Channel List

            clsCol objMenuIdMap = PopulateTranslationCollectionNodeIdx();

            // Loop through all the records, remove any old index menus that are not in the old mapping
            for (int i = 1; i <= menuChild.RecordCount; i++) {
                // The string is written back only when MenuMassage returns a non-empty result, so
                // an empty result leaves the old text in place.
                string strCurrentMenuString = MenuMassage(menuString.get_ValueString(i));
                if (!string.IsNullOrEmpty(strCurrentMenuString)) {
                    menuString.set_ValueString(i, strCurrentMenuString);
                }

                // The lookup key is the path from BacktrackPath, an underscore, then this record's
                // window ID after the +3 shift above.
                string strMenuPath = TierSupport.gobjLocalTier.Menu.BacktrackPath(srcObjHeadPartition, i, 1) + "_" + menuWindowId.get_ValueLong(i);
                // The label is cleared first, so a record whose key is missing from the map keeps
                // 0.
                menuLabelId.set_ValueLong(i, 0);
                if (objMenuIdMap.Exists(strMenuPath)) {
                    menuLabelId.set_ValueLong(i, Convert.ToInt32(objMenuIdMap[strMenuPath]));
                }

                //If its not in the mapping then remove it from the menu
                if (menuLabelId.get_ValueLong(i) == 0) {
                    // A record with label 0 is removed, whether its key was missing or the map
                    // gave 0. The loop limit is read again on every pass.
                    TierSupport.gobjLocalTier.Menu.RemoveMenuItem(objHeadPartition.Items[5], i);
                }
            }
        }
    }
}
