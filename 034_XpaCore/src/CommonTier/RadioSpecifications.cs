/*
 * Adjusts radio specification fields in a provider. It copies the chassis serial number from a
 * source database into the destination's radio assembly partition. It also clears the
 * uninhibit-via-programming option whenever programming mode while inhibited is not allowed.
 */
namespace XpaCore.CommonTier
{
    using Garteno.DataSchema;

    using Types;

    public class RadioSpecifications
    {
        public virtual void MigrateSerialNumberToRadioAssembly(Iprovider sourceProvider, Iprovider destProvider)
        {
            // The serial number is read as a long value and written unchanged into record 1 of the
            // destination field below.
            int serialNumber = sourceProvider.Items[itemNumber.cpsys_specifications].Fields["SerialNumber"].get_ValueLong();

            var radioAssemblyPartition = (destProvider as IProviderReader<IdbPartition>).RadioAssemblyPartition;
            var radioAssemblyItem = radioAssemblyPartition.Items[3];
            radioAssemblyItem.Fields["DSDBM_CHASSIS_SERIAL_NUMBER"].set_ValueLong(1, serialNumber);
        }

        public virtual bool IsAllowProgModeWhileInhibitedEnabled(Iprovider provider)
        {
            // Only the stored value 1 counts as enabled, and any other value returns false.
            return provider.Items[itemNumber.cpsys_specifications]["DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED"].get_ValueLong(1) == 1;
        }

        public virtual void ResetUninhibitViaProgramIfRequired(Iprovider provider)
        {
            // The uninhibit option is forced to 0 only when the allow flag is off. It is left
            // alone when the flag is on, so this check has to read the current flag first.
            if (IsAllowProgModeWhileInhibitedEnabled(provider) == false)
            {
                provider.Items[itemNumber.cpsys_specifications]["DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING"].set_ValueLong(1, 0);
            }
        }
    }
}
