using System;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace Tiers.T8200
{
	internal class clsANNInterfleet
	{
		
		public void SetIFANNPrefix(Iprovider provider, string derivedFieldID, int recordNr)
		{
			// An empty prefix, as shown for fleet-based networks, is stored as 0; int.Parse throws
			// on a non-numeric string.
			string prefixText = provider.get_Field(derivedFieldID).get_ValueString(recordNr);
			int prefix = string.IsNullOrEmpty(prefixText) ? 0 : int.Parse(prefixText);
			provider.Items[117].Fields["DSDBM_MPT_ANN_PREFIX"].set_ValueLong(recordNr, prefix);
			
		}
		
		
		
		
		public void GetIFANNPrefix(Iprovider provider, string derivedFieldID, int recordNr)
		{
			int ifPrefix = 0;
			
			//Determine network ID value and search for a matching one for interfleet settings
			int netID = provider.Items[117].Fields["DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"].get_ValueLong(recordNr);

			// do not assume the network indexer is the same as the network ID
			
			// find network indexer matching this network ID
			int netIndexer = 0;
			
			
			IdbItem netItem = provider.Items[115];
			IdbField fieldMPT_FLEET_ID_NETWORK_ID = netItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"];
			

			
			
			
			// The network ID is looked up as a record index because it may differ from the
			// indexer.
			netIndexer = fieldMPT_FLEET_ID_NETWORK_ID.FindLong(netID);
			
			
			//check if the network is even configured for interfleet
			dsdbm_annNumberingModel_t numberingModel = (dsdbm_annNumberingModel_t) netItem.Fields["DSDBM_MPT_ANN_NUMBERING_MODEL"].get_ValueLong(netIndexer);
			
			
			if (numberingModel != dsdbm_annNumberingModel_t.MPT_NumberingModel_Fleetbased) {
				//if not interfleet get the unit prefix for the current network indexer
				ifPrefix = provider.Items[117].Fields["DSDBM_MPT_ANN_PREFIX"].get_ValueLong(recordNr);
				provider.get_Field(derivedFieldID).set_ValueString(recordNr, Convert.ToString(ifPrefix));
			}
			else {
				// A fleet-based numbering model shows an empty prefix instead of the stored value.
				provider.get_Field(derivedFieldID).set_ValueString(recordNr, string.Empty);  //Zero-base removed
			}
			
		}
		
		
		public void GetIFANNFleet(Itier objTier, string derivedFieldID, int recordNr)
		{
			string newSize = string.Empty;
			int ifRadioPrefix = 0;
			int ifFleet = 0;
			
			
			//Determine network ID value and search for a matching one for interfleet settings
			int netID = objTier.CurrentProvider.Items[117].Fields["DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"].get_ValueLong(recordNr);
			
			//search trunked network tracker field for the network ID
			int netTracker = objTier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].FindLong(netID);
			
			//build reference to MPT Unit item
			IdbItem unitItem = objTier.CurrentProvider.Items[116];
			
			
			Iprovider source = objTier.CurrentProvider;
			//build reference to src value fields
			ifRadioPrefix = source.Items[117].Fields["DSDBM_MPT_ANN_PREFIX"].get_ValueLong(recordNr);
			ifFleet = source.Items[117].Fields["DSDBM_MPT_ANN_FLEET"].get_ValueLong(recordNr);
			
			//get the fleet size by the fleet id
			TierSupport.gobjLocalTier.ANN.ReturnFleetSizeByFleet(objTier, ref newSize, unitItem, netTracker, ifFleet, ifRadioPrefix);
			
			
			//retrieve the raw value
			string myStr = ifFleet.ToString();
			
			// Fleets of sizes other than LARGE get a two-digit display, e.g. fleet 7 is shown as
			// "07"; LARGE fleets stay unpadded.
			if ((newSize != "LARGE") && (Strings.Trim(myStr).Length < 2)) {
				myStr = "0" + myStr;
			}
			
			//set the value
			source.get_Field("DSDBM_MPT_ANN_FLEET_UI").set_ValueString(recordNr, myStr);
			
		}
		
		
		
		public void SetIFANNFleet(Iprovider provider, string derivedFieldID, int recordNr)
		{
			// Convert.ToInt32 returns 0 for null but throws on an empty or non-numeric string.
			int fleetid = Convert.ToInt32(provider.get_Field(derivedFieldID).get_ValueString(recordNr));
			provider.Items[117].Fields["DSDBM_MPT_ANN_FLEET"].set_ValueLong(recordNr, fleetid);
		}
		
		
		
		public void OnPostRead(Itier objTier)
		{
			//if on non-trunking network, bail out
			if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider))
				return;
			
			Iprovider prov = objTier.CurrentProvider;
			
			IdbItem itmFleet = prov.Items[117];
			IdbItem itmFleetTemp = prov.Items[1217];
			
			//find selected trunked network indexer
			int netNdxr = prov.Items[106]
				.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
			
			//Re-base network ID's to begin at 1     
			IdbField fld = itmFleet.Fields["DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"];
			// Loaded network IDs are zero-based, so adding one makes them one-based to match the
			// network tracker; OnPreWrite subtracts it again, so this must run exactly once per
			// read.
			for (int recNr = 1; recNr <= fld.RecordCount; recNr++) {
				fld.set_ValueLong(recNr, fld.get_ValueLong(recNr)+1);
				
			}

			
			// Clear the temp item first so entries from a previously selected network are not left
			// alongside the new ones.
			itmFleetTemp.EmptyItem(true);
			// Only the selected network's entries are copied into the temp item, which is what
			// gets shown.
			itmFleet.CopyToItemByFilterLong(itmFleetTemp, "DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", netNdxr);
			
		}
		
		
		public void OnPreWrite(Itier objTier)
		{
			Iprovider src = objTier.CurrentProvider;
			
			//if there is an interfleet table, go through and remove
			//a number to start at 0 again
			if (src.Items.Exists(117)) {
				IdbItem itm = src.Items[117];
				
				IdbField fld = itm.Fields["DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"];
				// OnPostRead added the one only where a trunked network exists.
				if (TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(src)) {
					for (int recNr = 1; recNr <= fld.RecordCount; recNr++) {
					
						// This undoes the +1 from OnPostRead so the stored IDs are zero-based again,
						// e.g. a shown 3 is written as 2.
						fld.set_ValueLong(recNr, fld.get_ValueLong(recNr) - 1);
					
					}
				}
				

				// Sorting after the shift keeps the entries grouped by network ID in the written
				// table.
				itm.SortValuesByField("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID");
			}
		}
		
		

		public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID)
		{
			IdbItem itemIntf = objTier.CurrentProvider
				.Items[117];
			
			IdbItem itemTemp = objTier.CurrentProvider
				.Items[1217];
			
			#region "copied from OnPostRead"
			
			//initializing temp item's records
			itemTemp.EmptyItem(true);
			
			//copy all selected MPT network interfleet alias entries over temp item
			itemIntf.CopyToItemByFilterLong(itemTemp
										    ,"DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"
										    ,lngNewMPTNetworkID);
			
			#endregion
			// Refresh the grid so it shows the new temp contents.
			objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_ANN_LEAD");
		}
	}
}
