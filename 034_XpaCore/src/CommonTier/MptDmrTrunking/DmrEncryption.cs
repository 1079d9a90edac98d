/*
 * Manages DMR encryption keys and the network records that point at them inside a provider
 * database. Key records in item 179 hold an ID, a type, a state and key data; network records in
 * item 169, and tier 2 records in item 184 when that item's fields exist, refer to a key by its
 * ID. Edits run through Validate methods, which show a message box and return false on failure,
 * and then On...Changed handlers, which reformat key text, correct DES parity, mark the key valid
 * and keep network references in step with key IDs. Key data is edited as text with two characters
 * per byte in a virtual field. PostReadProcessing fills that field from the stored byte list, and
 * PreWriteProcessing must run before writing to turn it back into bytes and to turn network key
 * IDs into zero-based record references.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier.MptDmrTrunking
{
    public class DmrEncryption
    {
        /// <summary>
        /// Shared by every instance; it is the only path used to turn key bytes into the virtual
        /// text field and back.
        /// </summary>
        private static HexFormat _formatter = new HexFormat(2, " ");
        /// <summary>
        /// Required key lengths in bytes for each key type. Validation doubles them to get the
        /// character count, for example 8 bytes for DES means 16 characters once spaces are
        /// removed.
        /// </summary>
        private const int Arc4NumBytes = 5;
        private const int DesNumBytes = 8;
        private const int Aes128NumBytes = 16;
        private const int Aes256NumBytes = 32;

        /// <summary>
        /// Tier 2 handling is switched on only when the provider's schema has this field; otherwise
        /// every tier2 flag below falls back to the tier 1 network item.
        /// </summary>
        private bool tier2ItemsExist(Iprovider provider)
        {
            return provider.DoesFieldExist("DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID");
        }

        /// <summary>
        /// True as soon as any record number of the network item 169 has encryption enabled. With
        /// tier2 set, the same record numbers are read from the tier 2 enable field.
        /// </summary>
        public virtual bool IsEncryptionEnabled(Iprovider provider, bool tier2 = false)
        {
            var dmrNetwork = provider.Items[169];
            return dmrNetwork.RecordNumbers.Any(r => IsEncryptionEnabled(provider, r, tier2));
        }

        public virtual bool IsEncryptionEnabled(Iprovider provider, int recordNumber, bool tier2 = false)
        {
            if (tier2 && tier2ItemsExist(provider))
            {
                return provider.Items[184]["DSDBM_DMR_T2_CRYPTO_ENABLE"].get_ValueLong(recordNumber) ==
                       (int)dsdbm_enable_t.DSDBM_ENABLED;
            }
            return provider.Items[169]["DSDBM_DMR_CRYPTO_ENABLE"].get_ValueLong(recordNumber) ==
                   (int)dsdbm_enable_t.DSDBM_ENABLED;
        }

        /// <summary>
        /// When enabling tier 2, at least one key of any type must exist. When enabling tier 1, a
        /// DES key must exist. Disabling always passes. On failure the user is warned and false is
        /// returned, so the caller keeps the old value.
        /// </summary>
        public virtual bool ValidateEnableEncryption(Itier tier, dsdbm_enable_t newValue, bool tier2 = false)
        {
            string message;

            if (tier2 && tier2ItemsExist(tier.CurrentProvider))
            {
                if (newValue == dsdbm_enable_t.DSDBM_DISABLED || KeyExists(tier.CurrentProvider))
                {
                    return true;
                }

                message = Resources.EncryptionCannotBeEnabledAsNoEncryptionKeysExist;
            }
            else
            {
                if (newValue == dsdbm_enable_t.DSDBM_DISABLED || firstDesRecord(tier.CurrentProvider) != -1)
                {
                    return true;
                }

                message = Resources.TrunkedEncryptionCannotBeEnabledAsNoDesEncryptionKeysExist;
            }

            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation,
                Resources.FormCategory_Global_Features, Resources.FormName_usrctlDmrEncryptionKeys);
            return false;
        }

        /// <summary>
        /// Run after the enable flag has changed. Moving from disabled to enabled points the
        /// network at the first DES key's ID; any other transition, or enabling when no DES key
        /// exists, resets the reference to 0.
        /// </summary>
        public virtual void OnEncryptionStateChanged(Iprovider provider, int recordNumber, dsdbm_enable_t oldValue, bool tier2 = false)
        {
            // Tier 1 defaults are resolved first and then replaced for tier 2, so firstDesRecord
            // runs even on the tier 2 path.
            var keyIdData = provider.Items[169]["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"];
            var firstDesKeyId = firstDesRecord(provider);
            if (tier2 && tier2ItemsExist(provider))
            {
                keyIdData = provider.Items[184]["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"];
                // The tier 2 path reads the key ID from record 1 of the key item whatever that
                // key's type is, so it relies on at least one key record existing.
                // ValidateEnableEncryption checks this before enabling.
                firstDesKeyId = 1; // Tier 2 is guaranteed to only use DES.
            }

            if (oldValue == dsdbm_enable_t.DSDBM_DISABLED && firstDesKeyId != -1)
            {
                keyIdData.set_ValueLong(recordNumber,
                    provider.Items[179]["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(firstDesKeyId));
            }
            else
            {
                keyIdData.set_ValueLong(recordNumber, 0);
            }
        }

        public virtual cpdmcr_cryptoKeyType_t GetKeyType(Iprovider provider, int recordNumber)
        {
            return
                (cpdmcr_cryptoKeyType_t)
                    provider.Items[179]["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(recordNumber);
        }

        public virtual bool KeyExists(Iprovider provider)
        {
            return provider.Items[179].RecordCount > 0;
        }

        /// <summary>
        /// Short-circuits: any change to a type other than trunked passes, as does any change when
        /// this network has no encryption. Otherwise the user must answer Yes to a prompt warning
        /// that encryption settings will be reset.
        /// </summary>
        public virtual bool ValidateNetworkTypeChange(Iprovider provider, ITransMessage messenger, int recordNumber,
            dsdbm_dmrNetworkType_t newType)
        {
            return newType != dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED ||
                   !IsEncryptionEnabled(provider, recordNumber) ||
                   messenger.MsgBox(Resources.EncryptionSettingsWillBeReset,
                       MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes;
        }

        /// <summary>
        /// Validates the key record currently being edited, whose number comes from record 1 of
        /// item 1107. Only when that passes does it order the key records by key ID.
        /// </summary>
        public virtual bool FormValidateEncryption(Itier tier)
        {
            var provider = tier.CurrentProvider;

            var item1107 = provider.Items[1107];
            var recordNumber = item1107.Fields["DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD"].get_ValueLong(1);            
            var keyItem = provider.Items[179];
            var value = keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(recordNumber);

            if (!ValidateEncryptionKeyData(tier, recordNumber, value))
            {
                return false;
            }

            keyItem.SortValuesByField(new[] { "DSDBM_DMR_CRYPTO_KEY_ID" });
            return true;
        }

        /// <summary>
        /// The record being edited is left out of the comparison, so confirming a record's own
        /// current ID passes. Key IDs must be unique because PreWriteProcessing uses them as
        /// dictionary keys.
        /// </summary>
        public virtual bool ValidateKeyIdIsUnique(Itier tier, int recordNumber, int newValue)
        {
            var keyItem = tier.CurrentProvider.Items[179];
            var otherRecordsWithId = keyItem.RecordNumbers.Where(keyRecord => keyRecord != recordNumber && keyItem["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(keyRecord) == newValue);
            if (otherRecordsWithId.Any())
            {
                tier.Messenger.MsgBox(Resources.EncryptionKeyIdMustBeUnique, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public virtual void OnKeyIdChanged(Iprovider provider, int recordNumber, int oldValue)
        {
            // Reassign any networks that use this record's old ID.
            var keyItem = provider.Items[179];
            // Read after the change, so this is the new ID. Networks equal to oldValue are moved
            // over, and networks already pointing at another key are left alone.
            var newKeyId = keyItem["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(recordNumber);

            var networkItem = provider.Items[169];
            var networkRecords = networkItem.RecordNumbers;
            // Networks that referred to the old ID follow the key to its new ID, and so do the
            // Tier 2 networks in item 184.
            foreach (var networkRecord in networkRecords)
            {
                var currKeyId = networkItem["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"].get_ValueLong(networkRecord);
                if (currKeyId == oldValue)
                {
                    networkItem["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"].set_ValueLong(networkRecord, newKeyId);
                }
            }

            if (tier2ItemsExist(provider))
            {
                var tier2Item = provider.Items[184];
                foreach (var networkRecord in tier2Item.RecordNumbers)
                {
                    if (tier2Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].get_ValueLong(networkRecord) == oldValue)
                    {
                        tier2Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].set_ValueLong(networkRecord, newKeyId);
                    }
                }
            }
        }

        /// <summary>
        /// Switching a key to type 1 is refused when any record in item 169 references this key's
        /// ID. Every other target type is accepted without checks.
        /// </summary>
        public virtual bool ValidateNewKeyType(Itier tier, int recordNr, cpdmcr_cryptoKeyType_t value)
        {
            if (value == (cpdmcr_cryptoKeyType_t)1)
            {
                var keyId = tier.CurrentProvider.Items[179]["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(recordNr);
                var networks = tier.CurrentProvider.Items[169]["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"];
                var valid = !networks.RecordNumbers.Select(networks.get_ValueLong).Contains(keyId);

                if (!valid)
                {
                    tier.Messenger.MsgBox(Resources.KeyTypeCannotBeChanged, MsgBoxStyle.Information);
                }

                return valid;
            }
            return true;
        }

        /// <summary>
        /// Puts default data in place for the new type: 5 zero bytes for type 1, and eight bytes of
        /// 0x01 for DES, each of which already has odd parity. It then runs the normal key-data
        /// handler, which reformats the text and marks the key valid.
        /// </summary>
        public virtual void OnKeyTypeChanged(Itier tier, int recordNumber)
        {
            IdbItem keyItem = tier.CurrentProvider.Items[179];
            var keyType = GetKeyType(tier.CurrentProvider, recordNumber);
            byte[] defaultBytes;
            switch (keyType)
            {
                case (cpdmcr_cryptoKeyType_t)1:
                    defaultBytes = new byte[Arc4NumBytes];
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES:
                    defaultBytes = new byte[8] { 1, 1, 1, 1, 1, 1, 1, 1 };
                    break;
                default: // NB: WE ARE NOT UPDATING THE DATA WHEN IT IS ONE OF THE TWO AES KEY TYPES!
                    return;
            }

            keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].set_ValueString(recordNumber, _formatter.Format(defaultBytes));
            OnEncryptionKeyDataChanged(tier.CurrentProvider, tier.Messenger, recordNumber);
        }

        /// <summary>
        /// Only the character count is compared, after all spaces are removed. Example: an AES128
        /// key needs 16 bytes, so "00112233 44556677 8899AABB CCDDEEFF" passes with 32 characters.
        /// A type outside the four cases requires 0 characters, so only an empty value passes.
        /// </summary>
        public virtual bool ValidateEncryptionKeyData(Itier tier, int recordNumber, string newValue)
        {
            var keyType = GetKeyType(tier.CurrentProvider, recordNumber);
            var trimmedValue = newValue.Replace(" ", "");
            var numBytesRequired = 0;

            switch (keyType)
            {
                case (cpdmcr_cryptoKeyType_t)1:
                    numBytesRequired = Arc4NumBytes;
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES:
                    numBytesRequired = DesNumBytes;
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES128:
                    numBytesRequired = Aes128NumBytes;
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES256:
                    numBytesRequired = Aes256NumBytes;
                    break;
            }

            var numCharactersRequired = numBytesRequired * 2;

            if (trimmedValue.Length == numCharactersRequired)
            {
                return true;
            }

            // The message is filled with the type's display name, the byte count and the character
            // count.
            var typeString =
                tier.CurrentProvider.Items[179]["DSDBM_DMR_CRYPTO_KEY_TYPE"].GetEnumString((int)keyType);
            tier.Messenger.MsgBox(Resources.EncryptionKeyDataMustMatchKeyType,
                MsgBoxStyle.Exclamation, typeString, numBytesRequired.ToString(), numCharactersRequired.ToString());
            return false;
        }

        /// <summary>
        /// Normalises the stored text, corrects DES parity, and marks the key state valid. Because
        /// of that state, CheckForMissingKeysOnFinalValidation no longer reports a key once this
        /// has run.
        /// </summary>
        public virtual void OnEncryptionKeyDataChanged(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            var keyItem = provider.Items[179];
            var encryptionKeyField = keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"];
            var trimmedValue = encryptionKeyField.get_ValueString(recordNumber).Replace(" ", "");

            // format value
            for (var space = 4; space < trimmedValue.Length; space += 5)
            {
                trimmedValue = trimmedValue.Insert(space, " ");
            }

            // correct parity if necessary
            var keyType = GetKeyType(provider, recordNumber);
            if (keyType == cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES)
            {
                // When parity is corrected, the text is rebuilt by the shared formatter, so the
                // 4-character grouping above is replaced by the formatter's own layout. When no
                // correction is needed, the grouped text is stored.
                var bytes = _formatter.Parse(trimmedValue);
                if (CorrectDesParity(bytes))
                {
                    messenger.MsgBox(Resources.DesParityHasBeenCorrected, MsgBoxStyle.Information);
                    trimmedValue = _formatter.Format(bytes);
                }
            }

            // store new data
            encryptionKeyField.set_ValueString(recordNumber, trimmedValue);
            keyItem["DSDBM_DMR_CRYPTO_STATE"].set_ValueLong(recordNumber, (int)cpdmcr_cryptoKeyState_t.CPDMCR_KEY_STATE_VALID);
        }

        /// <summary>
        /// Derives key bytes from the password field's UTF-8 bytes using
        /// Pbkdf2EncryptionAlgorithm.GetBytes, with an empty salt, 100000 iterations and the length
        /// for the key's type. An unmatched type leaves an empty array, so the key data becomes the
        /// formatting of zero bytes.
        /// </summary>
        public void GenerateDmrKeyData(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            var passwordItem = provider.Items[179]["DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL"];
            var password = passwordItem.get_ValueString(recordNumber);
            byte[] passwordBytes = Encoding.UTF8.GetBytes(password);
            var keyBytes = new byte[0];

            var type = GetKeyType(provider, recordNumber);
            switch (type)
            {
                case (cpdmcr_cryptoKeyType_t)1:
                    keyBytes = Pbkdf2EncryptionAlgorithm.GetBytes(passwordBytes, new byte[0], 100000, Arc4NumBytes);
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES256:
                    keyBytes = Pbkdf2EncryptionAlgorithm.GetBytes(passwordBytes, new byte[0], 100000, Aes256NumBytes);
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES128:
                    keyBytes = Pbkdf2EncryptionAlgorithm.GetBytes(passwordBytes, new byte[0], 100000, Aes128NumBytes);
                    break;
                case cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES:
                    keyBytes = Pbkdf2EncryptionAlgorithm.GetBytes(passwordBytes, new byte[0], 100000, 8);
                    // Corrects the derived DES bytes in place before they are formatted and
                    // stored.
                    CorrectDesParity(keyBytes);
                    break;
            }

            var keyItem = provider.Items[179];
            keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].set_ValueString(recordNumber, _formatter.Format(keyBytes));
            OnEncryptionKeyDataChanged(provider, messenger, recordNumber);
        }

        /// <summary>
        /// Corrects every byte in place and returns true if at least one byte changed. Once a
        /// change is seen, the flag stays set for the rest of the loop.
        /// </summary>
        internal virtual bool CorrectDesParity(byte[] key)
        {
            var changed = false;
            for (var i = 0; i < key.Length; i++)
            {
                var corrected = CorrectDesParity(key[i]);
                if (!changed)
                {
                    changed = key[i] != corrected;
                }
                key[i] = corrected;
            }

            return changed;
        }

        /// <summary>
        /// Forces odd parity into bit 0 from the upper seven bits. Bit 0 is cleared, the set bits
        /// are counted, and if the count is even, incrementing sets bit 0. Example: 0x03 becomes
        /// 0x02 with one bit set, which is odd, so 0x02 is returned. 0x00 has zero bits set, so it
        /// becomes 0x01.
        /// </summary>
        public virtual byte CorrectDesParity(byte data)
        {
            int count = 0;
            byte mask = 1;

            // clear the parity bit
            data &= (byte)~mask;
            
            // count the number of bits set
            for (var i = 0; i < 8; i++)
            {
                if ((data & mask) != 0)
                {
                    count++;
                }
                mask <<= 1;
            }

            // if ODD PARITY is even
            if ((count & 1) == 0)
            {
                // flip the last bit to correct it;
                data++;
            }

            // return the data
            return data;
        }

        /// <summary>
        /// True when at least one key of type 1 is referenced by some network, using IsKeyAssigned.
        /// </summary>
        public virtual bool IsArc4KeyRequired(Iprovider provider)
        {
            var item = provider.Items[179];
            return item.RecordNumbers.Where(record => IsKeyAssigned(provider, record))
                .Where(record => item["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) == (int)(cpdmcr_cryptoKeyType_t)1)
                .Any();
        }

        /// <summary>
        /// The same test for referenced DES keys.
        /// </summary>
        public virtual bool IsDesKeyRequired(Iprovider provider)
        {
            var item = provider.Items[179];
            return item.RecordNumbers.Where(record => IsKeyAssigned(provider, record))
                .Where(record => item["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) == (int)cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES)
                .Any();
        }

        /// <summary>
        /// The same test, matching either AES length.
        /// </summary>
        public virtual bool IsAesKeyRequired(Iprovider provider)
        {
            var item = provider.Items[179];
            return item.RecordNumbers.Where(record => IsKeyAssigned(provider, record))
                .Where(record => item["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) == (int)cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES128 ||
                                 item["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) == (int)cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES256)
                .Any();
        }

        /// <summary>
        /// Runs after reading: turns each key's stored numeric list into text in the virtual field
        /// that the editing methods work on. Each value is cast to byte.
        /// </summary>
        public virtual void PostReadProcessing(Iprovider provider)
        {
            var keyItem = provider.Items[179];
            foreach (var recordNr in keyItem.RecordNumbers)
            {
                var bytes = keyItem["DSDBM_DMR_CRYPTO_KEY_DATA"].get_ValueNumList(recordNr).Select(v => (byte) v).ToArray();
                    
                keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].set_ValueString(recordNr, _formatter.Format(bytes));                
            }
        }

        /// <summary>
        /// Must run before writing, because the stored byte list and the network references are
        /// rebuilt only here from the virtual text and the key IDs.
        /// </summary>
        public virtual void PreWriteProcessing(Iprovider provider)
        {
            var keyItem = provider.Items[179];
            Dictionary<int, int> keyIdToRecordNumMap = new Dictionary<int, int>();
            foreach (var recordNr in keyItem.RecordNumbers)
            {
                var dataString = keyItem["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(recordNr);
                var vLong = new VLong();
                vLong.AddRange(_formatter.Parse(dataString).Select(v => (int) v));
                keyItem["DSDBM_DMR_CRYPTO_KEY_DATA"].set_ValueNumList(recordNr, vLong);
                // Maps each key ID to its zero-based position (record number minus 1). Add throws
                // on a repeated ID, so key IDs must be unique at this point.
                keyIdToRecordNumMap.Add(keyItem["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(recordNr), recordNr - 1);
            }

            var dmrItem = provider.Items[169];
            foreach (var recordNr in dmrItem.RecordNumbers)
            {
                var keyId = dmrItem["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"].get_ValueLong(recordNr);
                var refIndex = 0;
                // When an ID is not found, TryGetValue leaves refIndex at 0, so the reference
                // points at position 0.
                keyIdToRecordNumMap.TryGetValue(keyId, out refIndex);
                dmrItem["DSDBM_DMR_CRYPTO_NETWORK_KEY_REF"].set_ValueLong(recordNr, refIndex);
            }

            if (tier2ItemsExist(provider))
            {
                var tier2Item = provider.Items[184];
                foreach (var recordNr in tier2Item.RecordNumbers)
                {
                    var keyId = tier2Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].get_ValueLong(recordNr);
                    var refIndex = 0;
                    keyIdToRecordNumMap.TryGetValue(keyId, out refIndex);
                    tier2Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF"].set_ValueLong(recordNr, refIndex);
                }
            }
        }

        /// <summary>
        /// Assumes the new record is the last one, with record numbers counted from 1. It gives
        /// that record the next free key ID.
        /// </summary>
        public virtual void PostAddProcessing(Iprovider provider)
        {
            var keyIdField = provider.Items[179]["DSDBM_DMR_CRYPTO_KEY_ID"];
            var lastRecord = keyIdField.RecordCount;
            keyIdField.set_ValueLong(lastRecord, keyIdField.GetNextAvailableId(lastRecord));
        }        

        /// <summary>
        /// A key still referenced by any tier 1 or tier 2 network cannot be deleted; the user is
        /// told to remove the references first.
        /// </summary>
        public virtual bool ValidateDeleteEncryptionKey(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            if (IsKeyAssigned(provider, recordNumber))
            {
                messenger.MsgBox(Resources.ThisEncryptionKeyIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisKeyBeforeItCanB, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns the first DES key's record number in RecordNumbers order, or -1 when there is
        /// none. Callers test for -1 rather than 0.
        /// </summary>
        public virtual int firstDesRecord(Iprovider provider)
        {
            var item = provider.Items[179];
            var desRecords = item.RecordNumbers.Where(record => item["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) ==
                (int)cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_DES);
            return desRecords.Any() ? desRecords.ElementAt(0) : -1;
        }

        /// <summary>
        /// Compares this key's ID against every key ID in both network items. Unlike the other
        /// methods, it reads item 184 without checking tier2ItemsExist.
        /// </summary>
        public virtual bool IsKeyAssigned(Iprovider provider, int recordNumber)
        {
            var keyId = provider.Items[179]["DSDBM_DMR_CRYPTO_KEY_ID"].get_ValueLong(recordNumber);
            var dmr1KeyIds = provider.Items[169]["DSDBM_DMR_CRYPTO_NETWORK_KEY_ID"];
            var dmr2KeyIds = provider.Items[184]["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"];
            return dmr1KeyIds.RecordNumbers.Select(dmr1KeyIds.get_ValueLong).Contains(keyId)
                   || dmr2KeyIds.RecordNumbers.Select(dmr2KeyIds.get_ValueLong).Contains(keyId);
        }

        /// <summary>
        /// Fails first on missing key data. It then passes when encryption is enabled on any tier 1
        /// or tier 2 network. Otherwise it fails with a warning if any secure menu action is
        /// enabled or the encryption function is assigned to a key, because those features would
        /// have no encryption behind them.
        /// </summary>
        public virtual bool FinalValidation(Iprovider provider, ITransMessage messenger, FunctionKeys fKeys, Menu menu)
        {
            if (!CheckForMissingKeysOnFinalValidation(provider, messenger))
            {
                return false;
            }

            if (IsEncryptionEnabled(provider) || IsEncryptionEnabled(provider, true))
            {
                return true;
            }

            var menuItem = provider.HeadPartition.Items[1002];
            bool encryptImplemented = menu.IsMenuItemEnabled(menuItem, uichwm_menuActionId_t.uichwm_menuActionId_secure_rx);
            bool frequencyEncryptionPossible = menu.IsMenuItemEnabled(menuItem, uichwm_menuActionId_t.uichwm_menuActionId_secure_tx_default_freq)
                                               || menu.IsMenuItemEnabled(menuItem, uichwm_menuActionId_t.uichwm_menuActionId_secure_tx);
            bool fkeyFunctionEncryptionPossible = fKeys.IsFunctionAssignedToMptOrDmrTrunkedKey(provider, pcapps_functionKey_t.PCAPPS_FK_SECURITY_ENCRYPTION);

            if (frequencyEncryptionPossible || encryptImplemented || fkeyFunctionEncryptionPossible)
            {
                messenger.MsgBox(Resources.EncryptionUiNeedsEncryption, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// A key counts as missing when its state is invalid and every stored data byte is zero.
        /// The IDs of all such keys are listed together in one message, each formatted with Key_Tk0
        /// and joined with ", ".
        /// </summary>
        public virtual bool CheckForMissingKeysOnFinalValidation(Iprovider provider, ITransMessage messenger)
        {
            var torso = provider.Torso();
            var encryptionKeysWithMissingData =
                from DSDBM_DMR_ENCRYPTION_KEYSRow keyRow in torso.DSDBM_DMR_ENCRYPTION_KEYS
                where (keyRow.DSDBM_DMR_CRYPTO_STATE == Garteno.DataSchema.cpdmcr_cryptoKeyState_t.CPDMCR_KEY_STATE_INVALID &&
                    keyRow.DSDBM_DMR_CRYPTO_KEY_DATA.All(character => character == 0))
                select keyRow.DSDBM_DMR_CRYPTO_KEY_ID;

            if (encryptionKeysWithMissingData.Any())
            {
                var keyIdsToDisplay = String.Join(", ", encryptionKeysWithMissingData.Select(id => string.Format(Resources.Key_Tk0, id)));
                messenger.MsgBox(Resources.MissingEncryptionKeys, MsgBoxStyle.Exclamation, Environment.NewLine, keyIdsToDisplay);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Collects every reason the source cannot be converted and shows them in one message box,
        /// one per line. More than 4 key records, or any key of type 1, makes the conversion fail.
        /// </summary>
        public virtual bool Db124ToDb123(Iprovider source, ITransMessage messenger)
        {
            var messageTotal = "";
            var validated = true;
            var sourceKeyData = source.Items[179];

            // Since our target xlml doesn't have the new tier2 records, we cannot support more keys in database 123.            
            if (sourceKeyData.RecordCount > 4)
            {
                messageTotal += Resources.TooManyEncryptionKeysForTargetDatabase;
                validated = false;
            }

            // If any of our keys are ARC4 we cannot support them because our target does not have those fields.
            if (sourceKeyData.RecordNumbers.Where(record => sourceKeyData["DSDBM_DMR_CRYPTO_KEY_TYPE"].get_ValueLong(record) ==
                (int)(cpdmcr_cryptoKeyType_t)1).Any())
            {
                if (!messageTotal.IsEmpty())
                {
                    messageTotal += Environment.NewLine;
                }

                messageTotal += Resources.NoArc4InTargetDatabase;
                validated = false;
            }

            if (!validated)
            {
                messenger.MsgBox(messageTotal, MsgBoxStyle.Exclamation);
            }

            return validated;
        }

        public virtual void Db123ToDb124(Iprovider sourceProvider, Iprovider destProvider)
        {            
            // If a network has a tier 2 number, we want to preserve that setting.
            var source = sourceProvider.Items[85];
            // Records are appended to item 184, so a destination that already has tier 2 records
            // keeps them and gains new ones after them.
            var dest = destProvider.Items[184];
            // Each source record appends a Tier 2 record that carries over only the system ID.
            for (var srcRec = 1; srcRec <= sourceProvider.Items[85].RecordCount; srcRec++)
            {
                var destRec = dest.AddRecord();
                dest.Fields["DSDBM_DMR_T2_CRYPTO_NETWORK_ID"].set_ValueLong(destRec, source.Fields["DSDBM_NETWORK_DMR_T2_SYSTEM_ID"].get_ValueLong(srcRec));
            }            
        }
    }
}
