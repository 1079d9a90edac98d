/*
 * Validates and adjusts transmit timer values. Zero passes as a special value, and small positive
 * durations are rejected or raised. The two validators refuse user input with a message. The
 * adjustment step raises stored values in both the conventional and MPT timer items to the
 * 10-second minimum.
 */
namespace XpaCore.CommonTier.UserInterface
{
    using Garteno.DataSchema;

    using Types;

    using Properties = TerminalSupportSoftwareResources.Properties;

    public class TransmitTimer
    {
        public virtual bool ValidatePostTimeoutWarningInterval(ITransMessage messenger, int newValue)
        {
            // Only 1 to 4 is rejected. 0, 5 and higher, and negative numbers all pass.
            if (newValue > 0 && newValue < 5)
            {
                messenger.MsgBox(Properties.Resources.PostTimeoutWarningIntervalCannotBeBetween1And4Seconds, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public virtual bool ValidateTransmitTimer(ITransMessage messenger, int newValue)
        {
            // Only 1 to 9 is rejected, matching the floor of 10 used by the adjustment below.
            if (newValue > 0 && newValue < 10)
            {
                messenger.MsgBox(Properties.Resources.TxTimerDurationCannotBeBetween1And9Seconds, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public virtual void IncreaseTransmitTimerIfRequired(Iprovider destinationProvider)
        {
            // Both the conventional and the MPT transmit timer fields are adjusted with the same
            // rule.
            IncreaseTransmitTimerIfRequired(destinationProvider.Items[itemNumber.cpsys_txdt].Fields["TxDurationTimer"]);
            IncreaseTransmitTimerIfRequired(destinationProvider.Items[itemNumber.mpt_cpsys_txdt].Fields["DSDBM_MPT_TT"]);
        }

        private void IncreaseTransmitTimerIfRequired(IdbField field)
        {
            foreach (int record in field.RecordNumbers)
            {
                int value = field.get_ValueLong(record);
                // Every record is checked. For example, 7 becomes 10, while 0 and 30 stay as they
                // are.
                if (value > 0 && value < 10)
                {
                    field.set_ValueLong(record, 10);
                }
            }
        }
    }
}
