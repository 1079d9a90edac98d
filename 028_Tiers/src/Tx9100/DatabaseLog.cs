/*
 * Keeps an activity log inside the provider database as two linked ring buffers: entity names in
 * DSDBM_LOG_ENTITIES and entries in DSDBM_LOG_ENTRIES, each entry holding a zero-based reference
 * to its entity. Record 1 of DSDBM_LAST_LOG_ENTRY stores the zero-based position of the
 * last-written slot of each buffer, and every writer reads and advances these pointers.
 * AddTaskLogEntry builds session keys from the trunked network records and the messenger, then
 * writes one task or SKF entry per key through AddLogEntry, FindEntity and CreateLogEntry. It then
 * rebuilds the display item DSDBM_LOG, newest entry first. The key serials last programmed are
 * also kept in DSDBM_TASK_PROGRAMMING, so GetKeysToDecrement can compare them with the current
 * ones.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using Types;

namespace Tiers.Tx9100
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    #region · [ DatabaseLog class ] · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · 

    /// <Class ID="DatabaseLog">
    ///		<summary>Class for Managing the Database Log 
    ///		</summary>
    /// </Class>

    internal class DatabaseLog
    {
        #region · [ PUBLIC METHODS ] · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · ·

        #region · · [ ClearTaskLogEntries ] · · · · · · · · · · · · · · · · · · · · · · · · · · ·

        /// <summary>
        /// Resets both ring buffers and their pointer item together, so no entry can keep a
        /// reference to an entity that was cleared.
        /// </summary>
        public void ClearTaskLogEntries(Iprovider provider)
        {
            dsdbm_items_main [] items = { dsdbm_items_main.DSDBM_LAST_LOG_ENTRY, dsdbm_items_main.DSDBM_LOG_ENTRIES, dsdbm_items_main.DSDBM_LOG_ENTITIES };

            foreach (dsdbm_items_main item in items)
            {
                IdbItem m_item = provider.Items[(int)item];
                
                m_item.EmptyItem(true);

                // Refilling to MinRecords restores record 1 of the pointer item, which FindEntity,
                // CreateLogEntry and PopulateVirtualLogItem read with get_ValueLong(1).
                while (m_item.RecordCount < m_item.MinRecords)
                {
                    m_item.AddRecord();
                }
            }
        }

        #endregion

        #region · · [ AddTaskLogEntry ] · · · · · · · · · · · · · · · · · · · · · · · · · · ·

        /// <summary>
        /// Keys with serial UInt32.MaxValue are skipped. A non-zero serial gives a task entry of
        /// six bytes: the serial, then the record number. A zero serial gives a two-byte SKF entry,
        /// but only when the matching trunked profile is not clear.
        /// </summary>
        public void AddTaskLogEntry(Itier tier)
        {
            // The result is a deferred LINQ query, so each enumeration repeats every network
            // lookup and messenger call, including the Count() below.
            IEnumerable<SessionKey> keys = GetCurrentSessionKeys(tier);

            List<byte> data = new List<byte>();

            foreach (SessionKey key in keys)
            {
                uint serialNumber = key.KeySerial;
                int profileRecord = key.ProfileRecord;
                
				//Automatic byte swapping for big-endian supportable processors.
                GulliversBitConverter converter = GulliversBitConverter.GetLittleEndian();
                // A new list for each key keeps bytes from one key out of the next key's entry.
                data = new List<byte>();
                //Don't log entries for unkeyboarded keys or non-trunked channels
                if (key.KeySerial != UInt32.MaxValue)
                {
                    //Logging Task or SKF
                    if (key.KeySerial != 0)
                    {
                        //Task
                        data.AddRange(this.SerializeSerialNumber(serialNumber));
                        // The value is written as two bytes, low byte first; for example 300 gives
                        // 44, 1. Convert.ToUInt16 throws OverflowException for values below 0 or
                        // above 65535.
                        data.AddRange(converter.GetBytes(Convert.ToUInt16(profileRecord)));
                        AddLogEntry(tier, syopsy_logEntry_t.SYOPSY_LOG_TYPE_TASK, data.ToArray());
                    }
                    else
                    {
                        //SKF
                        int appoTrunkedIndex = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_CAI_TRUNKED_PROFILE].Fields["NetworkPointer"].FindLong(profileRecord);
                        int keyType = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED_PROFILE].Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(appoTrunkedIndex);
                        // Clear key types log nothing, so data stays empty for this key.
                        if (keyType != (int)dsdbm_enum_enc_keytype.DSDBM_ENUM_ENC_KEYTYPE_CLEAR)
                        {
                            data.AddRange(converter.GetBytes(Convert.ToUInt16(profileRecord)));
                            AddLogEntry(tier, syopsy_logEntry_t.SYOPSY_LOG_TYPE_SKF, data.ToArray());
                        }
                    }
                }
            }

            // The display is rebuilt whenever any key exists, even if every key was skipped above.
            if (keys.Count() > 0)
            {
                PopulateVirtualLogItem(tier);
            }
        }

        //Seperates a serial number into it's 4 component bytes and serializes it into a little-endian set of bytes
        private IEnumerable<byte> SerializeSerialNumber(UInt32 serialNumber)
        {
            byte[] serialNumberArray = new byte[4];
            decimal resultByte, remainder;

            // resultByte keeps the exact fraction of serial/256, and remainder its integer part.
            // Their difference times 256 is therefore serial mod 256. For 16909060 that is
            // 66051.015625 minus 66051, times 256, which gives 4.
            resultByte = (decimal)serialNumber / 256;
            remainder = Conversion.Fix((decimal)serialNumber / 256);
            serialNumberArray[0] = Convert.ToByte((resultByte - remainder) * 256);
            serialNumber = Convert.ToUInt32(remainder);

            // The remaining three bytes come from the quotient by mask and shift. 66051 yields 3,
            // then 2, then 1, so the array is 4, 3, 2, 1, low byte first.
            for (short i = 1; i <= 3; i++)
            {
                serialNumberArray[i] = Convert.ToByte(serialNumber & 255u);
                serialNumber /= 256;
            }

            return serialNumberArray;
        }

        /// <summary>
        /// Returns one serial per DSDBM_TASK_PROGRAMMING record, in record order, after refreshing
        /// that item from the radio.
        /// </summary>
        public IEnumerable<UInt32> GetLastSessionKeysFromRadio(Itier tier)
        {
            List<UInt32> lastSessionKeys = new List<UInt32>();

            // Must run before the item is read, so the records reflect the radio and not the local
            // copy.
            tier.Messenger.ReadItemFromRadio((int)dsdbm_items_main.DSDBM_TASK_PROGRAMMING);

            IdbItem lastProgrammingContext = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TASK_PROGRAMMING];

            for (int i = 1; i <= lastProgrammingContext.RecordCount; i++)
            {
                var serialNumberByteList = (lastProgrammingContext.Fields["DSDBM_TASK_PROGRAMMING_SESSION_KEY"].get_ValueNumList(i));

                // SetLastSessionKeysToDatabase stores the bytes in reverse BitConverter.GetBytes
                // order; this reverses them back before conversion.
                serialNumberByteList.Reverse();

                byte[] serialNumberArray = serialNumberByteList.Select(n => Convert.ToByte(n)).ToArray();

                // BitConverter.ToUInt32 needs at least four values here, and Convert.ToByte throws
                // OverflowException for any value outside 0 to 255.
                lastSessionKeys.Add(BitConverter.ToUInt32(serialNumberArray, 0));
            }

            return lastSessionKeys;
        }

        /// <summary>
        /// Replaces the stored list with the distinct current serials, one record per serial.
        /// </summary>
        public void SetLastSessionKeysToDatabase(Itier tier)
        {
            List<UInt32> sessionKeys = new List<UInt32>(this.GetCurrentSessionKeySerials(tier));

            IdbItem lastProgrammingContext = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_TASK_PROGRAMMING];
            
            // After emptying, the i-th AddRecord creates record i+1, which is the 1-based record
            // the loop writes.
            lastProgrammingContext.EmptyItem(true);

            for (int i = 0; i <= sessionKeys.Count - 1; i++)
            {
                lastProgrammingContext.AddRecord();

                var sessionKey = sessionKeys[i];
                var sessionKeyByteArray = BitConverter.GetBytes(sessionKey);

                // On a little-endian machine 0x01020304 becomes 4, 3, 2, 1 and is stored as 1, 2,
                // 3, 4, most significant byte first.
                Array.Reverse(sessionKeyByteArray);

                VLong serialNumberArray = new VLong();
                Array.ForEach(sessionKeyByteArray, (byte b) => { serialNumberArray.Add(Convert.ToInt32(b)); });

                lastProgrammingContext.Fields["DSDBM_TASK_PROGRAMMING_SESSION_KEY"].set_ValueNumList(i + 1, serialNumberArray);
            }
        }

        /// <summary>
        /// Reaches the trunked network through the global local tier, but passes the given tier to
        /// each lookup. Each network record is turned into a system ID and a WACN ID, and the
        /// messenger maps that pair to a key serial.
        /// </summary>
        public IEnumerable<SessionKey> GetCurrentSessionKeys(Itier tier)
        {
            var trunkedNetwork = TierSupport.gobjLocalTier.TrunkedNetwork;

                return (trunkedNetwork.GetTrunkedNetworkRecords(tier.CurrentProvider).Select(networkRecord =>
                {
                    string systemId = trunkedNetwork.GetSystemIDByRecordNumber(tier, networkRecord);
                    return new { networkRecord, systemId };
                }).Select(a =>
                {
                    string wacnId = trunkedNetwork.GetWacnIDByRecordNumber(tier, a.networkRecord);
                    return new { a, wacnId };
                })
                .Select(a =>
                {
                    // Each SessionKey pairs the serial with its network record number; a.a.a
                    // reaches that number through the nested anonymous types.
                    var serialNumber = tier.Messenger.GetKeySerialNumberBySystemIDAndWacn(a.a.systemId, a.wacnId);
                    return new { a, serialNumber };
                })
                .Select(a => new SessionKey(a.serialNumber, a.a.a.networkRecord)));
        }

        /// <summary>
        /// Current keys are all of the key serials referenced in the provisioning database
        /// </summary>
        public IEnumerable<UInt32> GetCurrentSessionKeySerials(Itier tier)
        {
            // Drops the serial 0 and UInt32.MaxValue markers and duplicates; Distinct keeps the
            // first occurrence of each serial in order.
            return TierSupport.gobjLocalTier.DatabaseLog.GetCurrentSessionKeys(tier).Select(key => key.KeySerial).Where(key => key != 0 && key != UInt32.MaxValue).Distinct();
        }


        /// <summary>
        /// The keys to decrement are all of the unique non-zero keys in the provisioning database **that aren't in the last used**
        /// </summary>
        public IEnumerable<UInt32> GetKeysToDecrement(Itier tier)
        {
            IEnumerable<UInt32> lastSessionKeys = GetLastSessionKeysFromRadio(tier);

            IEnumerable<UInt32> comparedKeys = GetCurrentSessionKeySerials(tier);

            // Except also removes duplicates, so each serial appears at most once. The result is
            // the current serials the radio did not list as last programmed.
            return comparedKeys.Except(lastSessionKeys);
        }

        #endregion

        #endregion · [ PUBLIC METHODS] ·

        #region · [ DIVERSE PRIVATE METHODS ] · · · · · · · · · · · · · · · · · · · · · · · · · · · 


        #region · · [ AddLogEntry ]  · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · 
        /// <summary>
        /// Adds an entry to the database log. The entry references an entity named after the tier
        /// and the application version; the entity is looked up or created in the entity ring buffer.
        /// </summary>
        /// <param name="tier">Current tier interface</param>
        /// <param name="entryType">Entry type (from logEntry enum type)</param>
        /// <param name="data">Entry data as individual byte values</param>

        internal void AddLogEntry(Itier tier, syopsy_logEntry_t entryType, byte[] data)
        {
            // The name combines tier name and application version, so a new version or a new tier
            // creates a separate entity.
            string portEquipmentName = string.Format("{0} {1}", tier.CurrentTierInfo.TierName, Application.ProductVersion);

            // FindEntity returns a zero-based entity record; CreateLogEntry stores it in the entry
            // as given.
            int entityEntryNumber = FindEntity(tier, portEquipmentName);
            CreateLogEntry(tier, entityEntryNumber, entryType, data);
        }

        #endregion

        #region · · [ FindEntity ] · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · 
        /// <summary>If specified entity is not found, will create a new one using ring buffer algorithm.
        /// The complication in this routine is that <i>another</i> ring buffer indexes the entity into the
        /// log's ring buffer.  This means that if we delete or overwrite an old entity, we must first
        /// delete the items in the log that point to that entity - otherwise log entries would
        /// reference a non-existent entity.</summary>
        /// <param name="tier">Current tier interface</param>
        /// <param name="entityName">Entity name in log ring buffer</param>
        /// <returns>Zero-based record number of found entity</returns>
        private int FindEntity(Itier tier, string entityName)
        {
            int startingIndex = 0;
            int[] matchingIndexes = null;

            IdbField entityField = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTITIES].Fields["DSDBM_LOG_ENTITY"];

            if (entityField.FindMatchesString(entityName, ref matchingIndexes))
            {
                // Match indexes are 1-based records; subtracting one gives the zero-based
                // reference stored in log entries.
                startingIndex = matchingIndexes[0] - 1;
            }
            else
            {
                // The stored pointer is zero-based, so +1 gives the 1-based record last written.
                // With pointer 4, record 5 was last written and record 6 is the target.
                int nextFreeEntityIndex = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_ENTITIES_ENTRY"].get_ValueLong(1) + 1;
                int oppositeNextFreeEntityIndex = nextFreeEntityIndex + 1;

                // Wraps to record 1 past the end. With MaxRecords 6 and pointer 5, the target 7
                // becomes 1.
                if (oppositeNextFreeEntityIndex > tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTITIES].MaxRecords)
                {
                    oppositeNextFreeEntityIndex = 1;
                }

                // A name already in the target slot means the buffer has wrapped. That entity is
                // about to be replaced, so its log entries must go first.
                if (!string.IsNullOrEmpty(entityField.get_ValueString(oppositeNextFreeEntityIndex)))
                {
                    // Next entry is not empty, we've wrapped around already.  Delete the log entries
                    // referencing the entity that is overwritten and reset the next free log entry pointer.

                    int nextFreeLogEntryIndex = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_LOG_ENTRY"].get_ValueLong(1) + 1;

                    IdbItem logItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES];

                    for (int i = 1; i <= logItem.RecordCount; i++)
                    {
                        // Entry references are zero-based, so they are compared with the target
                        // record minus one.
                        if (logItem.Fields["DSDBM_LOG_ENTITY_REFERENCE"].get_ValueLong(i) == (oppositeNextFreeEntityIndex - 1))
                        {
                            // After a deletion later records shift down, so i is stepped back
                            // below to check the entry that moved into this slot.
                            logItem.DeleteRecord(i);  // entity is dying, delete all log entries that refer to it

                            // Deleting at or before the last-written record shifts it down one, so
                            // the pointer follows it and still marks the same entry.
                            if (i <= nextFreeLogEntryIndex)
                            {
                                nextFreeLogEntryIndex--;    // be careful about the new current log entry pointer
                            }

                            i--;
                        }
                    }

                    // after deletions, reset # records to max records
                    while (logItem.RecordCount < logItem.MaxRecords)
                    {
                        // Blank records go right after the last-written entry, so they are the
                        // next slots CreateLogEntry fills. The buffer is back to MaxRecords
                        // records.
                        logItem.InsertRecord(nextFreeLogEntryIndex + 1);
                    }

                    // A pointer below 1 means every record up to and including the last-written
                    // one was deleted. The pointer then wraps to the end, so the next write lands
                    // on record 1.
                    if (nextFreeLogEntryIndex < 1)
                    {
                        nextFreeLogEntryIndex = logItem.MaxRecords;
                    }

                    // Stored back zero-based, as CreateLogEntry expects.
                    tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_LOG_ENTRY"].set_ValueLong(1, nextFreeLogEntryIndex - 1);
                }

                entityField.set_ValueString(oppositeNextFreeEntityIndex, entityName);
                // The entity pointer advances only when a new name is written; found names leave
                // it unchanged.
                tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_ENTITIES_ENTRY"].set_ValueLong(1, oppositeNextFreeEntityIndex - 1);
                startingIndex = oppositeNextFreeEntityIndex - 1;
            }

            return startingIndex;
        }

        #endregion

        #region · · [ CreateLogEntry ] · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · · ·

        /// <summary>Writes a log entry with the current UTC time into the log ring buffer.</summary>
        /// <param name="tier">Current tier interface</param>
        /// <param name="entityId">Zero-based entity record number</param>
        /// <param name="entryType">Entry type</param>
        /// <param name="entryData">Entry data bytes</param>
        private void CreateLogEntry(Itier tier, int entityId, syopsy_logEntry_t entryType, byte[] entryData)
        {
            // Stored as UTC components down to whole seconds; AddVirtualLogEntry converts them to
            // local time.
            DateTime currentTime = DateTime.UtcNow;

            VLong logDataAsVlong = new VLong();

            //
            //Each byte is stored as an integer in the vector
            //
            foreach (byte currentByte in entryData)
            {
                logDataAsVlong.Add(currentByte);
            }
            // As in FindEntity, this is the 1-based record last written, not the next free one.
            int nextLogEntryIndex = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_LOG_ENTRY"].get_ValueLong(1) + 1;
            {
                int oppositeIndex = nextLogEntryIndex + 1;
                // The entry goes one past the last-written record and overwrites whatever is
                // there. With MaxRecords 10 and pointer 9, record 10 was last written, so record 1
                // is written and 0 is stored as the pointer.
                if (oppositeIndex > tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES].MaxRecords)
                    oppositeIndex = 1;
                IdbItem logItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES];
                logItem.Fields["DSDBM_LOG_ENTITY_REFERENCE"].set_ValueLong(oppositeIndex, entityId);
                logItem.Fields["DSDBM_LOG_ENTRY_TYPE"].set_ValueLong(oppositeIndex, (int)entryType);
                logItem.Fields["DSDBM_LOG_ENTRY_DATA"].set_ValueNumList(oppositeIndex, logDataAsVlong);

                logItem.Fields["DSDBM_LOG_ENTRY_YEAR"].set_ValueLong(oppositeIndex, currentTime.Year);
                logItem.Fields["DSDBM_LOG_ENTRY_MONTH"].set_ValueLong(oppositeIndex, currentTime.Month);
                logItem.Fields["DSDBM_LOG_ENTRY_DAY"].set_ValueLong(oppositeIndex, currentTime.Day);
                logItem.Fields["DSDBM_LOG_ENTRY_HOUR"].set_ValueLong(oppositeIndex, currentTime.Hour);
                logItem.Fields["DSDBM_LOG_ENTRY_MINUTE"].set_ValueLong(oppositeIndex, currentTime.Minute);
                logItem.Fields["DSDBM_LOG_ENTRY_SECOND"].set_ValueLong(oppositeIndex, currentTime.Second);

                tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_LOG_ENTRY"].set_ValueLong(1, oppositeIndex - 1);
            }
        }
        #endregion

        #region · · [ PopulateVirtualLogItem ] · · · · · · · · · · · · · · · · · · · · · · · · · · · ·

        /// <summary>
        /// Rebuilds DSDBM_LOG from scratch, so it never holds rows from an earlier call.
        /// </summary>
        public void PopulateVirtualLogItem(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;

            provider.Items[(int)dsdbm_items_main.DSDBM_LOG].EmptyItem(true);

            // The two loops walk backwards from the last-written record. With MaxRecords 5 and
            // last-written record 3, the order is 3, 2, 1, 5, 4: newest first, oldest last.
            int nextLogEntryIndex = provider.Items[(int)dsdbm_items_main.DSDBM_LAST_LOG_ENTRY].Fields["DSDBM_LAST_LOG_ENTRY"].get_ValueLong(1) + 1;

            //Entries are processed from the most recent to the oldest, walking backwards through the ring buffer
            for (int i = nextLogEntryIndex; i >= 1; i--)
            {
                this.ProcessLogEntry(tier, i);
            }

            for (int i = provider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES].MaxRecords; i >= nextLogEntryIndex + 1; i--)
            {
                this.ProcessLogEntry(tier, i);
            }
        }

        private void ProcessLogEntry(Itier tier, int index)
        {
            IdbItem logEntryItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES];
            VLong value = logEntryItem.Fields["DSDBM_LOG_ENTRY_DATA"].get_ValueNumList(index);

            // Only NONE adds no row. Other types, including unknown values, each add exactly one
            // display row.
            switch ((syopsy_logEntry_t)logEntryItem.Fields["DSDBM_LOG_ENTRY_TYPE"].get_ValueLong(index))
            {
                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_TASK:
                    // Bytes 0 to 3 hold the serial written by AddTaskLogEntry, and bytes 4 and 5
                    // hold the two-byte number written after it.
                    string serialNumberString = this.ConvertToLittleEndianNumber(value, 0, 4);
                    string technologyTypeString = Properties.Resources.Unknown;
                    // Shorter entries keep the Unknown text instead of an empty string.
                    if (value.Count >= (4 + 2))
                        technologyTypeString = this.ConvertToLittleEndianNumber(value, 4, 2);
                    string output = string.Format(Properties.Resources.TaskLog, serialNumberString, technologyTypeString);
                    AddVirtualLogEntry(tier, index, output);
                    break;

                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_SKF:
                    string recordNumberString = Properties.Resources.Unknown;
                    if (value.Count >= 2)
                        recordNumberString = this.ConvertToLittleEndianNumber(value, 0, 2);
                    this.AddVirtualLogEntry(tier, index, string.Format(Properties.Resources.SkfLog, recordNumberString));
                    break;

                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_TEXT:
                    // Every stored value becomes one character.
                    this.AddVirtualLogEntry(tier, index, this.ConvertToAsciiString(value, 0, value.Count));
                    break;

                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_NONE:
                    break;

                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_RB_OVERFLOW:
                case syopsy_logEntry_t.SYOPSY_LOG_TYPE_DB_UPLOAD:
                // RB_OVERFLOW, DB_UPLOAD and any unlisted type all show the same unsupported-type
                // text.
                default:
                    this.AddVirtualLogEntry(tier, index, Properties.Resources.UnsupportedLogType);
                    break;
            }
        }

        /// <summary>
        /// Appends one display row with the local timestamp, the raw type, the entity name and the
        /// formatted text.
        /// </summary>
        private void AddVirtualLogEntry(Itier tier, int index, string data)
        {
            IdbItem virtualLogEntryItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG];
            IdbItem logEntryItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTRIES];
            IdbItem logEntityItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_LOG_ENTITIES];
            
            int index2 = virtualLogEntryItem.AddRecord();

            // The stored fields must form a valid date; for example, a year or month of 0 makes
            // the DateTime constructor throw.
            DateTime dateTime = new DateTime(logEntryItem.Fields["DSDBM_LOG_ENTRY_YEAR"].get_ValueLong(index), logEntryItem.Fields["DSDBM_LOG_ENTRY_MONTH"].get_ValueLong(index), logEntryItem.Fields["DSDBM_LOG_ENTRY_DAY"].get_ValueLong(index), logEntryItem.Fields["DSDBM_LOG_ENTRY_HOUR"].get_ValueLong(index), logEntryItem.Fields["DSDBM_LOG_ENTRY_MINUTE"].get_ValueLong(index), logEntryItem.Fields["DSDBM_LOG_ENTRY_SECOND"].get_ValueLong(index));

            // The new DateTime has Unspecified kind, which ToLocalTime treats as UTC, matching how
            // CreateLogEntry stored it.
            dateTime = TimeZone.CurrentTimeZone.ToLocalTime(dateTime);

            // Both parts use the current culture's formats.
            string time = dateTime.ToShortDateString() + " " + dateTime.ToLongTimeString();

            virtualLogEntryItem.Fields["DSDBM_LOG_TIMESTAMP"].set_ValueString(index2, time);
            virtualLogEntryItem.Fields["DSDBM_LOG_TYPE"].set_ValueLong(index2, logEntryItem.Fields["DSDBM_LOG_ENTRY_TYPE"].get_ValueLong(index));

            // References are zero-based, while entity records are 1-based.
            int entryRef = logEntryItem.Fields["DSDBM_LOG_ENTITY_REFERENCE"].get_ValueLong(index) + 1;

            virtualLogEntryItem.Fields["DSDBM_LOG_ENTITY"].set_ValueString(index2, logEntityItem.Fields["DSDBM_LOG_ENTITY"].get_ValueString(entryRef));

            virtualLogEntryItem.Fields["DSDBM_LOG_DATA"].set_ValueString(index2, data);
        }

        /// <summary>
        /// Builds the number from the highest byte down, in decimal, so it cannot overflow. Values
        /// 4, 3, 2, 1 give 1, then 258, then 66051, then 16909060. The result is an empty string
        /// when the vector is too short.
        /// </summary>
        private string ConvertToLittleEndianNumber(VLong vecLong, short startIndex, short numBytes)
        {
            if (vecLong.Count < (startIndex + numBytes))
            {
                return string.Empty;
            }

            decimal num = 0;
            for (int i = (startIndex + numBytes) - 1; i >= startIndex; i -= 1)
            {
                num *= 256;
                num += vecLong[i];
            }

            return Convert.ToString(num);
        }

        /// <summary>
        /// Returns an empty string when the range runs past the vector. Strings.Chr maps 0 to 127
        /// as ASCII and higher values through the current code page.
        /// </summary>
        private string ConvertToAsciiString(VLong vecLong, short startIndex, int numBytes)
        {
            StringBuilder strData = new StringBuilder();

            if (vecLong.Count < (startIndex + numBytes))
            {
                return string.Empty;
            }

            for (int i = startIndex; i <= (startIndex + numBytes - 1); i++)
            {
                strData.Append(Strings.Chr(vecLong[i]));
            }
            return strData.ToString();

        }
        #endregion


        #endregion DIVERSE PRIVATE METHODS


    }
    #endregion
}
