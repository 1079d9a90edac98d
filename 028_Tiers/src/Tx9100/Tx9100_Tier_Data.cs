using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Types;
using XpaCore;

namespace Tiers.Tx9100
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    #region ·[ Class Tx9100_Tier_Data ]······················································

    /// <summary>Data-Tier-Klasse für den Tx9100_Provider.</summary>

    public class Data: Tiers.T8200.clsData
    {

        // ·[ TransformDestAddressFromUI ]·································
        /// <summary>
        /// Übersetzt die Zieladresse von einem dezimalen String in einen Integer-Wert zum Speichern;
        /// </summary>
        public void TransformDestAddressFromUI(Itier tier)
        {
            // The destination address is kept twice, as a decimal string for the UI and as a
            // number for storage; record 1 is the only record read or written here.
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DATA_CCDI];
            string text = item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING"].get_ValueString(1);

            // An empty string is stored as 0, so an unset address and address zero look the same
            // once stored. Non-digit or out-of-range text makes Convert.ToInt32 throw.
            if (String.IsNullOrEmpty(text))
                item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR"].set_ValueLong(1, 0);
            else
                item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR"].set_ValueLong(1, Convert.ToInt32(text));
        }

        // ·[ TransformDestAddressToUI ]···································
        /// <summary>
        /// Konvertiert die Zieladresse von einem Integer-Wert in einen dezimalen String.
        /// </summary>
        public void TransformDestAddressToUI(Itier tier)
        {
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DATA_CCDI];
            // Mirror of TransformDestAddressFromUI: a stored 0 becomes an empty string rather than
            // "0", so a value that round-trips never shows as zero.
            Int32 destinationAddress = item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR"].get_ValueLong(1);
            if (destinationAddress == 0)
                item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING"].set_ValueString(1, String.Empty);
            else
                item.Fields["DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING"].set_ValueString(1, Convert.ToString(destinationAddress));
        }

        // ·[ ValidateSAP ]·····························
        /// <summary>Validiert das Service-Access-Byte.</summary>
        /// <remarks>Das Service-Access-Byte darf den in den XPDB-Informationen angegebenen
        /// Maximalwert nicht überschreiten.</remarks>

        public bool ValidateSAP(Itier tier, string Value)
        {
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DATA_CCDI];
            // Both limits come from the field definition and are formatted as hex only for the
            // message text.
            string minValue = CommonGlobals.ConvertNumericToHex(item.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP"].Min, true);
            int maxAsInt = Convert.ToInt32(item.Fields["DSDBM_DATA_APCO_CAI_CCDI_SAP"].Max);
            string maxValue = CommonGlobals.ConvertNumericToHex(maxAsInt, true);
            // Only the upper bound is checked; Min is used just to word the message. Value is read
            // as hex, so "FF" compares as 255.
            if (CommonGlobals.ConvertHexToNumericInteger(Value) > maxAsInt)
            {
                string message = Properties.Resources.SapMustBeAHexValueInTheRange_Tk0_To_Tk1_;
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, minValue, maxValue);
                return false;
            }

            return true;
        }

        // Validates destination address
        public bool IsValidDestinationAddress(string strDestAddress, Itier tier)
        {
            // Empty address string is allowed
            if (String.IsNullOrEmpty(strDestAddress))
                return true;

            // Address zero is not allowed, can use Empty string if it doesn't matter
            if (strDestAddress != "0")
            {
                // Only non-empty strings other than "0" get here; the range check is left to the
                // field validator. Non-numeric text throws in Convert.ToInt32.
                Int32 newDestAddress = Convert.ToInt32(strDestAddress);
                return tier.Validator.Validator.ValidatingByUIID("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR", newDestAddress, 1);
            }
            else
                return false;
        }

        #region WarnAboutUnsupportedIcmpFields

        /// <summary>
        /// Check whether configuration for ICMP Echo responses is set to a non-default value. 
        /// If it is, then necessary fields are not present in the database and issue a warning/info message.
        /// </summary>
        public void WarnAboutUnsupportedIcmpFields(ITransMessage messenger, Iprovider provider)
        {
            // Check for global ICMP echo response setting
            IdbField icmpSetting = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK].Fields["DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO"];
            // Checked first; a non-default global setting reports once and skips the per-record
            // check, so the user sees at most one message.
            if (icmpSetting.get_ValueLong(1) != icmpSetting.DefaultValueLong)
            {
                messenger.MsgBox(Properties.Resources.IcmpEchoConfigurationNotSupportedInThisDatabaseVersion, MsgBoxStyle.Information);
                return;
            }

            // Check for any remote troubleshooting devices with non-default ICMP echo setting
            IdbField remoteIcmpSetting = provider.Items[(int)dsdbm_items_main.DSDBM_TROUBLESHOOTING].Fields["DSDBM_NETWORK_ALLOW_REMOTE_ICMP_ECHO"];
            // Records are 1-based, so the loop runs from 1 to RecordCount inclusive; the first
            // non-default record stops the scan.
            for (int i = 1; i <= remoteIcmpSetting.RecordCount; i++)
            {
                if (remoteIcmpSetting.get_ValueLong(i) != remoteIcmpSetting.DefaultValueLong)
                {
                    messenger.MsgBox(Properties.Resources.IcmpEchoConfigurationNotSupportedInThisDatabaseVersion, MsgBoxStyle.Information);
                    return;
                }
            }
        }

        #endregion

        /// <summary>
        /// Is CCDI enabled
        /// </summary>
        public virtual bool IsCcdiEnabled(Iprovider provider)
        {
            IdbField ccdiEnabled = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_CCDI].Fields["DSDBM_DATA_CCDI_ENABLED"];

            // Only the stored value 1 counts as enabled; any other value reads as disabled.
            return (ccdiEnabled.get_ValueLong(1) == 1);
        }
    }
    #endregion

}
