/*
 * Manages the on/off button option and the startup settings that depend on it. Head accessors read
 * the option, and Torso accessors write the power settings in record 1 of the specifications.
 */
namespace XpaCore.CommonTier.UserInterface
{
    using Garteno.DataSchema;
    using Garteno.DataSchema.Head;
    using Garteno.DataSchema.Torso;

    using Types;

    public class StartupShutdown
    {
        public virtual bool IsOnOffButtonEnabled(Iprovider provider)
        {
            Garteno.DataSchema.Head.DSDBM_SPECS specs = provider.Head().DSDBM_SPECS;
            // The button counts as enabled when the disable field is missing from the schema. The
            // short-circuit skips reading a row field that does not exist.
            return (specs.DbItem.Fields.Exists("DSDBM_DISABLE_ON_OFF_BUTTON") == false  || specs[1].DSDBM_DISABLE_ON_OFF_BUTTON.ToBool() == false);
        }

        public virtual void OnDisableOnOffButtonValidated(Iprovider provider)
        {
            // When the button is disabled, the radio is set to power on to operational, the auto
            // power-down timer is set to 0, and reset on error is enabled. When the button is
            // enabled, nothing is changed.
            if (provider.Head().DSDBM_SPECS[1].DSDBM_DISABLE_ON_OFF_BUTTON.ToBool() == true)
            {
                Garteno.DataSchema.Torso.DSDBM_SPECSRow specsTorso = provider.Torso().DSDBM_SPECS[1];
                specsTorso.DSDBM_SPECS_POWER_ON_MODE = uicm_powerUpOption_t.power_on_to_operational;
                specsTorso.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER = 0;
                specsTorso.DSDBM_SPECS_RESET_ON_ERROR = dsdbm_enable_t.DSDBM_ENABLED;
            }
        }
    }
}
