/*
 * Maintains DMR network identity code records in two items: a raw item (163) holding records for
 * all networks, and a virtual item (2001) holding the selected network's records, which the user
 * edits. OnPostRead rebuilds the virtual item from the raw records of the tracked network, and
 * OnPreWrite sorts raw by network id, then UID. Adding a record fills the last virtual record with
 * the network id, a free NIC and a label. It then replaces that network's raw records with the
 * virtual ones and assigns a UID. The Validate handlers check a candidate model, LA or NIC against
 * per-model maxima, model/NIC uniqueness and acquisition data, then refresh the navigation label.
 */
using System;

using System.Linq;

using Types;
using XpaCore;

using Microsoft.VisualBasic;
using XpaCore.CommonTier.MptDmrTrunking;
namespace TxDmr
{
	
	class clsNetworkIdentity
	{
		public void OnAddDmrNetworkIdRecord(Iprovider objProvider)
		{
			// The current network index is read from record 1 of item 1107 and used as the record
			// number into item 103 to get the network id. All later writes target the last virtual
			// record, so the new record is expected to be last.
			int lngCurrentMPTNetwork = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1); // DSDBM_MPT_MISC.DSDBM_CURRENT_MPT_NETWORK_ID
			int lngCurrentNetworkID = objProvider.Items[103].Fields["DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID"].get_ValueLong(lngCurrentMPTNetwork); // DSDBM_MPT_NETWORK_IDENTITY.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID
			var networkIdCopy1 = objProvider.Items[2001].Fields["DSDBM_DMR_NIC_NETWORK_ID"]; // DSDBM_DMR_NETWORK_IDENTITY_CODES.DSDBM_DMR_NIC_NETWORK_ID
			networkIdCopy1.set_ValueLong(networkIdCopy1.RecordCount, lngCurrentNetworkID);
			
			// This runs before CalculateNavLabel so that the label includes the NIC just chosen.
			AddNextAvailableNetwork(objProvider);
			
			CalculateNavLabel(objProvider.Items[2001], null, 0, objProvider.Items[2001].RecordCount);
			// The UID is assigned after this copy, so the UID search runs against raw records that
			// already include the copied virtual ones.
			CopyDmrNetworkIdToRaw(objProvider, lngCurrentNetworkID);

			var uid = objProvider.Items[2001]
				.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"];
			uid.set_ValueLong(uid.RecordCount, FindNextAvailableDmrNicUid(objProvider));
		}

		/// <summary>
		/// The search counts up from 0 and stops at the first uid for which FindLong on the raw UID
		/// field returns -1 or the last record number. For example, if 0 and 1 are found in earlier
		/// records and 2 gives -1, the result is 2.
		/// </summary>
		private int FindNextAvailableDmrNicUid(Iprovider Provider)
		{
			var uid = 0;
			
			var counter = 0;
			
			var uidField = Provider.Items[163]
				.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"];
			
			// find a free Net Id: try 0, then 1, until one is free			
			while(true)
			{
				counter = uidField.FindLong(uid);
				
				if (counter == -1 || counter == uidField.RecordCount)
					break;
				
				uid++;
			}

			return uid;
		}

		private void CopyDmrNetworkIdToRaw(Iprovider objProvider, int lngCurrentMPTNetwork)
		{
			// Although the parameter is named lngCurrentMPTNetwork, callers pass the network id.
			IdbItem rawItem = objProvider.Items[163];
			IdbItem virtualItem = objProvider.Items[2001];
			
			// delete any raw data for current network id
			rawItem.EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngCurrentMPTNetwork, true);
			// copy all virtual data for current network id to raw
			virtualItem.CopyToItem(rawItem);
		}
		
		#region Events
		
		public void OnPreWrite(Iprovider objProvider)
		{
			// keep the raw data always sorted by:
			// 1st: network id
			// 2nd: uid
			IdbItem item = objProvider.Items[163];
			// Sorting happens in this handler so that every write stores raw records in this
			// order.
			item.SortValuesByField("DSDBM_DMR_NIC_NETWORK_ID", "DSDBM_DMR_NETWORK_IDENTITY_CODES_UID");
		}
		
		public void OnPostRead(Iprovider objProvider)
		{
			// copies raw to virtual
			// the virtual is what the user sees and interacts with
			
			if (!((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).TrunkedNetworkExists(objProvider))
			{
				// With no trunked network there is nothing to show, so the virtual item is left as
				// it is.
				return;
			}

			int lngMPTSelectedNetwork = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1); // DSDBM_MPT_IDTRACKER.DSDBM_MPT_NETWORK_IDTRACKER
			IdbItem rawItem = objProvider.Items[163];
			IdbItem itmVirtual = objProvider.Items[2001];
			
			// The virtual item is cleared before the copy so that no records from a previously
			// selected network remain.
			itmVirtual.EmptyItem(true);

			for (int recordNumber = 1; recordNumber <= rawItem.RecordCount; recordNumber++)
			{	
				// Labels are computed on every raw record before the filtered copy, so the copied
				// records already carry labels. A null uiid makes each label use the stored model
				// and NIC.
				CalculateNavLabel(rawItem, null, 0, recordNumber);
			}


			rawItem.CopyToItemByFilterLong(itmVirtual, "DSDBM_DMR_NIC_NETWORK_ID", lngMPTSelectedNetwork);
		}
		
		/// <summary>
		/// lngNewValue is the candidate model and has not yet been written to the record. A model
		/// outside the four listed cases skips the range checks and goes straight to the uniqueness
		/// check.
		/// </summary>
		public bool ValidateNetworkModel(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
		{
			bool ValidateNetworkModelRet = true;

			switch((dsdbm_dmrNetworkModel_t)lngNewValue)
			{
			case dsdbm_dmrNetworkModel_t.DSDBM_TINY:
				// The first limit applies to the LA and the second to the NIC. For example, TINY
				// allows LA up to 3 and NIC up to 511, while HUGE allows LA up to 10 and NIC up to
				// 3.
				ValidateNetworkModelRet = ValidateBoth(objTier, 3, 511, lngNewValue, lngRecordNr);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_SMALL:
				ValidateNetworkModelRet = ValidateBoth(objTier, 5, 127, lngNewValue, lngRecordNr);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_LARGE:// DMR Tier 2, up to 15 NIC, any LA
				ValidateNetworkModelRet = ValidateBoth(objTier, 8, 15, lngNewValue, lngRecordNr);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_HUGE:// DMR Tier 3, up to 3 NIC, any LA
				ValidateNetworkModelRet = ValidateBoth(objTier, 10, 3, lngNewValue, lngRecordNr);
				break;
			}

			if(ValidateNetworkModelRet)
			{
				ValidateNetworkModelRet = ModelAndNicAreUnique(objTier, strUIID, lngRecordNr, lngNewValue);
			}
			
			if (ValidateNetworkModelRet)
			{
				Iprovider provider = objTier.CurrentProvider;
				
				int lngUid = provider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngRecordNr);
				// FindMatch is run on the virtual item (2001) despite the raw-sounding name. The
				// first virtual record with this UID becomes the current NIC record in item 1107.
				int lngRawRecordNumber = provider.Items[2001].FindMatch("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID", lngUid, MatchType.mtFirst);

				// refresh the virtual acquisition data from raw
				TierSupport.gobjLocalTier.Acquisition.UpdateVirtualAcquisitionDataFromRaw(objTier.CurrentProvider, lngUid);
				provider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].set_ValueLong(1, lngRawRecordNumber);
				
				// Each site preference field length in item 2003 is rechecked against the new
				// model. The first failure returns false at once, so the navigation label is not
				// recomputed.
				for (int i = 1; i <= provider.Items[2003].RecordCount; i++)
				{
					int fieldLength = provider.Items[2003]
						.Fields["DSDBM_DMR_SITE_PREF_FIELD_LENGTH"].get_ValueLong(i);
					
					ValidateNetworkModelRet = TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceFieldLength(objTier, 
						"DSDBM_DMR_SITE_PREF_FIELD_LENGTH",
						                                                                                                                                                          fieldLength,
						                                                                                                                                                          i,
						                                                                                                                                                          lngNewValue,
						                                                                                                                                                          "DMR Model");
					
					if (!ValidateNetworkModelRet)
					{
						return ValidateNetworkModelRet;
					}
				}

				for (int i = 1; i <= provider.Items[2002].RecordCount; i++)
				{
					int codeValue = provider.Items[2002].Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(i);
					
					// The model is passed with -1 in the LA position, so only the model changes in
					// this check.
					ValidateNetworkModelRet = TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(objTier, 
					                                                                                            "DSDBM_DMR_ACQ_AUTH_CODE", codeValue, i, lngNewValue, -1, "DMR Model");
					
					if (!ValidateNetworkModelRet)
					{
						return ValidateNetworkModelRet;
					}
				}
			}

			if (ValidateNetworkModelRet)
			{
				// The label uses the candidate model, because the field still holds the old one.
				CalculateNavLabel(objTier.CurrentProvider.Items[2001], strUIID, lngNewValue, lngRecordNr);
			}
			
			return ValidateNetworkModelRet;
		}
		
		/// <summary>
		/// The LA limit depends on the model stored in the record: TINY 3, SMALL 5, LARGE 8, HUGE
		/// 10. An unknown model skips the limit. Uniqueness is not checked, because the LA is not
		/// part of the model/NIC key.
		/// </summary>
		public bool ValidateNetworkLA(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
		{
			bool ValidateNetworkLARet = true;

			IdbItem itmVirtual = objTier.CurrentProvider.Items[2001];
			
			switch((dsdbm_dmrNetworkModel_t)itmVirtual.Fields["DSDBM_DMR_MODEL"].get_ValueLong(lngRecordNr))
			{
			case dsdbm_dmrNetworkModel_t.DSDBM_TINY:
				ValidateNetworkLARet = ValidateMaximum(objTier, strUIID, 3, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_SMALL:
				ValidateNetworkLARet = ValidateMaximum(objTier, strUIID, 5, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_LARGE:// DMR Tier 2, up to 15 NIC, any LA
				ValidateNetworkLARet = ValidateMaximum(objTier, strUIID, 8, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_HUGE:// DMR Tier 3, up to 3 NIC, any LA
				ValidateNetworkLARet = ValidateMaximum(objTier, strUIID, 10, lngNewValue);
				break;
			}

			if(ValidateNetworkLARet)
			{
				int lngUid = objTier.CurrentProvider.Items[2001].Fields["DSDBM_DMR_NETWORK_IDENTITY_CODES_UID"].get_ValueLong(lngRecordNr);
				int lngRawRecordNumber = objTier.CurrentProvider.Items[2001]
					.FindMatch("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID", lngUid, MatchType.mtFirst);

				// refresh the virtual acquisition data from raw
				TierSupport.gobjLocalTier.Acquisition.UpdateVirtualAcquisitionDataFromRaw(objTier.CurrentProvider, lngUid);
				objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_DMR_NIC_ID"].set_ValueLong(1, lngRawRecordNumber);
				
				//check that acquisition auth codes don't conflict with the new value assigned here
				for (int i = 1; i <= objTier.CurrentProvider.Items[2002].RecordCount; i++)
				{
					int codeValue = objTier.CurrentProvider.Items[2002]
						.Fields["DSDBM_DMR_ACQ_AUTH_CODE"].get_ValueLong(i);
					
					// Here -1 takes the model's place and the candidate LA is passed, the reverse
					// of the call in ValidateNetworkModel.
					ValidateNetworkLARet = TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(objTier, 
					                                                                                            "DSDBM_DMR_ACQ_AUTH_CODE", codeValue, i, -1, lngNewValue, "DMR LA");
					
					if (!ValidateNetworkLARet)
					{
						return ValidateNetworkLARet;
					}
				}
			}
			
			return ValidateNetworkLARet;
		}
		
		/// <summary>
		/// The NIC limit depends on the stored model: TINY 511, SMALL 127, LARGE 15, HUGE 3. The
		/// candidate NIC must then pass the uniqueness check before the label is rebuilt with it.
		/// </summary>
		public bool ValidateNetworkIdentityCode(Itier objTier, string strUIID, int lngNewValue, int lngRecordNr)
		{
			bool ValidateNetworkIdentityCodeRet = true;
			
			IdbItem itmVirtual = objTier.CurrentProvider.Items[2001];

			switch((dsdbm_dmrNetworkModel_t)itmVirtual.Fields["DSDBM_DMR_MODEL"].get_ValueLong(lngRecordNr))
			{
			case dsdbm_dmrNetworkModel_t.DSDBM_TINY:
				ValidateNetworkIdentityCodeRet = ValidateMaximum(objTier, strUIID, 511, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_SMALL:
				ValidateNetworkIdentityCodeRet = ValidateMaximum(objTier, strUIID, 127, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_LARGE:// DMR Tier 2, up to 15 NIC, any LA
				ValidateNetworkIdentityCodeRet = ValidateMaximum(objTier, strUIID, 15, lngNewValue);
				break;
			case dsdbm_dmrNetworkModel_t.DSDBM_HUGE:// DMR Tier 3, up to 3 NIC, any LA
				ValidateNetworkIdentityCodeRet = ValidateMaximum(objTier, strUIID, 3, lngNewValue);
				break;
			}

			if(ValidateNetworkIdentityCodeRet)
			{
				ValidateNetworkIdentityCodeRet = ModelAndNicAreUnique(objTier, strUIID, lngRecordNr, lngNewValue);
			}

			if(ValidateNetworkIdentityCodeRet)
			{
				CalculateNavLabel(objTier.CurrentProvider.Items[2001], strUIID, lngNewValue, lngRecordNr);
			}
			
			return ValidateNetworkIdentityCodeRet;
		}
		#endregion Events
		
		/// <summary>
		/// Both checks use the LA and NIC already stored in the record against the limits of the
		/// candidate model. The LA is checked first, and a failure there returns false before the
		/// NIC is checked.
		/// </summary>
		private bool ValidateBoth(Itier objTier, int lngMaxLa, int lngMaxNic, int lngNewValue, int lngRecordNr)
		{
			bool ValidateLaAndNic = true;
			
			IdbItem itmVirtual = objTier.CurrentProvider.Items[2001];
			
			int lngLocalLa = itmVirtual.Fields["DSDBM_DMR_LA"].get_ValueLong(lngRecordNr);
			int lngLocalNicCode = itmVirtual.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(lngRecordNr);
			
			// Only this LA check passes blnReset true and the record number to ValidateMaxValue.
			ValidateLaAndNic = ValidateMaximum(objTier, "DSDBM_DMR_LA", lngMaxLa, lngLocalLa, true, lngRecordNr);
			
			if (!ValidateLaAndNic)
			{
				return false;
			}
			
			ValidateLaAndNic = ValidateMaximum(objTier, "DSDBM_DMR_NETWORK_IDENTITY_CODE", lngMaxNic, lngLocalNicCode);
			
			if (!ValidateLaAndNic)
			{
				// The LA is written back with the value read before the checks, undoing any change
				// the reset-enabled LA check may have made to the field.
				itmVirtual.Fields["DSDBM_DMR_LA"].set_ValueLong(lngRecordNr, lngLocalLa);
				return false;
			}
			
			return true;
		}
		
		private bool ValidateMaximum(Itier objTier, 
		                             string strFieldId, 
		                             int lngMaximumValue, 
		                             int lngSelectedValue, 
		                             bool blnReset = false, 
		                             int lngRecordNr = 0)
		{
			string strFieldIdParameter = string.Empty;
			
			// The field id selects a display name resource for the message. Any other id leaves
			// the name empty.
			switch(strFieldId)
			{
			case "DSDBM_DMR_LA":
				strFieldIdParameter = TerminalSupportSoftwareResources.Properties.Resources.DmrLa;
				break;
			
			case "DSDBM_DMR_NETWORK_IDENTITY_CODE":
				strFieldIdParameter = TerminalSupportSoftwareResources.Properties.Resources.DmrNetworkCode;
				break;
			}

			// Every check in this class is made against virtual item 2001.
			return modProjectGlobals.ValidateMaxValue(objTier, 
			                        "DMR Model", 
			                        strFieldId, 
			                        strFieldIdParameter,
			                        lngMaximumValue, 
			                        lngSelectedValue, 
			                        string.Empty,
			                        blnReset, 
			                        2001, 
			                        lngRecordNr);
		}
		
		/// <summary>
		/// Builds a "model-NIC" key such as "2-5" for each virtual record into a vector marked
		/// Unique, and relies on Add throwing when a key repeats. Any exception inside the try
		/// block gives the message and false.
		/// </summary>
		private bool ModelAndNicAreUnique(Itier objTier, string strUIID, int lngRecordNr, int lngNewValue)
		{
			try
			{
				var strIndexes = new ComVectorLib1.VString();
				strIndexes.Unique = true;

				IdbItem networkIdentityCodes = objTier.CurrentProvider.Items[2001];

				for (int i = 1; i <= networkIdentityCodes.RecordCount; i++)
				{
					// The record being edited still holds its old value, so the candidate value is
					// substituted for that record's model or NIC.
					string strNewModel = strUIID == "DSDBM_DMR_MODEL" && i == lngRecordNr
	                    ? lngNewValue.ToString()
	                    : networkIdentityCodes.Fields["DSDBM_DMR_MODEL"].get_ValueLong(i).ToString();

					string strNewNIC = strUIID == "DSDBM_DMR_NETWORK_IDENTITY_CODE" && i == lngRecordNr
	                    ? lngNewValue.ToString()
	                    : networkIdentityCodes.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(i).ToString();

					strIndexes.Add(strNewModel + "-" + strNewNIC);
				}
				return true;
			}
			catch
			{
				string strMessage = TerminalSupportSoftwareResources.Properties.Resources.PleaseSelectAUniqueCombinationOfDmrModelAndDmrNetworkCode;
				objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, new string[0]);
				return false;
			}
		}

	private void AddNextAvailableNetwork(Iprovider provider)
	{
		IdbItem networkIdentityCodes = provider.Items[2001];
		// The model of the last record, the one being added, decides which NICs count as taken.
		int defaultModel = networkIdentityCodes.Fields["DSDBM_DMR_MODEL"].get_ValueLong(networkIdentityCodes.RecordCount);
		IdbField networkIdentityCode = networkIdentityCodes.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"];

		// get all configured NICs for the matching model
		var nics = from recordNumber in networkIdentityCodes.RecordNumbers
			where recordNumber != networkIdentityCodes.RecordCount 
			      && networkIdentityCodes.Fields["DSDBM_DMR_MODEL"].get_ValueLong(recordNumber) == defaultModel
			select networkIdentityCode.get_ValueLong(recordNumber);

		// calculate which NICs are free
		int minimumNic = Convert.ToInt32(networkIdentityCode.Min);
		// Candidates run from the field's Min to its Max inclusive. For example, with Min 0, Max 3
		// and NICs 0 and 1 used, the new record gets 2.
		var allNics = Enumerable.Range(
			minimumNic, 
			                   Convert.ToInt32(networkIdentityCode.Max) - minimumNic + 1);

		var everythingWhichIsNotConfigured = allNics.Except(nics);

		// When every value in the range is taken, First throws InvalidOperationException.
		networkIdentityCode.set_ValueLong(networkIdentityCodes.RecordCount, everythingWhichIsNotConfigured.First());
	}

	private void CalculateNavLabel(IdbItem item, string uiid, int newValue, int recordNumber)
	{
		string localModel = string.Empty;
		// The candidate value is used when the edited field is the model, because the stored model
		// is still the old one.
		int constModel = uiid == "DSDBM_DMR_MODEL"
                    ? newValue
                    : item.Fields["DSDBM_DMR_MODEL"].get_ValueLong(recordNumber);

		// get the model from the combo
		string[] comboIndex = item.Fields["DSDBM_DMR_MODEL"].ComboIndexArray.ToArray();
		string[] comboItems = item.Fields["DSDBM_DMR_MODEL"].ComboItemArray.ToArray();


		// The model's display text is found by matching its number against the combo indexes as
		// strings. If no index matches, the model part of the label stays empty.
		for (int i = 0; i <= comboIndex.Length - 1; i++)
		{
			if (comboIndex[i] == constModel.ToString())
			{
                localModel = comboItems[i];
                break;
            }
		}
		
		string localNIC = uiid == "DSDBM_DMR_NETWORK_IDENTITY_CODE"
                    ? newValue.ToString()
                    : item.Fields["DSDBM_DMR_NETWORK_IDENTITY_CODE"].get_ValueLong(recordNumber).ToString();

		// The label takes the form "model text - NIC", for example "Tiny - 5" when the combo text
		// is Tiny and the NIC is 5.
		item.Fields["DSDBM_DMR_NIC_NAV_LABEL"].set_ValueString(recordNumber, localModel + " - " + localNIC);
	}
	}
}
