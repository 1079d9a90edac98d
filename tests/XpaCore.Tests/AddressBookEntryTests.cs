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
            networks.FieldsByName["DSDBM_MPT_NETWORK_IDTRACKER"].set_ValueLong(1, 1);
            var trunked = memory.Add((int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED, "Trunked", "DSDBM_MPT_DIALLING_SCHEME");
            trunked.Item.AddRecord();
            trunked.FieldsByName["DSDBM_MPT_DIALLING_SCHEME"].set_ValueLong(1, (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343);
            string[] mptFields = { "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID", "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE", "DSDBM_ADDRESS_BOOK_MPT_PREFIX", "DSDBM_ADDRESS_BOOK_MPT_IDENT",
                "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL", "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL", "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL" };
            // The row under test gives prefix/ident only; the edited copy holds another entry's row with a 1343 prefix.
            var rows = memory.Add((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY, "MPT rows", mptFields);
            rows.Item.AddRecord();
            rows.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].set_ValueLong(1, 1);
            rows.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(1, 5);
            var editedCopy = memory.Add((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, "Edited MPT rows", mptFields);
            editedCopy.Item.AddRecord();
            editedCopy.FieldsByName["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].set_ValueLong(1, 250);

            var result = new AddressBookEntry().Validate1343Entry(memory.Provider, new FleetIdentity(), new MptDmrTrunkedNetworks(),
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRY, 1);

            Assert.True(result.Successful, result.ErrorMessage);
        }
    }
}
