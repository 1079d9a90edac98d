/*
 * Handles the MPT idle display settings in the head partition's display preferences item. One
 * method rounds the two call display timeouts up to the few values an older format accepts.
 * Another rejects the not_shown option for a target version that lacks it. The remaining two read
 * the last dialled call setting and force it to shown once the extended idle display is chosen.
 */
namespace XpaCore.CommonTier.UserInterface
{
    using System.Linq;

    using Garteno.DataSchema;

    using Types;

    using Properties = TerminalSupportSoftwareResources.Properties;

    public class MptDmrIdleDisplay
    {
        public virtual void ConvertCallDisplayTimeoutToLegacyEnumValue(Iprovider provider)
        {
            var radioStatusPreferences = ((IProviderReader<IdbPartition>)provider).HeadPartition.Items[itemNumber.mpt_dispRadioStatePreferences];

            // The allowed timeouts must stay in this order-independent set. Min() below picks the
            // smallest allowed value not below the current one.
            var callDisplayTimeoutAllowedValues = new[] { 0, 2, 4, 6, 10 };

            string[] callDisplayTimeouts = new[] { "DSDBM_MPT_LAST_DIALLED_CALL_DISPLAY_TIME", "DSDBM_MPT_LAST_INCOMING_CALL_DISPLAY_TIME" };

            foreach (string callDisplayTimeout in callDisplayTimeouts)
            {
                var field = radioStatusPreferences.Fields[callDisplayTimeout];
                int actualValue = field.get_ValueLong();
                // The current value is rounded up to the next allowed value: 3 becomes 4, 5
                // becomes 6, and 7 becomes 10. A negative value becomes 0. A value above 10 leaves
                // no candidates, so Min() throws InvalidOperationException.
                var newValue = callDisplayTimeoutAllowedValues.Where(allowedValue => allowedValue >= actualValue).Min();
                // The field is written only when rounding changed the value, so values already
                // allowed are left untouched.
                if (actualValue != newValue)
                {
                    field.set_ValueLong(1, newValue);
                }
            }
        }

        public virtual bool ValidateLegacyDisplayLastDialledCallValue(Iprovider provider, ITransMessage messenger)
        {
            var lastCallDialledOptionField = ((IProviderReader<IdbPartition>)provider).HeadPartition.Items[itemNumber.mpt_dispRadioStatePreferences].Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"];
            // Only not_shown is rejected. The warning passes the enum text and then the field
            // label as message arguments, and false tells the caller the value cannot be carried
            // over.
            if (lastCallDialledOptionField.get_ValueLong() == (int)dsdbm_MptDispLastDialledCallOption_t.not_shown)
            {
                string fieldName = messenger.GetFieldLabel("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
                string enumName = lastCallDialledOptionField.GetEnumString((int)dsdbm_MptDispLastDialledCallOption_t.not_shown);
                messenger.MsgBox(Properties.Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, enumName, fieldName);
                return false;
            }

            return true;
        }

        public virtual dsdbm_displayLastDialledCall_t DisplayLastDialledCallSetting(Iprovider provider)
        {
            var headPartition = ((IProviderReader<IdbPartition>)provider).HeadPartition;
            var item = headPartition.Items[itemNumber.mpt_dispRadioStatePreferences];
            return (dsdbm_displayLastDialledCall_t)item.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"].get_ValueLong(1);
        }

        public virtual void IdleDisplayValidated(Iprovider provider)
        {
            var displayStyle = ((IPartitionReader)provider).get_Field("DSDBM_MPT_IDLE_DISPLAY").get_ValueLong(1);
            // When the extended idle display is chosen, the last dialled call option is forced to
            // shown in record 1. Other display styles leave it unchanged.
            if (displayStyle == (int)uichwm_mptIdleDisplay_t.extended)
            {
                var headPartition = ((IProviderReader<IdbPartition>)provider).HeadPartition;
                var item = headPartition.Items[itemNumber.mpt_dispRadioStatePreferences];
                item.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"].set_ValueLong(1, (int)dsdbm_MptDispLastDialledCallOption_t.shown);
            }
        }
    }
}
