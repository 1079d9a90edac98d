/*
 * Tests two address book operations against an in-memory provider whose items each test declares:
 * the MPT1343 check of a stored entry, and moving the navigator to an entry. Both tests build
 * items, add records and set values by hand, call the method under test, then read back the
 * in-memory records. The check test makes the stored row and its edited copy disagree, so the
 * result shows which of the two the check read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;
using Xunit;

namespace XpaCore.Tests
{
    public class AddressBookEntryTests
    {
        [Fact]
        public void A1343EntryChecksItsFleetAgainstThePrefixOfItsOwnRow()
        {
            var memory = new MemoryProvider("TM8100");
            var networks = memory.Add((int)dsdbm_items_main.DSDBM_MPT_NETWORKS, "Networks", "DSDBM_MPT_NETWORK_IDTRACKER", "DSDBM_MPT_NETWORK_LABEL",
                "DSDBM_MPT_FLEET_NUMBER_PREFIX", "DSDBM_MPT_FLEET_INDIVIDUAL_NUM", "DSDBM_MPT_FLEET_GROUP_NUMBER", "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM");
            networks.Item.AddRecord();
            // Network ID tracker 1, which the address book row below refers to through its network
            // ID.
            networks.FieldsByName["DSDBM_MPT_NETWORK_IDTRACKER"].set_ValueLong(1, 1);
            var trunked = memory.Add((int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED, "Trunked", "DSDBM_MPT_DIALLING_SCHEME");
            trunked.Item.AddRecord();
            // The trunked record selects the MPT1343 dialling scheme, the case Validate1343Entry
            // is named for.
            trunked.FieldsByName["DSDBM_MPT_DIALLING_SCHEME"].set_ValueLong(1, (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343);
            string[] mptFields = { "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID", "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE", "DSDBM_ADDRESS_BOOK_MPT_PREFIX", "DSDBM_ADDRESS_BOOK_MPT_IDENT",
                "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL", "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL", "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL" };
            // The stored row under test (as the check before a write reads it) gives prefix/ident only; the edited copy
            // holds another entry's row with a 1343 prefix.
            var rows = memory.Add((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, "MPT rows", mptFields);
            rows.Item.AddRecord();
            rows.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].set_ValueLong(1, 1);
            // Ident 5 with no 1343 prefix or fleet set; unset fields read as 0 or an empty string
            // in the in-memory fake.
            rows.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(1, 5);
            var editedCopy = memory.Add((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, "Edited MPT rows", mptFields);
            editedCopy.Item.AddRecord();
            // A 1343 prefix of 250 is set only in the edited copy, so the copy and the stored row
            // disagree.
            editedCopy.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].set_ValueLong(1, 250);

            // Passes the stored item and its record 1, together with fresh fleet and network
            // helpers.
            var result = new AddressBookEntry().Validate1343Entry(memory.Provider, new FleetIdentity(), new MptDmrTrunkedNetworks(),
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, 1);

            // If the check fails, its error message becomes the assertion's message.
            Assert.True(result.Successful, result.ErrorMessage);
        }

        [Fact]
        public void MovingToAnEntryKeepsTheStoredRowsAndLoadsThatEntrysRowsIntoTheEditedCopies()
        {
            var memory = new MemoryProvider("TM9480");
            var entries = memory.Add((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS, "Entries", "DSDBM_ADDRESS_BOOK_ENTRY_ID");
            var positions = memory.Add((int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR, "Positions", "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR");
            positions.Item.AddRecord();
            // Navigator position 2, so the second address book entry is the current one.
            positions.FieldsByName["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].set_ValueLong(1, 2);
            // The stored items and their edited copies as the schema numbers them.
            var pairs = new[]
            {
                Tuple.Create((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, (int)Garteno.DataSchema.dsdbm_items_main.DSDBM_VIRTUAL_ADDRESS_BOOK_MPT, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID"),
                Tuple.Create((int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS, (int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GLOBAL_PRESETS_VIRTUAL, "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID")
            };
            foreach (var pair in pairs)
            {
                var stored = memory.Add(pair.Item1, "Stored", pair.Item3);
                memory.Add(pair.Item2, "Edited", pair.Item3);
                for (int id = 1; id <= 2; id++)
                {
                    // AddRecord returns the new record's number, so each stored item gets records
                    // 1 and 2 holding IDs 1 and 2.
                    stored.FieldsByName[pair.Item3].set_ValueLong(stored.Item.AddRecord(), id);
                }
            }
            for (int id = 1; id <= 2; id++)
            {
                entries.FieldsByName["DSDBM_ADDRESS_BOOK_ENTRY_ID"].set_ValueLong(entries.Item.AddRecord(), id);
            }

            // Empty label and grid maps are passed, so field labels fall back to their IDs.
            new AddressBookEntry().OnNavigatorPositionChanged(memory.Provider, new MemoryMessenger(memory, new Dictionary<string, string>(), new Dictionary<string, int>()).Messenger);

            foreach (var pair in pairs)
            {
                // The stored items still hold both IDs, in order.
                Assert.Equal(new[] { 1, 2 }, memory.ItemsByNumber[pair.Item1].Records.Select(r => Convert.ToInt32(r[pair.Item3])));
                // Each edited copy holds only the rows whose ID is 2, the current entry's.
                Assert.Equal(new[] { 2 }, memory.ItemsByNumber[pair.Item2].Records.Select(r => Convert.ToInt32(r[pair.Item3])));
            }
        }
    }
}
