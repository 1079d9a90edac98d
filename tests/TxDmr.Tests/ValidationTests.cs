/*
 * Each test starts the TM9300 tier through the host and stores what a rule depends on in record 1
 * of the relevant item. It then hands a candidate value to ValidatingByUIID for record 1. It
 * expects the value refused, with exactly one prompt on the host, built from the same resource
 * format the validator fills.
 */
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// Field validation through the TM9300 tier's validator, as the screens call it.
    /// </summary>
    public class ValidationTests
    {
        [Fact]
        public void FieldValidation_RefusesANetworkIdentityCodeAboveTheMaximumOfTheNetworkModel()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            // A network identity of the huge network model, which allows codes up to 3.
            tier.CurrentProvider.Items[2001].AddRecord();
            tier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_MODEL"].set_ValueLong(1, (int)dsdbm_dmrNetworkModel_t.DSDBM_HUGE);

            object code = 4;
            // The value goes in boxed and by reference, as the screens hand it; the test checks
            // only the refusal and the prompt, not what is left in code afterwards.
            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_DMR_NETWORK_IDENTITY_CODE", ref code, 1));

            Assert.Equal(string.Format(Resources.The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_Value, Resources.DmrNetworkCode, 3, "DMR Model"), Assert.Single(host.Prompts));
        }

        [Fact]
        public void FieldValidation_AsksToResetAnLaAboveTheMaximumOfTheNewNetworkModel()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            // A network identity of the large network model with an LA of 8, which the tiny model does not allow.
            IdbItem identities = tier.CurrentProvider.Items[2001];
            identities.AddRecord();
            identities.Fields["DSDBM_DMR_MODEL"].set_ValueLong(1, (int)dsdbm_dmrNetworkModel_t.DSDBM_LARGE);
            identities.Fields["DSDBM_DMR_LA"].set_ValueLong(1, 8);

            // The candidate is the tiny model while record 1 still holds large, so the stored LA
            // of 8 is weighed against the new model's maximum of 3; the expected prompt quotes the
            // LA field's own default.
            object model = (int)dsdbm_dmrNetworkModel_t.DSDBM_TINY;
            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_DMR_MODEL", ref model, 1));

            Assert.Equal(string.Format(Resources.The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_ValueDoYouWishToContinueAndResetThe_Tk0_ToItsDefaul, Resources.DmrLa, 3, "DMR Model", identities.Fields["DSDBM_DMR_LA"].DefaultValueLong), Assert.Single(host.Prompts));
        }

        [Fact]
        public void FieldValidation_RefusesACallLimitWhenTheNetworksPrefixLiesInNoFleetRange()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            // An MPT1327 network whose fleet number prefix (50) lies in no range of the fleet map.
            tier.CurrentProvider.Items[20153].Fields["DSDBM_MPT_DIALLING_SCHEME"].set_ValueLong(1, (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327);
            tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].set_ValueLong(1, 50);

            object limit = 100;
            // The expected message speaks of the stored prefix of 50, not of the limit of 100
            // being validated.
            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", ref limit, 1));

            Assert.Equal(Resources.PrefixMustLieWithinAFleetRange, Assert.Single(host.Prompts));
        }

        [Fact]
        public void FieldValidation_RefusesAnUnlistedMatrixElementTypeWithAMessage()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");

            object type = 99;
            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_MATRIX_ELEMENT_TYPE", ref type, 1));

            // The message quotes the refused value as text, "99", and the field's UIID rather than
            // a screen label.
            Assert.Equal(string.Format(Resources.ValueNoValidForField, "99", "DSDBM_MATRIX_ELEMENT_TYPE"), Assert.Single(host.Prompts));
        }
    }
}
