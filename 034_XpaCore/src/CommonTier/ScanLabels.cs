/*
 * Maps MPT group scan labels between raw network and value pairs and their names. It also checks
 * that every MPT network in a database has a complete label set. Lookups scan the records of one
 * item with LINQ and take the first match. The consistency check empties all scan labels at once
 * if any network's set is wrong.
 */
namespace XpaCore.CommonTier
{   

    using System.Linq;

    using Garteno.DataSchema;

    using Types;

    using Properties = TerminalSupportSoftwareResources.Properties;

    public class ScanLabels
    {
        /// <summary>
        /// Returns the label of the first record, in record order, whose network ID and scan value
        /// both match. First() throws InvalidOperationException when no record matches.
        /// </summary>
        public string GetNameFromRaw(Iprovider provider, int networkId, int id)
        {
            var scanLabelsItem = provider.Items[itemNumber.cpsys_mptGroupScanLabels];

            var networkIdField = scanLabelsItem.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];
            var scanLabelIdField = scanLabelsItem.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"];
            var scanLabelNameField = scanLabelsItem.Fields["DSDBM_SCAN_GROUP_LABEL"];

            var names = from record in scanLabelsItem.RecordNumbers
                        where networkIdField.get_ValueLong(record) == networkId
                        where scanLabelIdField.get_ValueLong(record) == id
                        select scanLabelNameField.get_ValueString(record);

            return names.First();
        }

        /// <summary>
        /// Names are compared with ordinary case-sensitive string equality. When several records
        /// share a name, the scan value of the earliest one is returned. When none match, First()
        /// throws.
        /// </summary>
        public int GetIdFromVirtual(Iprovider provider, string name)
        {
            var scanLabelsItem = provider.Items[itemNumber.dsdbrem_virtualScanLabels];

            var scanLabelIdField = scanLabelsItem.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"];
            var scanLabelNameField = scanLabelsItem.Fields["DSDBM_SCAN_GROUP_LABEL"];

            var rawIds = from record in scanLabelsItem.RecordNumbers
                         where scanLabelNameField.get_ValueString(record) == name
                         select scanLabelIdField.get_ValueLong(record);

            return rawIds.First();
        }

       public virtual void BackwardsCompatibilityResetScanLabelsIfInvalid(Iprovider destProvider, ITransMessage messenger)
       {
           IdbItem mptNetworks = destProvider.Items[itemNumber.cpsys_mptNetworks];
           // This query is deferred, so network IDs are read from the networks item while the loop
           // below runs.
           var networkIds = from r in mptNetworks.RecordNumbers select mptNetworks["DSDBM_MPT_NETWORKS_ID"].get_ValueLong(r);

           var scanLabels = destProvider.Items[itemNumber.cpsys_mptGroupScanLabels];
           foreach (int networkId in networkIds)
           {
               // Scan values are collected in record order, so the labels of each network must
               // appear in that order.
               var ids = from recordNumber in scanLabels.RecordNumbers
                                 where scanLabels["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"].get_ValueLong(recordNumber) == networkId
                                 select scanLabels["DSDBM_MPT_GROUP_SCAN_VALUE"].get_ValueLong(recordNumber);

               // For each network, the values must be exactly 1 through 8 in order. For example,
               // 1,2,3,4,5,6,8,7 fails, and so does a network with no labels at all. If there are
               // no networks, nothing is reset.
               if (!ids.SequenceEqual(Enumerable.Range(1, 8)))
               {
                   // The whole scan labels item is emptied, not just the records of the failing
                   // network. The method then returns, so the message is shown at most once.
                   scanLabels.EmptyItem(true);
                   messenger.MsgBox(Properties.Resources.ScanLabelsHaveBeenResetAsTheyWereInconsistent, Microsoft.VisualBasic.MsgBoxStyle.Information);
                   return;
               }
           }
       }
    }
}
