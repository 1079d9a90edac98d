/*
 * Manages the profile records in the TRU_PROFILE item and the references other items make to them
 * by profile id. Adding a profile gives it a free id and a generated name. Deleting one is refused
 * while a network, DMR network, WiFi access point or the PPP settings still refer to its id.
 * PostReadProcessing and PreWriteProcessing do nothing when TRU_PROFILE is absent; otherwise they
 * map the server address fields between raw and virtual form. Before a write, the referring
 * records also get the zero-based position of their profile, looked up from its id. Two
 * backwards-compatibility methods renumber profile ids and reset entity ids that fall outside
 * their field limits.
 */
namespace Tiers
{
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.VisualBasic;
    using Tiers.T8200;
    using Types;
    using Garteno.DataSchema;
    using Garteno.DataSchema.Torso;
    using Garteno.Utilities;
    using XPA.Devices.Programming.UI;
    using File = global::Garteno.DataSchema.File;
    using ProviderExtensions = global::Garteno.DataSchema.ProviderExtensions;
    using TierSupport = global::Tiers.T8200.TierSupport;


    public class Otap
    {
        /// <summary>
        /// Used before a write: it maps the server and multicast address fields of item 246 to raw,
        /// then makes every OTAP profile's multicast port equal to its server port.
        /// </summary>
        private void MapIPAddressesToRaw(Iprovider provider)
        {
            // Raw to Virtual mapping occurs in XPA upon field changes however, there are
            // situations where the received raw values are not known at the tier level.
            // In those cases we must force the virtual values to match.
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(
                provider.Items[246],
                PCAppsFields.DSDBM_TRU_SERVER_IP_ADDRESS,
                PCAppsFields.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM);

            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(
                provider.Items[246],
                PCAppsFields.DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS,
                PCAppsFields.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM);

            // Runs per profile record, so afterwards the two ports always match: a server port of
            // 5000 gives a multicast port of 5000, and any earlier multicast value is overwritten.
            provider.Torso().DSDBM_OTAP_PROFILES.ForEach(r => { r.DSDBM_TRU_SERVER_MULTICAST_PORT = r.DSDBM_TRU_SERVER_PORT; });
        }

        /// <summary>
        /// Counterpart used after a read: it fills the virtual fields from the raw server and
        /// multicast addresses and leaves the ports alone.
        /// </summary>
        private void MapIPAddressesFromRaw(Iprovider provider)
        {
            // Raw to Virtual mapping occurs in XPA upon field changes however, there are
            // situations where the received raw values are not known at the tier level.
            // In those cases we must force the virtual values to match.
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(
                provider.Items[246],
                PCAppsFields.DSDBM_TRU_SERVER_IP_ADDRESS,
                PCAppsFields.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM);

            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(
                provider.Items[246],
                PCAppsFields.DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS,
                PCAppsFields.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM);
        }

        /// <summary>
        /// Reads record 1 of the TRU tech settings. Only a stored value of exactly 1 counts as
        /// enabled, so 0 or any other number returns false.
        /// </summary>
        public virtual bool IsOtapEnabled(Iprovider provider)
        {
            return provider.Items[(int)dsdbm_items_main.DSDBM_SET_TRU_TECH].Fields[PCAppsFields.DSDBM_TRU_ENABLED].get_ValueLong(1) == 1;
        }

        /// <summary>
        /// recordNumber selects the profile whose id is looked up. Networks are checked first, then
        /// DMR networks (only when that item exists), then WiFi access points, then PPP. The first
        /// match returns true without looking further.
        /// </summary>
        public virtual bool IsProfileAssigned(Iprovider provider, int recordNumber)
        {
            var profileId = provider.Items[(int)dsdbm_items_main.TRU_PROFILE].Fields[PCAppsFields.DSDBM_TRU_PROFILE_ID].get_ValueLong(recordNumber);

            // Check trunked networks
            var networkField = provider.Items[(int)dsdbm_items_main.NETWORK][PCAppsFields.DSDBM_NETWORK_TRU_PROFILE_ID];
            // Any network record whose profile id field equals the id counts as a use; an item
            // with no records gives no match.
            if (networkField.RecordNumbers.Any(r => networkField.get_ValueLong(r) == profileId))
            {
                return true;
            }

            // Check DMR networks
            if (provider.Items.Exists((int)dsdbm_items_main.DMR1_NETWORK))
            {
                var dmrNetworkField = provider.Items[(int)dsdbm_items_main.DMR1_NETWORK][PCAppsFields.DSDBM_DMR_TRUNKED_TRU_PROFILE_ID];
                if (dmrNetworkField.RecordNumbers.Any(r => dmrNetworkField.get_ValueLong(r) == profileId))
                {
                    return true;
                }
            }

            // Check WiFi access points
            var wifiField = provider.Items[(int)dsdbm_items_main.WIFI_ACCESS_POINT][PCAppsFields.DSDBM_WIFI_TRU_PROFILE_ID];
            if (wifiField.RecordNumbers.Any(r => wifiField.get_ValueLong(r) == profileId))
            {
                return true;
            }

            // Check PPP
            return provider.Items[(int)dsdbm_items_main.TCPIP].Fields[PCAppsFields.DSDBM_PPP_TRU_PROFILE_ID].get_ValueLong(1) == profileId;
        }

        /// <summary>
        /// OnAdd handler for the Profile list
        /// </summary>
        /// <param name="objTier">The tier to update</param>
        public void OnAddProfile(Itier objTier)
        {
            var itemProfile = objTier.CurrentProvider.Items[(int)dsdbm_items_main.TRU_PROFILE];
            // RecordCount is used as the record to fill, so the handler works on the last record:
            // with three records present, the id and name go into record 3.
            var newRecordNumber = itemProfile.RecordCount;

            // The id must stay unique among profiles, because PreWriteProcessing keys a dictionary
            // on it.
            var newId = itemProfile.Fields[PCAppsFields.DSDBM_TRU_PROFILE_ID].GetNextAvailableId(newRecordNumber, -1, null);
            itemProfile.Fields[PCAppsFields.DSDBM_TRU_PROFILE_ID].set_ValueLong(newRecordNumber, newId);

            // The Profile_Tk0_ resource formatted with 1 is handed to GetNewLabel as the default
            // name, together with the unformatted resource twice and the number 1; the label it
            // returns becomes the profile name.
            var defaultProfileStringFormat = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, 1);
            itemProfile.Fields[PCAppsFields.DSDBM_TRU_PROFILE_NAME].set_ValueString(
                newRecordNumber,
                TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(
                    newRecordNumber,
                    itemProfile,
                    defaultProfileStringFormat,
                    PCAppsFields.DSDBM_TRU_PROFILE_NAME,
                    TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_,
                    TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_,
                    1));
        }

        /// <summary>
        /// OnValidateDelete handler for the Profile list
        /// </summary>
        /// <param name="provider">The provider to validate</param>
        /// <param name="messenger">The messenger used for the dialog</param>
        /// <param name="recordNumber">The record number being deleted</param>
        /// <returns>True on validation success</returns>
        public virtual bool ValidateDeleteProfile(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            // Deletion is blocked while any place IsProfileAssigned checks still holds this
            // profile's id. The user sees a warning, and returning false stops the delete.
            if (this.IsProfileAssigned(provider, recordNumber))
            {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotDeleteOtapProfileAsInUse, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Overwrites every profile id with the profile's own record number, so records 1, 2 and 3
        /// get ids 1, 2 and 3. References held by other items are not changed.
        /// </summary>
        public void BackwardsCompatibilitySetProfileIds(Iprovider destProvider)
        {
            var item = destProvider.Items[(int)dsdbm_items_main.TRU_PROFILE];

            foreach (var recordNumber in item.RecordNumbers)
            {
                item[PCAppsFields.DSDBM_TRU_PROFILE_ID].set_ValueLong(recordNumber, recordNumber);
            }
        }

        /// <summary>
        /// Only record 1 of the global settings is checked. If the entity id is below the field's
        /// Min or above its Max, it is reset to the field default. For example, with limits 1 to
        /// 100, a stored 0 or 101 is reset while 1 and 100 are kept. The group entity id is checked
        /// the same way, independently.
        /// </summary>
        public virtual void BackwardsCompatibilityUpdateEntityIds(Iprovider destProvider)
        {
            var otapGlobalSettings = ProviderExtensions.Torso(destProvider).DSDBM_OTAP_GLOBAL_SETTINGS;
            var entityIdField = otapGlobalSettings.DSDBM_TRU_ENTITY_ID;
            if (otapGlobalSettings[1].DSDBM_TRU_ENTITY_ID < entityIdField.Min || otapGlobalSettings[1].DSDBM_TRU_ENTITY_ID > entityIdField.Max)
            {
                entityIdField.ResetToDefault(1);
            }

            var groupEntityIdField = otapGlobalSettings.DSDBM_TRU_GROUP_ENTITY_ID;
            if (otapGlobalSettings[1].DSDBM_TRU_GROUP_ENTITY_ID < groupEntityIdField.Min || otapGlobalSettings[1].DSDBM_TRU_GROUP_ENTITY_ID > groupEntityIdField.Max)
            {
                groupEntityIdField.ResetToDefault(1);
            }
        }

        public void PostReadProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists((int)dsdbm_items_main.TRU_PROFILE))
            {
                return;
            }

            this.MapIPAddressesFromRaw(provider);
        }

        /// <summary>
        /// Order matters: addresses and ports are mapped to raw first, then the position pointers
        /// are rebuilt from the ids so they match the current record order.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists((int)dsdbm_items_main.TRU_PROFILE))
            {
                return;
            }

            this.MapIPAddressesToRaw(provider);

            // Build a lookup of profile ids to record numbers as they are used in on door step programming.
            var lookup = new Dictionary<int, int>();
            var profileItem = provider.Items[(int)dsdbm_items_main.TRU_PROFILE];
            foreach (var recordNumber in profileItem.RecordNumbers)
            {
                var id = profileItem[PCAppsFields.DSDBM_TRU_PROFILE_ID].get_ValueLong(recordNumber);
                // Dictionary.Add throws if two profiles share an id. Profiles with ids 7 and 9 in
                // records 1 and 2 give the lookup 7→0 and 9→1.
                lookup.Add(id, recordNumber - 1);                   // ...the base 0 record number...
            }

            UpdatePointers(provider, dsdbm_items_main.NETWORK, PCAppsFields.DSDBM_NETWORK_TRU_PROFILE_ID, PCAppsFields.DSDBM_NETWORK_TRU_PROFILE_RECORD, lookup);

            // DMR networks are updated only when that item exists, matching the check in
            // IsProfileAssigned.
            if (provider.Items.Exists((int)dsdbm_items_main.DMR1_NETWORK))
            {
                UpdatePointers(provider, dsdbm_items_main.DMR1_NETWORK, PCAppsFields.DSDBM_DMR_TRUNKED_TRU_PROFILE_ID, PCAppsFields.DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD, lookup);
            }

            UpdatePointers(provider, dsdbm_items_main.WIFI_ACCESS_POINT, PCAppsFields.DSDBM_WIFI_TRU_PROFILE_ID, PCAppsFields.DSDBM_WIFI_TRU_PROFILE_RECORD, lookup);

            UpdatePointers(provider, dsdbm_items_main.TCPIP, PCAppsFields.DSDBM_PPP_TRU_PROFILE_ID, PCAppsFields.DSDBM_PPP_TRU_PROFILE_RECORD, lookup);
        }

        /// <summary>
        /// For every record of the given item, it reads the profile id from idUiid and writes the
        /// zero-based profile position to pointerUiid; with the lookup 7→0, 9→1, a record holding
        /// id 9 gets pointer 1.
        /// </summary>
        private void UpdatePointers(Iprovider provider, dsdbm_items_main itemNumber, string idUiid, string pointerUiid, IDictionary<int, int> lookup)
        {
            var item = provider.Items[(int)itemNumber];
            foreach (var recordNumber in item.RecordNumbers)
            {
                var id = item[idUiid].get_ValueLong(recordNumber);
                int profileRecordNumber;
                // When the id is not in the lookup, TryGetValue leaves the out value at 0, so the
                // pointer is written as 0, the same position as the first profile.
                lookup.TryGetValue(id, out profileRecordNumber);
                item[pointerUiid].set_ValueLong(recordNumber, profileRecordNumber);
            }
        }
    }
}
