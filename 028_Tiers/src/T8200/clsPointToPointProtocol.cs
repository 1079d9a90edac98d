/*
 * Handles the point-to-point protocol settings: the PPP and MDT IP addresses in item 236 are
 * passed to the shared IPAddressUtil in either direction, the two addresses are checked to differ
 * while the PPP serial port is on, and the PPP alarm dial string is tied to the network type. The
 * serial port setting and network type are read through the typed Torso view, while the address
 * check reads item 236 fields by name.
 */
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema.Torso;

namespace Tiers.T8200
{
    public class clsPointToPointProtocol
    {
        /// <summary>
        /// The MDT pair below also passes a second field name,
        /// DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM, to the same helpers.
        /// </summary>
        public void MapPppIpAddressToDatabase(Types.Itier objTier)
        {
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(objTier.CurrentProvider.Items[236], "DSDBM_NETWORK_PPP_IP_ADDRESS");
        }
        public void MapPppIpAddressFromDatabase(Types.Itier objTier)
        {
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(objTier.CurrentProvider.Items[236], "DSDBM_NETWORK_PPP_IP_ADDRESS");
        }
        public void MapMdtIpAddressToDatabase(Types.Itier objTier)
        {
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(objTier.CurrentProvider.Items[236], "DSDBM_NETWORK_MDT_IP_ADDRESS", "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM");
        }
        public void MapMdtIpAddressFromDatabase(Types.Itier objTier)
        {
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(objTier.CurrentProvider.Items[236], "DSDBM_NETWORK_MDT_IP_ADDRESS", "DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM");
        }

        /// <summary>
        /// Specifies whether the point-to-point protocol serial port is enabled.
        /// </summary>
        /// <param name="provider">The data provider to pull the setting from.</param>
        /// <returns>Whether or not the point-to-point protocol serial port is enabled.</returns>
        public virtual bool IsPppSerialPortEnabled(Types.Iprovider provider)
        {
            // The setting is read from record 1 of the PPP table.
            return provider.Torso().DSDBM_PPP[1].DSDBM_PPP_SERIAL_PORT_ENABLED.ToBool();
        }

        /// <summary>
        /// Shows a warning and returns false only when item 236 exists, the serial port is on and
        /// all four MDT address parts equal the PPP ones; otherwise returns true.
        /// </summary>
        public bool ValidateTCPIPForm(Types.Itier objTier)
        {
            Types.Iprovider provider = objTier.CurrentProvider;

            if (provider.Items.Exists(236) && IsPppSerialPortEnabled(provider))
            {
                Types.IdbItem item = provider.Items[236];

                //Check to make sure the PPP and MDT IP addresses are not identical (TOSS-20572).
                if ((item.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1"].ValueLong[1] == item.Fields["DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1"].ValueLong[1])
                    && (item.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2"].ValueLong[1] == item.Fields["DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2"].ValueLong[1])
                    && (item.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3"].ValueLong[1] == item.Fields["DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3"].ValueLong[1])
                    && (item.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4"].ValueLong[1] == item.Fields["DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4"].ValueLong[1]))
                {
                    objTier.Messenger.MsgBox(Resources.ThePppAndMdtIpAddressesCannotBeIdentical, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Enabled only when the network at recordNumber is not conventional analogue and the PPP
        /// serial port is on.
        /// </summary>
        public bool ShouldPppAlarmDialStringBeEnabled(Types.Iprovider provider, int recordNumber)
        {
            var torso = provider.Torso();
            dsdbm_dmrNetworkType_t networktype = torso.DSDBM_MPT_NETWORKS[recordNumber].DSDBM_TRUNKED_NETWORK_TYPE;

            if (networktype == dsdbm_dmrNetworkType_t.ConventionalAnalogue)
            {
                return false;
            }

            if (!IsPppSerialPortEnabled(provider))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Resets the dial string at the same record number when the network becomes conventional
        /// analogue, matching the rule above; other types keep their value.
        /// </summary>
        public virtual void ResetPppAlarmDialStringOnNetworkChange(Types.Iprovider provider, int recordNumber)
        {
            var torso = provider.Torso();
            dsdbm_dmrNetworkType_t networktype = torso.DSDBM_MPT_NETWORKS[recordNumber].DSDBM_TRUNKED_NETWORK_TYPE;

            if (networktype == dsdbm_dmrNetworkType_t.ConventionalAnalogue)
            {
                torso.DSDBM_MPT_FLEET_IDENTITY.DSDBM_PPP_ALARM_DIAL_STRING.ResetToDefault(recordNumber);
            }
        }
    }
}
