/*
 * Holds the rules for the DMR data parameter records in the provider's torso. It maps the
 * air-interface IP address field around reads and writes. It decides whether the IP packet data,
 * octet, TRU profile and NAT list controls are enabled. It also validates or rewrites fields when
 * the network type or IP addressing type changes. Network type, OTAP state and DLL-derived octets
 * come from the injected helpers, and record data always comes through the provider or tier passed
 * to each call, so the class keeps no state of its own.
 */
using System.Linq;
using ComVectorLib1;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using XpaCore.CommonTier;
using dsdbm_enable_t = Garteno.DataSchema.dsdbm_enable_t;
using dsdbm_ipaddressingtype_t = Garteno.DataSchema.dsdbm_ipaddressingtype_t;
using dsdbm_dmrNetworkType_t = Garteno.DataSchema.dsdbm_dmrNetworkType_t;
using MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;
using Tiers.T8200;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.TxDmr
{
    public class DmrIPData
    {
        private readonly IPAddressUtil _ipAddressUtil;
        private readonly TrunkedNetworks _trunkedNetworks;
        private readonly Otap _otap;
        private readonly FleetIdentity _fleetIdentity;
        #region DMR IP Data Methods
        public DmrIPData(IPAddressUtil ipAddressUtil, TrunkedNetworks trunkedNetworks, Otap otap, FleetIdentity fleetIdentity)
        {
            _ipAddressUtil = ipAddressUtil;
            _trunkedNetworks = trunkedNetworks;
            _otap = otap;
            _fleetIdentity = fleetIdentity;
        }

        /// <summary>
        /// Passes the same item and field name to MapToRaw that OnPostReadProcessing passes to
        /// MapFromRaw, so the two hooks work as a pair around a write and a read.
        /// </summary>
        public void OnPreWriteProcessing(Iprovider provider)
        {
            var dmrDataParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS;
            _ipAddressUtil.MapToRaw(dmrDataParams.DbItem, dmrDataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS.FieldName);
        }

        public void OnPostReadProcessing(Iprovider provider)
        {
            var dmrDataParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS;
            _ipAddressUtil.MapFromRaw(dmrDataParams.DbItem, dmrDataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS.FieldName);
        }

        /// <summary>
        /// Virtual, so an override also changes what ShouldAirInterfaceIPOctetsBeEnabled returns.
        /// </summary>
        public virtual bool IsIpPacketDataServicesEnabled(Iprovider provider, int recordNumber)
        {
            var dmrDataParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS;
            return dmrDataParams[recordNumber].DSDBM_DMR_IP_PACKET_DATA_SERVICES.ToBool();
        }
        #endregion
        #region IP Packet Data Services
        /// <summary>
        /// Depends only on the current network type, not on any record: CAPACITYPLUS disables IP
        /// packet data services and every other type enables them.
        /// </summary>
        public bool ShouldIPPacketDataServicesBeEnabled(Iprovider provider)
        {
            var networkType = _trunkedNetworks.GetCurrentNetworkType(provider);
            if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DMRNETWORKTYPE_CAPACITYPLUS)
            {
                return false;
            }
            return true;
        }
        #endregion
        /// <summary>
        /// Both conditions must hold. With DLL-derived addressing the octets stay disabled even
        /// when services are on, because UpdateDmrIpAddressOctets fills octets 2 to 4 instead.
        /// </summary>
        public bool ShouldAirInterfaceIPOctetsBeEnabled(Iprovider provider, int recordNumber)
        {
            var torso = provider.Torso();
            var dataRow = torso.DSDBM_DMR_DATA_PARAMETERS[recordNumber];
            return IsIpPacketDataServicesEnabled(provider, recordNumber)
                   && dataRow.DSDBM_DMR_IP_ADDRESSING_TYPE == dsdbm_ipaddressingtype_t.DSDBM_IPADDRESSINGTYPE_STATIC;
        }

        /// <summary>
        /// Uses the given record's network type, not the current one. Switching to CAPACITYPLUS
        /// turns packet data off, forces STATIC addressing, and resets the four octets and the NAT
        /// list set ID to defaults. Any other type leaves the record untouched.
        /// </summary>
        public virtual void OnTrunkedNetworkTypeChanged(Iprovider provider, int recordNumber)
        {
            if (_trunkedNetworks.GetNetworkType(provider, recordNumber) == dsdbm_dmrNetworkType_t.DSDBM_DMRNETWORKTYPE_CAPACITYPLUS)
            {
                var dataParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS;
                var row = dataParams[recordNumber];
                row.DSDBM_DMR_IP_PACKET_DATA_SERVICES = dsdbm_enable_t.DSDBM_ENABLE_DISABLED;
                row.DSDBM_DMR_IP_ADDRESSING_TYPE = dsdbm_ipaddressingtype_t.DSDBM_IPADDRESSINGTYPE_STATIC;
                dataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1.ResetToDefault(recordNumber);
                dataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2.ResetToDefault(recordNumber);
                dataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3.ResetToDefault(recordNumber);
                dataParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4.ResetToDefault(recordNumber);
                dataParams.DSDBM_DMR_NAT_LIST_SET_ID.ResetToDefault(recordNumber);
            }
        }

        #region DMR Trunked TRU Profile ID

        /// <summary>
        /// True only for CAPACITYMAX or CAPACITYMAXIPCIPHER with OTAP enabled and the record's
        /// packet data flag on. Other network types return false without checking OTAP.
        /// </summary>
        public bool ShouldDmrTrunkedTruProfileIdBeEnabled(Iprovider provider, int recordNumber)
        {
            var networkType = _trunkedNetworks.GetCurrentNetworkType(provider);
            switch (networkType)
            {
                case dsdbm_dmrNetworkType_t.DSDBM_DMRNETWORKTYPE_CAPACITYMAX:
                case dsdbm_dmrNetworkType_t.DSDBM_DMRNETWORKTYPE_CAPACITYMAXIPCIPHER:
                    if (!_otap.IsOtapEnabled(provider))
                    {
                        return false;
                    }
                    var dsdbm_Ip_Packet_Data_Services = provider.Torso().DSDBM_DMR_DATA_PARAMETERS[recordNumber].DSDBM_DMR_IP_PACKET_DATA_SERVICES;
                    if (!(dsdbm_Ip_Packet_Data_Services.ToBool()))
                    {
                        return false;
                    }
                    return true;
                default:
                    return false;
            }
        }

        #endregion

        #region DmrIpAddressOctets
        /// <summary>
        /// Only DLL-derived addressing limits the first octet, to 1 through 127. A rejected value
        /// shows a warning through messenger and returns false. Example: under DLL-derived, 128 is
        /// rejected and 127 passes, while under STATIC any value passes.
        /// </summary>
        public virtual bool ValidateAirInterfaceIPAddressFirstOctet(Iprovider provider, int recordNumber, int octet, ITransMessage messenger)
        {
            var row = provider.Torso().DSDBM_DMR_DATA_PARAMETERS[recordNumber];
            if (row.DSDBM_DMR_IP_ADDRESSING_TYPE == dsdbm_ipaddressingtype_t.DSDBM_IPADDRESSINGTYPE_DLLDERIVED)
            {
                if (IsIpOctetInRange(octet) == false)
                {
                    messenger.MsgBox(Resources.InvalidIpOctetForDllDerivedIpAddressingType, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Fires whenever the old type was STATIC, without looking at the new type. An out-of-range
        /// first octet such as 192 becomes 10, which passes the DLL-derived check.
        /// </summary>
        public virtual void OnIpAddressingTypeChange(Iprovider provider, int recordNumber, dsdbm_ipaddressingtype_t oldValue)
        {
            var dmrParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS[recordNumber];
            if (oldValue == dsdbm_ipaddressingtype_t.DSDBM_IPADDRESSINGTYPE_STATIC
                && IsIpOctetInRange(dmrParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1) == false)
            {
                dmrParams.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1 = 10;
            }
        }

        /// <summary>
        /// Exclusive bounds: 0 and 128 fail, 1 and 127 pass.
        /// </summary>
        private bool IsIpOctetInRange(int octetValue)
        {
            return (octetValue > 0) && (octetValue < 128);
        }

        /// <summary>
        /// Only for DLL-derived addressing. Elements 0, 1 and 2 of the returned vector become
        /// octets 2, 3 and 4, and octet 1 is left as it was. A null messenger updates the octets
        /// without any message.
        /// </summary>
        public virtual void UpdateDmrIpAddressOctets(Itier tier, int recordNumber, ITransMessage messenger = null)
        {
            var provider = tier.CurrentProvider;
            var row = provider.Torso().DSDBM_DMR_DATA_PARAMETERS[recordNumber];
            if (row.DSDBM_DMR_IP_ADDRESSING_TYPE == dsdbm_ipaddressingtype_t.DSDBM_IPADDRESSINGTYPE_DLLDERIVED)
            {
                var vector = _fleetIdentity.GetDmrIpAddressFromMPT1327(tier, recordNumber);
                row.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2 = vector[0];
                row.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3 = vector[1];
                row.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4 = vector[2];
                if (messenger != null)
                {
                    messenger.MsgBox(Resources.DmrIpAddressForDllDerivedUpdated, MsgBoxStyle.Information);
                }
            }
        }

        #endregion

        /// <summary>
        /// Off under a current CAPACITYPLUS network type. Otherwise it follows the record's packet
        /// data services flag.
        /// </summary>
        public bool ShouldNatListBeEnabled(Iprovider provider, int recordNumber)
        {
            var networkType = _trunkedNetworks.GetCurrentNetworkType(provider);
            if (networkType == dsdbm_dmrNetworkType_t.DSDBM_DMRNETWORKTYPE_CAPACITYPLUS)
            {
                return false;
            }

            var dsdbmGartenoMptDmrNetworkIds = provider.Torso().DSDBM_DMR_DATA_PARAMETERS[recordNumber];
            if (!dsdbmGartenoMptDmrNetworkIds.DSDBM_DMR_IP_PACKET_DATA_SERVICES.ToBool())
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// recordNumber indexes DSDBM_NAT_LISTS, not the data parameters. If no row uses the list's
        /// set ID, deletion is allowed without asking. Answering No keeps every reference, while
        /// Yes resets each referencing row to default before returning true. Example: rows 2 and 5
        /// both hold set ID 3 and the user answers Yes, so both are reset.
        /// </summary>
        public bool CanDeleteNatList(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            var torso = provider.Torso();
            var dataParams = torso.DSDBM_DMR_DATA_PARAMETERS;
            var natListSetId = torso.DSDBM_NAT_LISTS[recordNumber].DSDBM_NAT_LIST_SET_ID;

            // ToArray fixes the matching rows before the resets below, which change the very field
            // the filter tests.
            var referencingDataParams = dataParams.Where(dataParams1 => dataParams1.DSDBM_DMR_NAT_LIST_SET_ID == natListSetId).ToArray();

            if (referencingDataParams.Length == 0)
            {
                return true;
            }

            MsgBoxResult result = messenger.MsgBox(Resources.NatListUsedInDmrTrunked, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
            if (result == MsgBoxResult.No)
            {
                return false;
            }

            foreach (var dataParam in referencingDataParams)
            {
                dataParams.DSDBM_DMR_NAT_LIST_SET_ID.ResetToDefault(dataParam.RecordNumber);
            }
            return true;
        }

        /// <summary>
        /// A set ID of 0 counts as no list, so any nonzero ID in any row gives true.
        /// </summary>
        public virtual bool IsNatListAssigned(Iprovider provider)
        {
            var dmrDataParams = provider.Torso().DSDBM_DMR_DATA_PARAMETERS;
            return dmrDataParams.Any(r => r.DSDBM_DMR_NAT_LIST_SET_ID != 0);
        }
    }
}
