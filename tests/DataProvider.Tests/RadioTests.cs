using System.Linq;
using DataProvider;
using XpaCore;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace DataProvider.Tests
{
    public class RadioTests
    {
        [Fact]
        public void InterrogatesReadsAndProgramsAChangeThatASecondReadShows()
        {
            using (var radio = new RadioStandIn())
            {
                var messenger = new Messenger();
                var interrogation = new Interrogation(code => code.ToString()) { TransMessage = messenger.Object, CommPort = radio.Port };

                var info = interrogation.RequestInterrogateRadio();
                Assert.True(info.InterrogationSuccessful, string.Join("; ", messenger.Messages));
                info.RectifyConfigData(true);
                Assert.Equal("TM8100", info.TierName);
                Assert.Equal(12345678, info.SerialNumber);

                // An empty file name gives a provider with the schema only, so every value checked
                // after the read comes from the radio.
                var read = TM8100.Provider(messenger, string.Empty);
                Assert.True(interrogation.RequestReadRadio(read), string.Join("; ", messenger.Messages));
                Assert.Equal(12345678, read.SerialNumber);

                // This provider is loaded from the TM8100 data file and then changed in one place,
                // entry 2 of the channel label, which the second read must show.
                var provider = TM8100.Provider(messenger, TM8100.DataFile);
                provider.get_Field("ChannelLabel").set_ValueString(2, "Depot");
                // As the host programs: the radio is interrogated and left in programming mode.
                interrogation.StayConnected = true;
                Assert.True(interrogation.RequestInterrogateRadio(true).InterrogationSuccessful);
                interrogation.StayConnected = false;
                // The radio is still in programming mode from the interrogation just above, so
                // programming can begin without connecting again.
                Assert.True(interrogation.RequestProgramRadio(provider, provider, new ProgrammingParameters()), string.Join("; ", messenger.Messages));

                var second = TM8100.Provider(messenger, string.Empty);
                Assert.True(interrogation.RequestReadRadio(second), string.Join("; ", messenger.Messages));
                Assert.Equal("Depot", second.get_Field("ChannelLabel").get_ValueString(2));
                Assert.Equal(450125000, second.get_Field("ChannelRxFreq").get_ValueLong(2));
                Assert.Equal(12345678, second.SerialNumber);
                // Across interrogation, reading and programming, not one message box was raised.
                Assert.Empty(messenger.Messages);
            }
        }

        [Fact]
        public void ALockedRadioTakesOnlyItsKeyAndLicensesOnlyTheFeaturesItHas()
        {
            const string licence = "0123456789ABCDEF0123456789AB";
            var key = Enumerable.Range(1, 16).Select(i => (byte)i).ToArray();
            var options = "--key " + string.Concat(key.Select(b => b.ToString("X2"))) + " --group 47525031 --feature 10=" + licence;
            using (var radio = new RadioStandIn(options))
            {
                // The messenger holds the same key, so its TEA answer to the radio's challenge is
                // the one the radio expects.
                var messenger = new Messenger { Key = key };
                var interrogation = new Interrogation(code => "feature " + code) { TransMessage = messenger.Object, CommPort = radio.Port, StayConnected = true };
                var info = interrogation.RequestInterrogateRadio();
                Assert.True(info.InterrogationSuccessful, string.Join("; ", messenger.Messages));
                Assert.True(info.ReadWriteProtectionEnabled);
                Assert.Equal("0001", interrogation.GetLastDecodedConfigData().ActualDatabaseVersion);

                string results = null, serialNumber = null;
                Assert.Equal(1, interrogation.ReadFLC("10,11", ref results, false, false, TM8100.Provider(messenger, TM8100.DataFile), ref serialNumber));
                // Feature 11 is asked for as well, but only feature 10 comes back with its
                // licence, and the count is 1.
                Assert.Equal("10," + licence + ",0", results);
                Assert.Equal("12345678", serialNumber);

                Assert.Equal(-1, interrogation.EnableFeature("11" + licence, 0, true));
                Assert.Equal(Resources.Info_UnlicensedFeature, messenger.Messages.Single());

                messenger.Messages.Clear();
                // With a key unlike the radio's, the challenge answer no longer matches, so
                // interrogation fails with a single rejection message.
                messenger.Key = new byte[16];
                Assert.False(interrogation.RequestInterrogateRadio().InterrogationSuccessful);
                Assert.Equal(Resources.Info_AuthorizationRejected, messenger.Messages.Single());
            }
        }
    }
}
