/*
 * Checks that ZoneIdInvariant renumbers two zones whose ids run in reverse record order.
 */
using System.Linq;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class ZoneIdInvariantTests
    {
        [Fact]
        public void TwoZonesHoldingEachOthersIdsAreRenumberedAndTheStartupZoneFollowsItsZone()
        {
            var memory = new MemoryProvider("TM8200");
            var zones = memory.Add((int)dsdbm_items_main.DSDBM_ZONES, "Zones", "ZoneID");
            var configuration = memory.Add((int)dsdbm_items_main.DSDBM_CONFIGURATION, "Configuration", "DSDBM_STARTUP_ZONE_ID");
            zones.AddRecord();
            zones.AddRecord();
            zones.Item["ZoneID"].set_ValueLong(1, 2);
            zones.Item["ZoneID"].set_ValueLong(2, 1);
            configuration.AddRecord();
            configuration.Item["DSDBM_STARTUP_ZONE_ID"].set_ValueLong(1, 2);

            // Before the call, record 1 holds id 2, record 2 holds id 1, and the startup zone is
            // 2. Afterwards the ids run 1, 2 by record, so the zone in record 1 now has id 1 and
            // the startup zone id follows it from 2 to 1.
            new ZoneIdInvariant().CorrectSortOrderAndSequence(memory.Provider);

            Assert.Equal(new[] { 1, 2 }, zones.Item.RecordNumbers.Select(r => zones.Item["ZoneID"].get_ValueLong(r)));
            Assert.Equal(1, configuration.Item["DSDBM_STARTUP_ZONE_ID"].get_ValueLong(1));
        }
    }
}
