/*
 * Tests of the shared helper types, run against interface fakes instead of a data provider.
 * Foreign key relationships turn the records of a primary item into key/label pairs. ComboItems
 * keeps its list and its key lookup in step. clsProgIODefs finds pins and actions by name or ID.
 * ProviderReader sends field and item reads to the partition asked for and keeps each item it has
 * read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Xunit;

namespace Types.Tests
{
    public class ForeignKeyRelationshipTests
    {
        /// <summary>
        /// Item 7 has three records; only ToneHex is typed as a long, and the other fields take the
        /// fake's default string type.
        /// </summary>
        private static Iprovider Channels() => Fake.Provider(new Dictionary<int, IdbItem>
        {
            [7] = Fake.Item(new Dictionary<string, object[]>
            {
                ["ChannelId"] = new object[] { 10, 20, 30 },
                ["ChannelNumber"] = new object[] { 1, 2, 3 },
                ["Label"] = new object[] { "North", "South", "West" },
                ["ToneHex"] = new object[] { 255, 16, 0 },
            }, new Dictionary<string, VType> { ["ToneHex"] = VType.VTLong }),
        });

        [Fact]
        public void ComboItemsOfAForeignKeyAreTheSelectedRecordsOfThePrimaryItem()
        {
            var provider = Channels();

            // The filter gets the provider and a record number; r != 2 drops record 2, so only
            // channel IDs 10 and 30 remain. With the flag true, each label is "key - text".
            var withKey = new ForeignKeyRelationship(7, "ChannelId", "Label", true, (p, r) => r != 2);
            Assert.Equal(new[]
            {
                new KeyValuePair<int, string>(10, string.Format(Resources.Tk0_Dash_Tk1, 10, "North")),
                new KeyValuePair<int, string>(30, string.Format(Resources.Tk0_Dash_Tk1, 30, "West")),
            }, withKey.GetItems(provider));

            // The label shows the channel number while the key stays the channel ID.
            var shownByNumber = new ForeignKeyRelationship(7, "ChannelId", "ChannelNumber", "Label", true);
            // The four-argument form reads the key from ChannelId but shows ChannelNumber: record
            // 2 gives key 20 and label "2 - South".
            Assert.Equal(new KeyValuePair<int, string>(20, string.Format(Resources.Tk0_Dash_Tk1, 2, "South")),
                         shownByNumber.GetItems(provider).ElementAt(1));

            // A hex field is read as a number and shown in decimal.
            var hex = new ForeignKeyRelationship(7, "ChannelId", "ToneHex", false);
            // With the flag false the label is only the field's text, so 16 shows as "16", not in
            // hex.
            Assert.Equal(new[] { "255", "16", "0" }, hex.GetItems(provider).Select(i => i.Value));

            // A label field name of only white space, or an empty key field name, is refused when
            // the relationship is constructed.
            Assert.Throws<ArgumentException>(() => new ForeignKeyRelationship(7, "ChannelId", " ", false));
            Assert.Throws<ArgumentException>(() => new IdOnlyForeignKeyRelationship(7, ""));
        }

        [Fact]
        public void ACombinedRelationshipJoinsItsPartsInOrder()
        {
            var combined = new CombinedForeignKeyRelationship();
            combined.AddRelationship(new EmptyForeignKeyRelationship());
            // Parts are joined in the order added: the empty part gives (0, "") first, then the
            // filter r > 1 keeps records 2 and 3, each shown by its ID alone.
            combined.AddRelationship(new IdOnlyForeignKeyRelationship(7, "ChannelId", (p, r) => r > 1));

            Assert.Equal(new[]
            {
                new KeyValuePair<int, string>(0, string.Empty),
                new KeyValuePair<int, string>(20, "20"),
                new KeyValuePair<int, string>(30, "30"),
            }, combined.GetItems(Channels()));
        }
    }

    public class ComboItemsTests
    {
        [Fact]
        public void ItemsWithoutAnIndexAreKeyedByTheirTextAndARepeatedKeyIsIgnored()
        {
            // Three keys and four texts: "Again" repeats key 1 and is dropped, and "Off" has no
            // key, so it is keyed by its own text. Add and Insert with a key already present
            // change nothing, which is why "Off" stays third and key 2 keeps "High".
            var items = new ComboItems(new List<string> { "1", "2", "1" }, new List<string> { "Low", "High", "Again", "Off" });
            items.Add("2", "Twice");
            items.Insert(0, "Off");
            items.AddRange(new[] { new KeyValuePair<string, string>("3", "Max") });

            Assert.Equal(new[] { "1", "2", "Off", "3" }, items.Select(i => i.Key));
            Assert.Equal("High", items.GetValue("2"));
            Assert.True(items.ContainsValue("Max"));

            // Removing keeps the key lookup in step, so the key can be added again.
            Assert.Equal(1, items.RemoveAll(i => i.Key == "2"));
            Assert.False(items.ContainsKey("2"));
            items.Add("2", "Medium");
            Assert.Equal("Medium", items.GetValue("2"));
        }

        [Fact]
        public void ABlankChoiceGoesOnTopOnceOnly()
        {
            var items = new ComboItems();
            items.Add("5", "Zeta");
            items.Add("0", "None");
            items.Add("7", "Alpha");
            // With the flag true, key 5 is kept.
            items.RemoveIfNotAlphaBuild(5, true);

            // Key 0 goes first; here Alpha (key 7) then precedes Zeta (key 5).
            items.SortWithNoneAtTop(0);
            Assert.Equal(new[] { "None", "Alpha", "Zeta" }, items.Values());

            // The same call with the flag false removes key 5, leaving keys 0 and 7.
            items.RemoveIfNotAlphaBuild(5, false);
            Assert.Equal(new[] { "0", "7" }, items.Select(i => i.Key));

            // InsertZero is refused because key 0 is already listed. InsertEmpty puts ("", "") at
            // index 0 and is refused the second time.
            Assert.Throws<ArgumentException>(() => items.InsertZero());
            items.InsertEmpty();
            Assert.Equal(new KeyValuePair<string, string>(string.Empty, string.Empty), items[0]);
            Assert.Throws<ArgumentException>(() => items.InsertEmpty());
        }
    }

    public class ProgIODefsTests
    {
        [Fact]
        public void PinsAndActionsAreFoundByNameAndId()
        {
            var defs = new clsProgIODefs();
            // Sized for the data set below: two pins, two actions with the flag true and one with
            // it false.
            defs.ClassConstruct(2, 2, 1);
            defs.SetPinData(0, 3, "AUX GPIO3", "Auxiliary", true, false);
            defs.SetPinData(1, 7, "AUX GPIO7", "Auxiliary", true, true);
            defs.SetActionData(0, true, 12, "EMG", "Emergency ", true);
            defs.SetActionData(1, true, 14, "MON", "Monitor", false);
            defs.SetActionData(0, false, 21, "LMP", "Lamp", false);

            Assert.Equal("AUX GPIO7", defs.GetDigitalIOPinName(7));
            // An unknown pin ID gives an empty name; unknown names give 0 for row and ID, as does
            // a null name.
            Assert.Equal(string.Empty, defs.GetDigitalIOPinName(9));
            // The second pin (index 1) is on grid row 2, and a name in the wrong case is not
            // found.
            Assert.Equal(2, defs.GetDigitalIOGridRow("AUX GPIO7"));
            Assert.Equal(0, defs.GetDigitalIOGridRow("aux gpio7"));
            Assert.Equal(3, defs.GetDigitalIOPinID("AUX GPIO3"));
            Assert.Equal(0, defs.GetDigitalIOPinID(null));

            // Action names match after trimming, so " Emergency" finds "Emergency ". Lamp, set
            // with the flag false, is found too.
            Assert.Equal(12, defs.GetDigitalIOActionID(" Emergency"));
            Assert.Equal(21, defs.GetDigitalIOActionID("Lamp"));
            Assert.Equal(0, defs.GetDigitalIOActionID("Horn"));
            // Only Emergency, set with the last argument true, has a deactivation ID; Monitor
            // gives 0.
            Assert.Equal(12, defs.GetDigitalIODeactivationActionID("Emergency"));
            Assert.Equal(0, defs.GetDigitalIODeactivationActionID("Monitor"));
            Assert.Equal("Monitor", defs.GetDigitalIOActionName(14, true));
            // The second argument picks the list: ID 14 is in the list set with true, so the other
            // list returns an empty name.
            Assert.Equal(string.Empty, defs.GetDigitalIOActionName(14, false));
            Assert.Equal("LMP", defs.GetDigitalIOActionKey(" Lamp ", false));
        }
    }

    public class ProviderReaderTests
    {
        [Fact]
        public void EachPartitionIsReadThroughItsOwnReaderAndItemsAreReadOnce()
        {
            // The partition fakes answer no members; they only tell the read delegates which
            // partition a read went to.
            var partitions = new[] { "torso", "head", "calibration" }.ToDictionary(n => n, n => Fake.Of<IdbPartition>(
                new Dictionary<string, Func<object[], object>>()));
            var provider = Fake.Of<Iprovider>(new Dictionary<string, Func<object[], object>>
            {
                ["get_TorsoPartition"] = a => partitions["torso"],
                ["get_HeadPartition"] = a => partitions["head"],
                ["get_CalibrationPartition"] = a => partitions["calibration"],
                ["get_RadioAssemblyPartition"] = a => null,
            });
            var fieldsRead = new List<string>();
            var itemsRead = new List<string>();
            var item = Fake.Item(new Dictionary<string, object[]> { ["X"] = new object[] { 1 } });
            var field = Fake.Of<IdbField>(new Dictionary<string, Func<object[], object>>());

            var reader = new ProviderReader(provider,
                (id, partition) => { fieldsRead.Add(id + "@" + partitions.First(p => p.Value == partition).Key); return field; },
                (number, partition) => { itemsRead.Add(number + "@" + partitions.First(p => p.Value == partition).Key); return item; });

            // A partition the provider returns as null stays null on the reader.
            Assert.Null(reader.RadioAssemblyPartition);
            Assert.Same(field, reader.get_Field("SerialNumber"));
            reader.HeadPartition.get_Field("Backlight");
            reader.CalibrationPartition.get_Field("Band");

            Assert.False(reader.Items.Exists(34));
            // Exists is false until item 34 is first read; the second read returns the kept item
            // without a new read.
            Assert.Same(item, reader.Items[34]);
            Assert.Same(item, reader.Items[34]);
            Assert.True(reader.Items.Exists(34));
            // The head partition keeps its own items, so item 34 is read again there.
            Assert.Same(item, reader.HeadPartition.Items[34]);

            Assert.Equal(new[] { "SerialNumber@torso", "Backlight@head", "Band@calibration" }, fieldsRead);
            // Reads on the reader itself go to the torso partition, and the partitions' own field
            // reads go through the same delegate.
            Assert.Equal(new[] { "34@torso", "34@head" }, itemsRead);
        }
    }
}
