/*
 * Builds the tri-mode tier on a schema that holds only the specs item, then checks that a refused
 * dial string raises exactly one prompt carrying the validator's message.
 */
using TerminalSupportSoftwareResources.Properties;
using Xunit;

namespace TxTriMode.Tests
{
    /// <summary>
    /// Field validation through the tier's validator, as the screens call it.
    /// </summary>
    public class ValidationTests
    {
        [Fact]
        public void FieldValidation_RefusesAnMptEmergencyDialStringWithAHash()
        {
            var host = new Host();
            var tier = TriMode.Tier(new TriModeData().Item(34, "DSDBM_SPECS").Field("Band").Provider(host), host);

            object value = "12#4";
            // The dial string is checked as passed for record 1, without being stored in the
            // provider first.
            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_MPT_EMERGENCY_DIAL_STRING", ref value, 1));

            Assert.Equal(Resources.EmergencyDuressDialStringsCannotContainHash, Assert.Single(host.Prompts));
        }
    }
}
