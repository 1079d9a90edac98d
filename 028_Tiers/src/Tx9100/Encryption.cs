/*
 * Maintains encryption key records and keeps the reference and label fields that point at them
 * consistent across the provider's data items. Keys are identified by a numeric reference, and
 * other records store that reference plus a virtual label field that the UI shows. The methods
 * translate between the two: label to reference when the UI changes (OnChangeRefEncryptionKey),
 * and reference to label on load (GetVirtualEncryptionKeyLabels, GetRefEncryptionKeyLabel). When a
 * key's label or reference changes, the new value is pushed into every record still holding the
 * old one, and deleting a key is refused while references to it remain. Before writing, keys are
 * sorted by reference and a circular linked list of label records is rebuilt in item 73, and each
 * key's 0-based position in that list is stored in its label pointer. Further handlers clear
 * dependent encryption settings when modes or data settings change, and set the global change-all
 * flags from channel data.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Runtime.CompilerServices;

using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Tiers.Tx9100;
using Types;
using Row = Garteno.DataSchema.Torso.DSDBM_APCO_NETWORKRow;
using XpaCore;
using static Garteno.DataSchema.Torso.NetworkExtensions;   // for using Enable

namespace Tiers.Tx9100
{
    /// <summary>
    /// The class holds no state apart from the constant below. Every method reads and writes
    /// through the Iprovider or Itier it is given, so results depend on the provider's current
    /// records. Record numbers used with the provider are 1-based, while pointers and IDs stored
    /// into item 73 are 0-based (record number minus one).
    /// </summary>
    [SuppressMessage("ReSharper", "ArrangeThisQualifier")]
    [SuppressMessage("ReSharper", "PossibleNullReferenceException")]
    [SuppressMessage("ReSharper", "PossibleMistakenCallToGetType.2")]
    [SuppressMessage("ReSharper", "ReplaceWithSingleCallToSingleOrDefault")]
    [SuppressMessage("ReSharper", "ConvertToConstant.Local")]
    [SuppressMessage("ReSharper", "ConvertToUsingDeclaration")]
    [SuppressMessage("ReSharper", "ConvertIfStatementToReturnStatement")]
    public class Encryption
    {
        /// <summary>
        /// This constant is exactly ten characters long, so Strings.Left(…, 10) in
        /// WriteEncryptionKeyLabels recovers it whole from the padded list entry.
        /// </summary>
        private const string cDEFAULT_KEY_LIST_LABEL = "EncKeyList";


        public bool GetChannelProfileEncryptionKeyComboItems(Iprovider provider, string strUIID,
            int lngRecordNr, List<string> xarComboItems)
        {
            // A null list is left alone, and the method still returns true. Otherwise the list
            // always ends up with a leading empty entry, so combo index n lines up with record n
            // of item 222.
            if (xarComboItems != null)
            {
                // When the item selected by the DSDBM_APCO_ENCRYPT_KEY enum value has no records,
                // only the empty entry is added.
                if (provider.Items[(int)dsdbm_items_main.DSDBM_APCO_ENCRYPT_KEY].RecordCount == 0)
                {
                    xarComboItems.Clear();
                    xarComboItems.Add(string.Empty);
                }
                else
                {
                    // Appends after a single empty entry. The list is cleared first.
                    xarComboItems.Clear();
                    xarComboItems.Add(string.Empty);
                    // Records are 1-based, so the loop runs from 1 to RecordCount inclusive. For
                    // example, three records with labels L1, L2 and L3 give the items "", L1, L2,
                    // L3.
                    for (int lngRecord = 1;
                        lngRecord <= provider.Items[222].RecordCount;
                        lngRecord++)
                        xarComboItems.Add(
                            provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"].get_ValueString(lngRecord));
                    xarComboItems[0] = string.Empty;
                }
            }
            return true;
        }

        // Call to populate UI text boxes
        public bool GetRefEncryptionKeyLabel(Iprovider provider, string strDerivedFieldID,
            int lngRecordNr, string strUIID,
            dsdbm_items_main itemId
        )
        {
            int[] lngArray = null;
            // Reads the key reference stored in field strUIID of itemId's record lngRecordNr. That
            // reference is then looked up in item 222, and the result is written into the derived
            // field for the same record number.
            int lngTEMP = provider.Items[(int)itemId].Fields[strUIID].get_ValueLong(lngRecordNr);
            // FindMatchesLong fills lngArray with the numbers of the matching records, and only
            // the first returned match supplies the label. When there is no match, the field's
            // DefaultValueString is written instead, so the derived field is written on both
            // paths.
            if (provider.Items[222].FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE",
                lngTEMP, ref lngArray))
            {
                string strEncryptionKeyLabel =
                    provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"].get_ValueString(
                        lngArray[0]);

                provider.get_Field(strDerivedFieldID).set_ValueString(lngRecordNr,
                    strEncryptionKeyLabel);
            }
            else
                provider.get_Field(strDerivedFieldID).set_ValueString(lngRecordNr,
                    provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"].DefaultValueString);

            return true;
        }

        /// <summary>
        /// Sets the value in the encryption key list control for the index
        /// whose record is lngRecordNr
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="strDerivedFieldID"></param>
        /// <param name="lngRecordNr"></param>
        /// <returns></returns>
        [SuppressMessage("ReSharper", "UnusedParameter.Global")]
        public bool GetEncryptionKeyLabel(Iprovider provider,
            string strDerivedFieldID, int lngRecordNr)
        {
            // alpha is the label field of item 73. The key's LABEL_POINTER holds a 0-based index
            // into item 73, so adding one gives the record number there.
            var alpha = provider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"];
            int lngNextLabel = provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_LABEL_POINTER"]
                .get_ValueLong(lngRecordNr) + 1;

            string strLabel = string.Empty;

            // A pointer of -1, which ProcessNewKeyLabel stores for a key not yet written out,
            // becomes 0 here and makes the method return false. A pointer beyond the last record
            // of item 73 also returns false.
            if ((lngNextLabel == 0) |
                (lngNextLabel > provider.Items[73].RecordCount))
                return false;
            // When the computed record is 1, nothing is written but the method still returns true,
            // so the derived field keeps whatever value it had.
            if (lngNextLabel != 1)
            {
                strLabel = alpha.get_ValueString(lngNextLabel);
                provider.get_Field(strDerivedFieldID).
                    set_ValueString(lngRecordNr, strLabel);
            }

            return true;
        }

        public bool GetVirtualEncryptionKeyLabels(Itier tier)
        {
            // Recomputes every virtual key label from stored references. For each record of item
            // 200, six references are gathered: four from item 200 and two from item 230 at the
            // same record number. Each is looked up in item 222, and the matching label is written
            // back.
            bool blnOldUpdateUIOnFieldChangeValue = tier.CurrentProvider.UpdateUIOnFieldChange;
            int[] lngArray = null;

            // UI updates on field change are switched off during the bulk writes and restored in
            // the finally block, so an exception cannot leave them switched off.
            tier.CurrentProvider.UpdateUIOnFieldChange = false;

            try
            {
                Iprovider provider = tier.CurrentProvider;

                for (int lngCounter = 1;
                    lngCounter <= provider.Items[200].RecordCount;
                    lngCounter++)
                {
                    IdbItem dbNetworkItem = provider.Items[200];

                    int lngEncyrptKeyIndex = dbNetworkItem
                        .Fields["DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE"]
                        .get_ValueLong(lngCounter);

                    int lngEncyrptIndividualKeyIndex = dbNetworkItem
                        .Fields["DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE"].get_ValueLong(
                            lngCounter);

                    // GPS
                    int lngEncyrptGpsKeyIndex = dbNetworkItem
                        .Fields["DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE"]
                        .get_ValueLong(lngCounter);

                    int lngEncryptUserDataKeyIndex = dbNetworkItem
                        .Fields["DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE"].get_ValueLong(
                            lngCounter);


                    // Item 230 is read with lngCounter, which counts item 200 records, so this
                    // loop relies on the two items sharing record numbering.
                    IdbItem dbPatchAndSGItem = provider.Items[230];
                    int lngPatchDynamicEncryptKeyRef = dbPatchAndSGItem
                        .Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE"]
                        .get_ValueLong(lngCounter);
                    int lngPatchSuperGroupEncryptKeyRef = dbPatchAndSGItem
                        .Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"]
                        .get_ValueLong(lngCounter);

                    // ORDER IMPORTANT
                    List<KeyValuePair<int, string>> encryptionKeysAndTheirLabels =
                        new List<KeyValuePair<int, string>>
                        {
                            new KeyValuePair<int, string>(lngEncyrptKeyIndex,
                                "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"),
                            new KeyValuePair<int, string>(lngEncyrptIndividualKeyIndex,
                                "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"),
                            new KeyValuePair<int, string>(lngEncyrptGpsKeyIndex,
                                "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL"),
                            new KeyValuePair<int, string>(lngPatchDynamicEncryptKeyRef,
                                "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"),
                            new KeyValuePair<int, string>(lngPatchSuperGroupEncryptKeyRef,
                                "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"),
                            new KeyValuePair<int, string>(lngEncryptUserDataKeyIndex,
                                "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL")
                        };

                    // Indexes 3 and 4 are the patch dynamic and supergroup entries and are written
                    // to item 230. Indexes 0 to 2 and 5 go to item 200. Reordering the list above
                    // would send labels to the wrong item, which is why its order matters.
                    for (int index = 0; index <= 5; index++)
                    {
                        // A reference with no matching key leaves the existing label field
                        // unchanged rather than clearing it.
                        if (provider.Items[222].FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE",
                            encryptionKeysAndTheirLabels[index].Key, ref lngArray))
                        {
                            string strName = provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"]
                                .get_ValueString(lngArray[0]);

                            if ((index > 2) && (index < 5))
                            {
                                provider.Items[230].Fields[encryptionKeysAndTheirLabels[index].Value]
                                    .set_ValueString(lngCounter, strName);
                            }
                            else
                            {
                                provider.Items[200].Fields[encryptionKeysAndTheirLabels[index].Value]
                                    .set_ValueString(lngCounter, strName);
                            }
                        }
                    }
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = blnOldUpdateUIOnFieldChangeValue;
            }

            return true;
        }

        /// Triggered from tab control - DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL_TXT.OnChage
        public virtual bool OnChangeRefEncryptionKey(Iprovider provider, string strUIID,
            string newValue, int lngRecordNr)
        {
            int[] lngArray = null;
            int newRef = 0;

            // Turns the label chosen in the UI into a key reference by finding the item 222 record
            // with that label. The first match supplies the reference, and an unknown label stores
            // 0.
            if (provider.Items[222]
                .FindMatchesString("DSDBM_APCO_ENCRYPT_VFIELD_LABEL", newValue, ref lngArray))
                newRef = provider.Items[222]
                    .Fields["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"].get_ValueLong(lngArray[0]);
            else
                newRef = 0; // None

            // The UI field ID decides which reference field is written. Network fields go to item
            // 200, the talkgroup field to item 202, and patch fields to item 230. An unlisted
            // strUIID writes nothing, yet true is still returned. The method is virtual, and the
            // reset handlers below call it with an empty label to recompute a cleared reference.
            switch (strUIID)
            {
                case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL":
                    provider.Items[200].Fields["DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL":
                    provider.Items[200].Fields["DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL":
                    provider.Items[200].Fields["DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY":
                    provider.Items[202].Fields["DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL":
                    provider.Items[230].Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL":
                    provider.Items[230].Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
                case "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL":
                    provider.Items[200].
                        Fields["DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(lngRecordNr, newRef);
                    break;
            }

            return true;
        }

        // only change the one going through tabcontrol
        public bool OnChangeEncryptionKeyLabel(Itier tier,
            string NewValue, int lngRecordNr)
        {
            Iprovider provider = tier.CurrentProvider;
            int[] lngArray = null;
            int lngCounter = 0;
            // existingLabel is read from the key record at lngRecordNr before any copy is
            // rewritten, so it can be used to find every record that still shows the old label.
            string existingLabel = provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"]
                .get_ValueString(lngRecordNr);
            bool blnAlreadyExists = false;

            // The duplicate check compares trimmed text, so " A" clashes with "A". The key's own
            // record is skipped, which lets a label be saved again unchanged. The loop keeps
            // scanning after a hit, but a single hit is enough to reject.
            for (lngCounter = 1; lngCounter <= provider.Items[222].RecordCount; lngCounter++)
            {
                if (lngCounter != lngRecordNr &&
                    (Strings.Trim(NewValue) ==
                     Strings.Trim(provider.Items[222].Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"]
                         .get_ValueString(lngCounter))))
                    blnAlreadyExists = true;
            }

            if (blnAlreadyExists)
            {
                // Returning false here leaves every copy of the old label untouched.
                tier.Messenger.MsgBox(
                    Resources.ThisLabelAlreadyExistsWithinTheListChooseAnotherLabel,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            // These are the same six virtual label fields, in the same order, as in
            // GetVirtualEncryptionKeyLabels, so indexes 3 and 4 again select item 230.
            string[] strEkey =
            {
                "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL",
                "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL",
                "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL",
                "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL",
                "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL",
                "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
            };

            for (int i = 0; i <= strEkey.Length - 1; i++)
            {
                // Matching uses the exact old label, not a trimmed one, and every matching record
                // is rewritten rather than only the first.
                if (i > 2 & i < 5)
                {
                    if (provider.Items[230].FindMatchesString(strEkey[i], existingLabel, ref lngArray))
                    {
                        foreach (int item in lngArray)
                            provider.Items[230].Fields[strEkey[i]].set_ValueString(item, NewValue);
                    }
                }
                else
                {
                    if (provider.Items[200].FindMatchesString(strEkey[i], existingLabel, ref lngArray))
                    {
                        foreach (int item in lngArray)
                            provider.Items[200].Fields[strEkey[i]].set_ValueString(item, NewValue);
                    }
                }
            }

            // Talkgroup label copies live in both item 1200 and item 202, and each copy is
            // renamed.
            if (provider.Items[1200].FindMatchesString("DSDBM_TALKGROUP_VFIELD_ENCR_KEY",
                existingLabel, ref lngArray))
            {
                foreach (int item in lngArray)
                    provider.Items[1200].Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"]
                        .set_ValueString(item, NewValue);
            }

            if (provider.Items[202].FindMatchesString("DSDBM_TALKGROUP_VFIELD_ENCR_KEY",
                existingLabel, ref lngArray))
            {
                foreach (int item in lngArray)
                    provider.Items[202].Fields["DSDBM_TALKGROUP_VFIELD_ENCR_KEY"]
                        .set_ValueString(item, NewValue);
            }

            return true;
        }

        public bool OnChangeEncryptionKeyReference(Itier tier, int newValue,
            int lngRecordNr)
        {
            // the record has been changed
            int[] lngArray = null;
            string[] strEkRef = new string[6];
            int[] lngItem = new int[6];
            Iprovider provider = tier.CurrentProvider;
            // oldRef is read before any write. If the key record already held newValue, oldRef
            // would equal newValue and the replacements below would change nothing, so this must
            // run while the key record still holds the old reference.
            int oldRef = provider.Items[222]
                .Fields["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"].get_ValueLong(lngRecordNr);
            bool blnKeyAlreadyExists = false;

            // The scan stops at the first other key record holding the same reference. For
            // example, changing key 2 to reference 5 while key 4 already uses 5 shows the message
            // and returns false.
            for (int lngRecord = 1; lngRecord <= provider.Items[222].RecordCount; lngRecord++)
            {
                if (lngRecord != lngRecordNr &&
                    newValue == provider.Items[222]
                        .Fields["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"].get_ValueLong(lngRecord))
                {
                    blnKeyAlreadyExists = true;
                    break;
                }
            }

            if (blnKeyAlreadyExists)
            {
                tier.Messenger.MsgBox(
                    Resources.ThisReferenceAlreadyExistsWithinTheListChooseAnotherReference,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            // This updates the voice key reference field of item 200. The six fields in the table
            // below follow, so seven reference fields are remapped in all.
            if (provider.Items[200].FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE",
                oldRef, ref lngArray))
            {
                foreach (int item in lngArray)
                    provider.Items[200].Fields["DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE"]
                        .set_ValueLong(item, newValue);
            }

            // lngItem and strEkRef are parallel arrays: lngItem[i] is the item to search and
            // strEkRef[i] the field within it that is checked for oldRef.
            lngItem[0] = 200;
            strEkRef[0] = "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE";
            lngItem[1] = 200;
            strEkRef[1] = "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE";
            lngItem[2] = 200;
            strEkRef[2] = "DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE";
            lngItem[3] = 202;
            strEkRef[3] = "DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE";
            lngItem[4] = 230;
            strEkRef[4] = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE";
            lngItem[5] = 230;
            strEkRef[5] = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE";

            for (int i = 0; i <= strEkRef.Length - 1; i++)
            {
                // Every match is overwritten, not just the first. With oldRef 3 and newValue 5,
                // each record holding 3 in that field becomes 5.
                if (provider.Items[lngItem[i]].FindMatchesLong(strEkRef[i], oldRef, ref lngArray))
                {
                    foreach (int item in lngArray)
                        provider.Items[lngItem[i]].Fields[strEkRef[i]].set_ValueLong(item, newValue);
                }
            }

            return true;
        }

        public void OnPrewriteProcessing(Itier tier)
        {
            var encryptKeySet = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_ENCRYPT_KEY];
            // Sorting must come first. WriteEncryptionKeyLabels records key record numbers and
            // writes label pointers into the key records, so those values are taken from the
            // sorted order.
            encryptKeySet.SortValuesByField(new[] {"DSDBM_APCO_ENCRYPT_KEY_REFERENCE"});
            WriteEncryptionKeyLabels(tier);
        }

        public bool OnValidateAddKey(Itier tier)
        {
            return true;
        }

        public bool OnValidateDeleteKey(int recordNumber, Itier tier)
        {
            // ReSharper disable once RedundantAssignment
            int[] lngRecordArray = null;
            // Refuses to delete the key at recordNumber while its reference is still in use,
            // showing a message and returning false. It returns true only when no network, active
            // patch or supergroup, or talkgroup use is found.
            IdbItem dbNetworkItem = tier.CurrentProvider.Items[200];
            IdbItem dbPatchSGItem = tier.CurrentProvider.Items[230];
            IdbItem dbTGItem = tier.CurrentProvider.Items[202];

            // Note:  XP format items (fields) are keyed from 1, as VB
            // does, so we don't adjust these when we call applicable Dscl methods.
            int encryptKeyRef = tier.CurrentProvider.Items[222]
                .Fields["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"].get_ValueLong(recordNumber);

            // Check to see if the key is being used at the network or global levels
            string[] networkKeyFields =
            {
                "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE",
                "DSDBM_NETWORK_APCO_INDIVIDUAL_ENCRYPT_KEY_REFERENCE",
                "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_REFERENCE",
                "DSDBM_NETWORK_APCO_GPS_ENCRYPT_KEY_REFERENCE"
            };

            // A match in any of the four network fields blocks deletion. lngRecordArray is reused
            // across calls, and only the boolean result matters in this loop.
            for (int i = 0; i < networkKeyFields.Length; i++)
            {
                var networkKeyField = networkKeyFields[i];
                if (dbNetworkItem.FindMatchesLong(networkKeyField, encryptKeyRef, ref lngRecordArray))
                {
                    tier.Messenger.MsgBox(
                        Resources
                            .ThisEncryptionKeyIsBeingUsedByOneOrMoreChannelProfilesYouMustRemoveAllReferencesToThisKeyBeforeItCanB,
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            
            // Check to see if the key is being used in a patch or supergroup
            string[] patchSgKeyFields =
            {
                "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE", 
                "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"
            };
            foreach (var patchSgField in patchSgKeyFields)
            {
                // For each patch or supergroup record holding the reference, a non-zero dynamic or
                // supergroup encryption mode blocks deletion.
                if (dbPatchSGItem.FindMatchesLong(patchSgField, encryptKeyRef, ref lngRecordArray))
                {
                    foreach (var ndx in lngRecordArray)
                    {
                        if (dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"]
                                .get_ValueLong(ndx) != 0)
                        {
                            tier.Messenger.MsgBox(
                                Resources
                                    .ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted,
                                MsgBoxStyle.Exclamation);
                            return false;
                        }

                        if (dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"]
                                .get_ValueLong(ndx) != 0)
                        {
                            tier.Messenger.MsgBox(
                                Resources
                                    .ThisEncryptionKeyIsBeingUsedByOneOfThePatchKeyYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted,
                                MsgBoxStyle.Exclamation);
                            return false;
                        }

                        // Once the two checks above pass, both modes are zero, so both virtual
                        // labels are cleared for that record. These writes happen as the loop
                        // goes, so a later rejection, for another patch record or for a talkgroup,
                        // leaves the labels already cleared in place.
                        if (dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"]
                                .get_ValueLong(ndx) == 0)
                        {
                            // For issue 1902 - Added following for clearing the value
                            dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"]
                                .set_ValueString(ndx, string.Empty);
                        }

                        if (dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"]
                                .get_ValueLong(ndx) == 0)
                        {
                            // For issue 1902 - Added following for clearing the value
                            dbPatchSGItem.Fields["DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"]
                                .set_ValueString(ndx, string.Empty);
                        }
                    }
                }
            }


            // Check to see if the key is being used in a talkgroup
            foreach (int tgRecordNumber in dbTGItem.RecordNumbers)
            {
                // Talkgroup records are scanned directly rather than through FindMatchesLong. The
                // first one using the key supplies its ID, label and member list label as message
                // tokens, and the method stops there.
                if (dbTGItem.Fields["DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE"]
                        .get_ValueLong(tgRecordNumber) == encryptKeyRef)
                {
                    string talkgroupLabel = dbTGItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"]
                        .get_ValueString(tgRecordNumber);
                    int talkgroupId = dbTGItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(tgRecordNumber);
                    int lngtalkGroupMemberSetId = dbTGItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"]
                        .get_ValueLong(tgRecordNumber);
                    // The member set ID is turned into a display list by the talkgroup helper of
                    // the shared local tier.
                    string talkgroupLabelList =
                        TierSupport.gobjLocalTier.TalkGroups.GetTalkgroupListLabel(tier.CurrentProvider,
                            lngtalkGroupMemberSetId);
                    string msg = Resources
                        .ThisEncryptionKeyIsBeingUsedByOneOfTheTalkgroupMemberYouMustRemoveAllReferencesToThisKeyBeforeItCanBeDeleted;
                    string[] tokens = {talkgroupId.ToString(), talkgroupLabel, talkgroupLabelList};
                    tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, tokens);
                    return false;
                }
            }

            return true;
        }

        public bool OnValidateForm(Itier tier, bool blnClosingForm)
        {
            Iprovider provider = tier.CurrentProvider;
            // Only the current network record is checked, and its number comes from record 1 of
            // the CURRENTNETWORKNR field.
            int lngRecordNr = provider.get_Field("CURRENTNETWORKNR").get_ValueLong(1);
            // A non-zero voice encryption mode with an empty virtual label means no key has been
            // picked, and that blocks the form.
            if (provider.Items[200].Fields["DSDBM_NETWORK_APCO_ENCRYPT_MODE"]
                        .get_ValueLong(lngRecordNr) != 0 &&
                    string.IsNullOrEmpty(provider.Items[200].Fields["DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"].get_ValueString(lngRecordNr)))

            {
                // Voice Encryption Key is "None"
                tier.Messenger.MsgBox(
                    Resources.EncryptionKeyNotSetYouMustSpecifyAValueOrSetTheEncryptionModeToClear,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            // Check User Data is OK
            
            if (CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) &&
                tier.Validator.GetEnabledStatebyUIID("DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE", lngRecordNr))
            {
                if (provider.Items[200].Fields["DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE"]
                        .get_ValueLong(lngRecordNr) !=
                    0 &&
                    string.IsNullOrEmpty(provider.Items[200].Fields["DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"].get_ValueString(lngRecordNr)))

                {
                    // User Data Encryption Key is "None"
                    tier.Messenger.MsgBox(
                        Resources.EncryptionKeyNotSetYouMustSpecifyAValueOrSetTheEncryptionModeToClear,
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        public bool PostAddProcessingEncryptionKeyLabel(Itier tier,
            Iprovider provider, string gridID)
        {
            // The newly added key is taken to be the last record of item 222, so this has to run
            // straight after the add and before any sort reorders the records.
            int lngRecordNr = provider.Items[222].RecordCount;
            return ProcessNewKeyLabel(provider, lngRecordNr, tier);
        }

        private bool ProcessNewKeyLabel(Iprovider provider,
            int lngRecordNr, Itier tier)
        {
            int lngNewRef = 0;
            bool blnDupExists = false;
            int[] lngArray = null;
            IdbItem d = provider.Items[222];
            int lngIndex = lngRecordNr;

            // A record number of -1 is rejected with false before anything is written.
            if (lngIndex == -1) return false;

            // The first candidate label is Resources.Key_Tk0_ formatted with the record number.
            string label = Resources.Key_Tk0_;
            string keyLabel = string.Format(label, lngIndex);
            int i = 0;

            // Each time the candidate equals another record's label, the clash count i goes up and
            // the label is rebuilt from Resources.Key_Tk0__Tk1_ using the record number and i. The
            // scan then starts again from record 1, so the final label differs from every other
            // record's label.
            do
            {
                blnDupExists = false;
                for (int lngRecord = 1;
                    lngRecord <= provider.Items[222].RecordCount;
                    lngRecord++)
                {
                    if ((lngRecord != lngRecordNr) && (
                            keyLabel == d.Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"]
                                .get_ValueString(lngRecord)))
                    {
                        // For example, record 4 clashing twice ends with i = 2, and the second
                        // format is filled with 4 and 2.
                        i++;
                        label = Resources.Key_Tk0__Tk1_;
                        keyLabel = string.Format(label, lngIndex, i);
                        blnDupExists = true;
                        break;
                    }
                }
            } while (blnDupExists);

            // If the record number, or the record number plus the clash count, is already used as
            // a reference, the next free reference is taken. Otherwise the record number plus the
            // clash count is used, e.g. 3 + 1 = 4.
            if (provider.Items[222].FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE",
                    lngIndex, ref lngArray) ||
                provider.Items[222].FindMatchesLong("DSDBM_APCO_ENCRYPT_KEY_REFERENCE",
                    lngIndex + i, ref lngArray))
            {
                // GetNextAvailableId, called with the record number, supplies the reference. A
                // result of -1 falls back to the record number on the line below.
                lngNewRef = d["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"]
                    .GetNextAvailableId(lngRecordNr);
            }
            else
                lngNewRef = lngIndex + i;

            if (lngNewRef == -1) lngNewRef = lngIndex;

            d.Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"].set_ValueString(lngRecordNr, keyLabel);
            d.Fields["DSDBM_APCO_ENCRYPT_KEY_REFERENCE"].set_ValueLong(lngRecordNr, lngNewRef);
            // A label pointer of -1 makes GetEncryptionKeyLabel return false for this key until
            // WriteEncryptionKeyLabels assigns a real pointer.
            d.Fields["DSDBM_APCO_ENCRYPT_LABEL_POINTER"].set_ValueLong(lngRecordNr, -1);
            return true;
        }

        private void WriteEncryptionKeyLabels(Itier tier)
        {
            int lngCounter = 0;
            IdbItem a = tier.CurrentProvider.Items[73];
            IdbItem d = tier.CurrentProvider.Items[222];
            IdbItem e = tier.CurrentProvider.Items[223];

            // With no keys, the list pointer in record 1 of item 223 is set to 0, item 73 is left
            // untouched, and the method returns.
            if (d.RecordCount < 1)
            {
                e.Fields["DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER"].set_ValueLong(1, 0);
                return;
            }

            // keyList gets a single entry: the list name followed by the number right-aligned in
            // ten characters, giving "EncKeyList" plus nine spaces and "1". The outer loop
            // therefore runs once.
            VString keyList = new VString {Sorted = true, OptionBase = CVOptBase.optBaseOne};

            int keyNum = 1;
            string theStr = cDEFAULT_KEY_LIST_LABEL +
                            Strings.Right(Strings.Space(10) + keyNum, 10);
            keyList.Add(theStr);

            int i = 0;
            int lngFirstLabel = 0;

            for (int lngCount = 1;
                lngCount <= keyList.Count;
                lngCount++)
            {
                // The number parsed from the entry is overwritten by AddRecord on the next line,
                // so keyNum ends up as the header's record number in item 73.
                keyNum = Convert.ToInt32(Strings.Right(keyList[lngCount], 10));

                keyNum = a.AddRecord();

                if (lngFirstLabel == 0) lngFirstLabel = keyNum;

                a.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(keyNum, keyNum - 1);
                // The header label is the left ten characters, trimmed, which is the list name
                // without the number.
                a.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(keyNum, Strings.Trim(Strings.Left(keyList[lngCount], 10)));
                a.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(keyNum, 38);

                var encryptLabelField = d.Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"];
                var encryptSortOrderField = d.Fields["DSDBM_APCO_ENCRYPT_SORT_ORDER"];

                // Keys are ordered by SORT_ORDER and then by label. The query is defined after the
                // header record has been added.
                var encryptKeyRecordNrsOrderedByEncryptSortOrder =
                    from recordNumber in d.RecordNumbers
                    select new {recordNumber, label = encryptLabelField.get_ValueString(recordNumber)}
                    into rl
                    select new
                    {
                        rl.recordNumber, rl.label,
                        encryptSortOrder = encryptSortOrderField.get_ValueLong(rl.recordNumber)
                    }
                    into rls
                    orderby rls.encryptSortOrder, rls.label
                    select rls;

                int newLngCount = 0;
                int lngFirstRef = 0;

                foreach (var noLabel in encryptKeyRecordNrsOrderedByEncryptSortOrder)
                {
                    // Each key gets a new item 73 record. The key's LABEL_POINTER is set to that
                    // record's 0-based ID, which GetEncryptionKeyLabel turns back into a record
                    // number by adding one.
                    lngCounter = a.AddRecord();
                    if (lngFirstRef == 0) lngFirstRef = lngCounter;
                    a.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(lngCounter, lngCounter - 1);
                    a.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngCounter, d.Fields["DSDBM_APCO_ENCRYPT_VFIELD_LABEL"]
                        .get_ValueString(noLabel.recordNumber));

                    a.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(lngCounter, 39);
                    // REF_ITEM_ID ties the label record back to its key record as a 0-based ID.
                    a.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(lngCounter, noLabel.recordNumber - 1);

                    d.Fields["DSDBM_APCO_ENCRYPT_LABEL_POINTER"].set_ValueLong(noLabel.recordNumber, lngCounter - 1);

                    // Each record is chained to the one before it. With header record 5 and key
                    // records 6, 7 and 8, this writes NEXT(6)=6, PREV(7)=5, NEXT(7)=7 and
                    // PREV(8)=6.
                    if (newLngCount != 0)
                    {
                        a.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"]
                            .set_ValueLong(newLngCount, lngCounter - 1);
                        a.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"]
                            .set_ValueLong(lngCounter, newLngCount - 1);
                    }

                    newLngCount = lngCounter;
                }

                // This closes the ring: NEXT(8)=5 and PREV(6)=7, so the key records form a
                // circular doubly linked list.
                if (lngFirstRef != 0)
                {
                    a.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngCounter, lngFirstRef - 1);
                    a.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"]
                        .set_ValueLong(lngFirstRef, lngCounter - 1);
                }

                // The header's REF_ITEM_ID points at the first key record, which is 5 when that
                // record is 6.
                a.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(keyNum, lngFirstRef - 1);

                // i holds the previous header's record number. On the single pass it is still 0,
                // so no header-to-header link is written here.
                if (i != 0)
                {
                    a.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(i, keyNum - 1);
                    a.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(keyNum, i - 1);
                }

                i = keyNum;
            }

            // The header then links to itself; header record 5 gets NEXT = PREV = 4.
            if (lngFirstLabel != 0)
            {
                a.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(keyNum, lngFirstLabel - 1);
                a.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"]
                    .set_ValueLong(lngFirstLabel, keyNum - 1);
            }

            // Record 1 of item 223 stores the header's 0-based ID as the entry point of the list.
            e.Fields["DSDBM_APCO_ENCRYPT_LABEL_LIST_POINTER"].set_ValueLong(1, keyNum - 1);
        }

        

        [SuppressMessage("ReSharper", "UnusedParameter.Global")]
        public void GetDemoKeyIdHex(Itier tier, int lngRecordNr)
        {
            IdbItem encDemoKeyApcoItem = tier.CurrentProvider.Items[223];
            var data = encDemoKeyApcoItem;
            // Shows the demo key ID from record lngRecordNr of item 223 as hex, left-padded with
            // zeros to at least four digits. PadLeft does not shorten longer strings.
            // SetDemoKeyIdHex does the reverse, keeping the numeric field and the hex field of the
            // same record in step.
            string strHex = CommonGlobals.ConvertNumericToHex(
                data.Fields["DSDBM_APCO_ENCRYPT_DEMO_KEY_KID"].get_ValueLong(lngRecordNr), true);
            data.Fields["DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX"].set_ValueString(lngRecordNr,
                strHex.PadLeft(4, '0'));
        }

        [SuppressMessage("ReSharper", "UnusedParameter.Global")]
        public void SetDemoKeyIdHex(Itier tier, int lngRecordNr)
        {
            IdbItem encDemoKeyApcoItem = tier.CurrentProvider.Items[223];
            var data = encDemoKeyApcoItem;

            // The hex text of the same record is converted back and stored in the numeric field.
            data.Fields["DSDBM_APCO_ENCRYPT_DEMO_KEY_KID"].set_ValueLong(lngRecordNr,
                CommonGlobals.ConvertHexToNumericInteger(
                    data.Fields["DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX"].get_ValueString(lngRecordNr)));
        }

        // The sole purpose of this method is to allow the hooking of a test prepop in unit tests
        // ReSharper disable once MemberCanBePrivate.Global
        public virtual bool GetUserDataEncryptEnabledState(Iprovider provider, int lngRecordNr)
        {
            // True only when at least one key exists and the channel profile reports packet data
            // services enabled for the record. The && skips the profile call when there are no
            // keys.
            return EncryptionKeysExist(provider) &&
                   TierSupport.gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(provider, lngRecordNr);
        }

        // The sole purpose of this method is to allow the hooking of a test prepop in unit tests
        public virtual bool IsGpsDataEncryptionAvailable(Iprovider provider, int recordNumber)
        {
            // GPS encryption also requires the channel profile to allow choosing a GPS key.
            return GetUserDataEncryptEnabledState(provider, recordNumber) &&
                   TierSupport.gobjLocalTier.ChannelProfile.CanSelectGpsEncryptionKey(provider, recordNumber);
        }

        // The sole purpose of this method is to allow the hooking of a test prepop in unit tests
        public virtual bool EncryptionKeysExist(Iprovider provider)
        {
            // Counts the records of the item selected by the DSDBM_APCO_ENCRYPT_KEY enum value.
            return provider.Items[(int) dsdbm_items_main.DSDBM_APCO_ENCRYPT_KEY].RecordCount > 0;
        }

        public virtual bool IsProperKeyDetectEnabled(Iprovider provider, int recordNumber)
        {
            IdbItem networkItem = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_NETWORK];
            // Only the value 1 counts as enabled; any other value reads as off.
            return
                networkItem.Fields[
                    "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"].get_ValueLong(
                    recordNumber) == 1;
        }

        public virtual void ClearApplyProperKeyDetectWhenEncryptionDisabledIfRequired(Iprovider provider,
            int recordNumber)
        {
            // When proper key detection is off, the apply-when-encryption-off flag is forced to 0.
            // When detection is on, the flag is left as it is.
            if (IsProperKeyDetectEnabled(provider, recordNumber)) return;
            IdbItem networkItem = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_NETWORK];
            networkItem.Fields["DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF"]
                .set_ValueLong(recordNumber, 0);
        }

        /// <summary>
        /// Added for Late Entry Fast Unmute
        /// Bug 9693 Issue 1, but this is also an issue in FT-50 and XG-100; Adding a new feature with the same
        /// name in a different UIID has different behavior in different radios.  FT-50 is fine.
        ///
        /// SourceConfiguration.Checksum = 4174225118
        /// DestConfiguration.Checksum = 3672856412
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public virtual void LateEntryFastUnmuteForwards(Iprovider source, Iprovider dest)
        {
            // For each record number of item 21 in source, copies the late entry fast unmute value
            // from the source network item into the item 21 field of dest. The same record number
            // is used on both items.
            foreach (int recordNumber in source.Items[21].RecordNumbers)
            {
                dest.Items[21].Fields["DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE"]
                    .set_ValueLong(
                        recordNumber,
                        source.Items[(int) dsdbm_items_main.DSDBM_APCO_NETWORK].Fields[
                            "DSDBM_APCO_LATE_ENTRY_FAST_UNMUTE"].get_ValueLong(recordNumber));
            }
        }

        /// <summary>
        /// Added for Late Entry Fast Unmute
        /// Bug 9693 Issue 1, but this is also an issue in FT-50 and XG-100; Adding a new feature with the same
        /// name in a different UIID has different behavior in different radios.  FT-50 is fine.
        ///
        /// SourceConfiguration.Checksum = 3672856412
        /// DestConfiguration.Checksum = 4174225118
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        
        public virtual void LateEntryFastUnmuteBackwards(Iprovider source, Iprovider dest)
        {
            // This is the reverse of the forwards copy: source item 21 values go into the
            // destination network item at the same record numbers.
            foreach (int recordNumber in source.Items[21].RecordNumbers)
            {
                dest.Items[(int) dsdbm_items_main.DSDBM_APCO_NETWORK].Fields["DSDBM_APCO_LATE_ENTRY_FAST_UNMUTE"]
                    .set_ValueLong(
                        recordNumber,
                        source.Items[21].Fields[
                            "DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE"].get_ValueLong(recordNumber));
            }
        }

        public virtual void ResetGpsUseDataSettingsIfRequired(Iprovider provider, int recordNumber)
        {
            // When GPS data encryption is available nothing changes. Otherwise the GPS use-data
            // setting is switched to Disable.
            if (IsGpsDataEncryptionAvailable(provider, recordNumber)) return;

            // Torso() gives typed row access. Enable and Disable come from the static
            // NetworkExtensions import.
            Row networkRow = provider.Torso().DSDBM_APCO_NETWORK[recordNumber];
            networkRow.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING = Disable;
        }

        public void OnGpsUseDataSettingsChanged(Iprovider provider, int recordNumber)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            var networkDataSet = torso.DSDBM_APCO_NETWORK;
            Row networkRow = networkDataSet[recordNumber];

            // Turning the use-data setting on clears the GPS key that was chosen separately.
            if (networkRow.DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING == Enable)
                ResetGpsEncryptionKey(provider, recordNumber);
        }

        public virtual void ResetGpsEncryptionKey(Iprovider provider, int recordNumber)
        {
            Row networkRow = provider.Torso().DSDBM_APCO_NETWORK[recordNumber];
            // The label is cleared first, and the same empty label is then routed through
            // OnChangeRefEncryptionKey. This recomputes the stored GPS reference from the label,
            // so the two stay consistent.
            networkRow.DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL = string.Empty;
            OnChangeRefEncryptionKey(provider, "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL",
                string.Empty, recordNumber);
        }


        public void OnUseProfileSettingsChanged(Iprovider provider, int lngRecordNr)
        {
            IdbItem modemDataApcoItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_NETWORK];
            // When this flag is 1, the individual call key label is cleared and its reference
            // recomputed the same way.
            if (modemDataApcoItem.Fields["DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING"]
                    .get_ValueLong(lngRecordNr) == 1)
            {
                modemDataApcoItem.Fields["DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"]
                    .set_ValueString(
                        lngRecordNr, string.Empty);

                OnChangeRefEncryptionKey(provider, "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL",
                    string.Empty, lngRecordNr);
            }
        }

        public void OnUseVoiceSettingsChanged(Iprovider provider, int recordNumber)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            var networkDataSet = torso.DSDBM_APCO_NETWORK;
            Row networkRow = networkDataSet[recordNumber];

            // When user data follows the voice setting, user data's own mode, selectable flag,
            // label and reference are reset.
            if (networkRow.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING == Enable)
                ResetUserDataEncryptionFields(provider, networkRow);
        }

        public virtual void ResetUserDataEncryptionFields(Iprovider provider, Row apcoNetworkItemRow)
        {
            // Sets the mode off and the key-selectable flag off, clears the label, then recomputes
            // the reference for the row's record number through OnChangeRefEncryptionKey. The
            // three change handlers below all funnel into this method.
            apcoNetworkItemRow.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE =
                psapcv_apcoEncryptMode_t.psapcv_apcoEncryptModeOff;
            apcoNetworkItemRow.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE =
                psapcv_apcoStrappedSelectable_t.psapcv_apcoStrappedSelectableOff;
            apcoNetworkItemRow.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL = string.Empty;
            OnChangeRefEncryptionKey(provider, "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL",
                string.Empty, apcoNetworkItemRow.RecordNumber);
        }

        public virtual void OnModulationTypeChanged(Iprovider provider, int recordNumber)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            var networkDataSet = torso.DSDBM_APCO_NETWORK;
            Row networkRow = networkDataSet[recordNumber];

            // Switching a network to the legacy modulation type resets its user data encryption.
            if (networkRow.DSDBM_NETWORK_MODULATION_TYPE ==
                cpapcv_networkModulationType_t.cpapcv_networkModulationTypeLegacy)
                ResetUserDataEncryptionFields(provider, networkRow);
        }

        public virtual void OnPacketDataServicesChanged(Iprovider provider, int recordNumber)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            var networkDataSet = torso.DSDBM_APCO_NETWORK;
            Row networkRow = networkDataSet[recordNumber];

            // Disabling packet data services resets user data encryption as well.
            if (networkRow.DSDBM_NETWORK_PACKET_DATA_SERVICES == Disable)
                ResetUserDataEncryptionFields(provider, networkRow);
        }


        public void OnEncryptionModeChanged(Iprovider provider, dsdbm_items_main item, int recordNumber,
            string encryptionModeUiid, string encryptionLabelUiid)
        {
            // This is the generic form for any item: a mode of 0 clears the given label field and
            // recomputes its reference. encryptionLabelUiid has to be one of the UI IDs that
            // OnChangeRefEncryptionKey handles, or no reference field is updated.
            IdbItem modemDataApcoItem = provider.Items[(int) item];
            if (modemDataApcoItem.Fields[encryptionModeUiid]
                    .get_ValueLong(recordNumber) == 0)
            {
                modemDataApcoItem.Fields[encryptionLabelUiid]
                    .set_ValueString(
                        recordNumber, string.Empty);

                OnChangeRefEncryptionKey(provider, encryptionLabelUiid,
                    string.Empty, recordNumber);
            }
        }

        bool IsTalkgroupSelectable(DSDBM_TALKGROUPRow row)
        {
            // A talkgroup qualifies when its encryption mode is not off and its key-selectable
            // flag is off.
            return row.DSDBM_TALKGROUP_ENCRYPT_MODE !=
                   psapcv_apcoEncryptMode_t.psapcv_apcoEncryptModeOff &&
                   row.DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE ==
                   psapcv_apcoStrappedSelectable_t.psapcv_apcoStrappedSelectableOff;
        }

        bool IsNetworkSelectable(Row row)
        {
            // Applies the same rule as above to the network voice encryption mode and its
            // selectable flag.
            return row.DSDBM_NETWORK_APCO_ENCRYPT_MODE !=
                psapcv_apcoEncryptMode_t.psapcv_apcoEncryptModeOff &&
                row.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE ==
                psapcv_apcoStrappedSelectable_t.psapcv_apcoStrappedSelectableOff;
        }

        
        bool IsNetworkDataSelectable(Row row)
        {
            // Applies the same rule to the network user data encryption mode and its selectable
            // flag.
            return row.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE !=
                psapcv_apcoEncryptMode_t.psapcv_apcoEncryptModeOff &&
                row.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_KEY_SELECTABLE ==
                psapcv_apcoStrappedSelectable_t.psapcv_apcoStrappedSelectableOff;
        }


        public virtual void SetCheckAllVoiceField(Iprovider provider)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            // Networks are indexed by profile ID so that each channel's network ID field can be
            // resolved.
            var networkLookupById = torso.DSDBM_APCO_NETWORK.BuildLookup(row => row.DSDBM_NETWORK_APCO_PROFILE_ID);

            // A channel counts when its network does not use legacy modulation and, if that
            // network uses talkgroup encryption, its talkgroup qualifies; otherwise the network's
            // voice settings must qualify. The talkgroup pointer is 0-based, hence the +1 for the
            // row index.
            var channelRows =
                from channelRow in torso.DSDBM_CHANNEL
                select new {channelRow, networkId = channelRow.DSDBM_5_CHANNEL_NETWORK_ID_UI}
                into a
                select new {a, network = networkLookupById[a.networkId]}
                into a
                where a.network.DSDBM_NETWORK_MODULATION_TYPE != cpapcv_networkModulationType_t.cpapcv_networkModulationTypeLegacy
                select new {a, useTalkgroupSettings = a.network.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.ToBool()}
                into a
                where a.useTalkgroupSettings ?

                     IsTalkgroupSelectable(torso.DSDBM_TALKGROUP[a.a.a.channelRow.DSDBM_CHANNEL_TALKGROUP_POINTER + 1]) :

                     IsNetworkSelectable(a.a.network)

                select a.a.a.channelRow;

            // Any() stops at the first qualifying channel. The flag in record 1 of the global data
            // becomes Enable when one exists, and otherwise takes the ToEnable value for false.
            torso.DSDBM_APCO_ENCRYPT_GLOBAL_DATA[1].DSDBM_APCO_ENCRYPT_CHANGE_ALL_VOICE =
                channelRows.Any().ToEnable();
        }
        

        public virtual void SetCheckAllDataField(Iprovider provider)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            var networkLookupById = torso.DSDBM_APCO_NETWORK.BuildLookup(row => row.DSDBM_NETWORK_APCO_PROFILE_ID);

            // Uses the same query shape as SetCheckAllVoiceField but for user data. Legacy
            // networks, and networks whose user data follows the voice setting, are excluded.
            var channelRows =
                from channelRow in torso.DSDBM_CHANNEL
                select new {channelRow, networkId = channelRow.DSDBM_5_CHANNEL_NETWORK_ID_UI}
                into a
                select new {a, network = networkLookupById[a.networkId]}
                into a
                where a.network.DSDBM_NETWORK_MODULATION_TYPE != cpapcv_networkModulationType_t.cpapcv_networkModulationTypeLegacy
                select new {a, useVoiceSettings = a.network.DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING.ToBool()}
                into a
                where !a.useVoiceSettings && IsNetworkDataSelectable(a.a.network)
                select a.a.a.channelRow;

            torso.DSDBM_APCO_ENCRYPT_GLOBAL_DATA[1].DSDBM_APCO_ENCRYPT_CHANGE_ALL_DATA =
                channelRows.Any().ToEnable();
        }

        public void BackwardsCompatibilitySetUserDataEncryptMode(Iprovider provider)
        {
            IdbField idbfNetworkUserDataMode =
                provider.Items[(int) dsdbm_items_main.DSDBM_APCO_NETWORK]["DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE"];

            idbfNetworkUserDataMode.ReplaceLong(0, 1);
        }
    }
}
