namespace Tiers.T8200 {
	using Tiers;
	using Types;
	using ComVectorLib1;
	using XpaCore;
	using Microsoft.VisualBasic;
	using Properties = TerminalSupportSoftwareResources.Properties;

	/// <summary>
	/// Converts MPT network, identity and label data between the stored layout, where references
	/// are zero-based, and the editing layout, where they are one-based record numbers.
	/// </summary>
	internal class clsMPTNetworks {
    
		/// <summary>
		/// This extension is to support the existing Alpha Label Reference list in
		/// V1.2.10R+ format and 30.80 terminals.
		/// Therefore, for 30.80 terminals only the Network and LRRP Associated Labels list
		/// will be visible - the label which is assigned to each MPT Network.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnPreSort' call back,
		/// because this is the only suitable location before a saved database is serialized.  
		/// </remarks>
		public void OnPreWrite(Itier objTier){
            const int associatedLabels = 73;
            const int mptNetworkNics = 104;
            const int mptNetworks = 106;
			int lngFirstRecNr = -1;
			int lngPreRecNr = -1;

			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem itmAlphaLabels = objProvider.Items[associatedLabels];
			IdbField fldTrunkNICNetworkID = objProvider.Items[mptNetworkNics].Fields["DSDBM_MPT_NIC_NETWORK_ID"];
			IdbItem itmTrunkNetworks = objProvider.Items[mptNetworks];
			IdbField fldTrunkNetworkLabel = itmTrunkNetworks.Fields["DSDBM_MPT_NETWORK_LABEL"];

			//Label Ref.
			IdbField fldNetworkNLabelRef = itmTrunkNetworks.Fields["DSDBM_MPT_NETWORKS_LABEL_REF"];
			IcolDbFields fidsLabels = itmAlphaLabels.Fields;
			IdbField fldLabelsLabel = fidsLabels["DSDBM_ALPHA_LABEL_LABEL"];
			IdbField fldLabelsNextItem = fidsLabels["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
			IdbField fldLabelsPrevItem = fidsLabels["DSDBM_ALPHA_LABEL_PREV_ITEM"];
			IdbField fldLabelsType = fidsLabels["DSDBM_ALPHA_LABEL_TYPE"];
			IdbField fldLabelsRefItemId = fidsLabels["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

			// Each network gets one alpha label record. The labels are chained in a ring through
			// prev/next pointers, and every stored pointer is the record number minus one.
			for (int lng = 1; lng <= objProvider.Items[mptNetworks].RecordCount; lng++) {

				int lngRecNr = itmAlphaLabels.AddRecord();
				if (lngFirstRecNr == -1) {
					lngFirstRecNr = lngRecNr;
				}

				// The global list pointer (index 22 on item 79) points at the first network label,
				// zero-based. With no networks the loop body never runs, so the pointer is left
				// unchanged.
				if (lng == 1) {
					//Save label pointer on Tier Info
					objProvider.Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(22, lngRecNr - 1);
				}
	
				//Set MPT Network2 Network Labels Ref. to AlphaLabels Item.
				fldNetworkNLabelRef.set_ValueLong(lng, lngRecNr - 1);

				//Set Label Fields
				fldLabelsLabel.set_ValueString(lngRecNr, fldTrunkNetworkLabel.get_ValueString(lng));
				// The back reference is the zero-based network record. For example, network 3
				// stores 2.
				fldLabelsRefItemId.set_ValueLong(lngRecNr, lng - 1);
				fldLabelsType.set_ValueLong(lngRecNr, 21);

				// This links the new label after the previous one. It is skipped for the first
				// label, which has no predecessor yet.
				if (lngPreRecNr != -1) {
					fldLabelsPrevItem.set_ValueLong(lngRecNr, lngPreRecNr - 1);
					fldLabelsNextItem.set_ValueLong(lngPreRecNr, lngRecNr - 1);
				}

				// On the last network the ring is closed: the first label's prev points to the
				// last label and the last label's next points to the first. With a single network,
				// both pointers refer to that label itself.
				if (lng == objProvider.Items[mptNetworks].RecordCount) {
					fldLabelsPrevItem.set_ValueLong(lngFirstRecNr, lngRecNr - 1);
					fldLabelsNextItem.set_ValueLong(lngRecNr, lngFirstRecNr - 1);
				}

				lngPreRecNr = lngRecNr;
			}

            // Now correct mptNetworkNics index
		    var itmMptNetworkNics = objProvider.Items[mptNetworkNics];
		    // This undoes the +1 that OnPostRead applies, so NIC network IDs are written
		    // zero-based again. It must run exactly once per save, or the IDs drift.
		    for (int recordNumber = 1; recordNumber <= itmMptNetworkNics.RecordCount; recordNumber++) {
		        var id = fldTrunkNICNetworkID.get_ValueLong(recordNumber);
		        fldTrunkNICNetworkID.set_ValueLong(recordNumber, id - 1);
		    }
            // The NIC records are regrouped by network ID after the shift, so records of the same
            // network are contiguous in the stored order.
            itmMptNetworkNics.SortValuesByField("DSDBM_MPT_NIC_NETWORK_ID");
		}

		/// <summary>
		/// This extension is to populate MPT Networks with FIDO-V1.2.10R+ data. 
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnPostRead' call back.</remarks>
		public void OnPostRead(Itier objTier){
			// Files without a trunked network carry no MPT data to convert.
			if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider)) {
				return;
			}
			
			Iprovider objProvider = objTier.CurrentProvider;
			// The tracker of the first network record selects which NIC identities are loaded into
			// the editing item after the read.
			int lngTempNetworkId = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
			IdbField fld = objProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"];
			IdbField fldTrunkNICNetworkID = objProvider.Items[104].Fields["DSDBM_MPT_NIC_NETWORK_ID"];
			IdbItem itmMptNetworks = objProvider.Items[106];
			IdbField fldKPLabelRef = itmMptNetworks.Fields["DSDBM_MPT_NETWORKS_LABEL_REF"];
			IdbField fldKPLabel = itmMptNetworks.Fields["DSDBM_MPT_NETWORK_LABEL"];	
			// A negative label reference is treated as unset and leaves the label empty. A stored
			// reference of n reads alpha record n + 1.
			for (int lng = 1; lng <= itmMptNetworks.RecordCount; lng++) {
				int lngRecNr = fldKPLabelRef.get_ValueLong(lng);
				if (lngRecNr >= 0) {
					fldKPLabel.set_ValueString(lng, fld.get_ValueString(lngRecNr + 1));
				}
			}

			IdbItem itmMPTNetwork = objTier.CurrentProvider.Items[1145];
		    IdbItem itmMptNetworkNics = objTier.CurrentProvider.Items[104]; // mptNetworkNics

            // First need to increment the values since the field does not increment when
            // we refer to the first element since it is 0.
		    for (var recordNumber = 1; recordNumber <= itmMptNetworkNics.RecordCount; recordNumber++) {
		        var id = fldTrunkNICNetworkID.get_ValueLong(recordNumber);
		        fldTrunkNICNetworkID.set_ValueLong(recordNumber, id + 1);
		    }
            // The editing item is cleared before the filtered copy, so identities from a
            // previously loaded file are not kept.
            itmMPTNetwork.EmptyItem(true);
			itmMptNetworkNics.CopyToItemByFilterLong(itmMPTNetwork, "DSDBM_MPT_NIC_NETWORK_ID", lngTempNetworkId);
		}

		
		/// <summary>
		/// The TL_Minutes field has the key validation: 0-30 mins.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <returns>True to populate the field with the new value, False to keep the old value.</returns>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidateField' call back.
		/// USE CASE: If in flat-control TL_Mins > 0 then TL_Secs must be set to zero
		/// </remarks>
		public bool ValidateTLMinutes(Itier objTier, int value, int lngRecordNr){
            const int mptConfigGenericHardwareElements = 105;
            // Only the 30-minute maximum forces seconds to zero. Any smaller minute value keeps
            // the current seconds.
            if (value == 30) {
				var itmMptConfigGenericHardwareElements = objTier.CurrentProvider.Items[mptConfigGenericHardwareElements];
				var secsField = itmMptConfigGenericHardwareElements.Fields["DSDBM_MPT_TL_SECS"];
				if (secsField.get_ValueLong(lngRecordNr) > 0) {
					string strMsg;
					string[] strTkns = new[] { "TL(sec)", "TL", value.ToString() };
					strMsg = Properties.Resources.Tk0_WillBeSetTo0BecauseTheMaximumValueFor_Tk1_Is_Tk2_Minutes;
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTkns);
					secsField.set_ValueLong(lngRecordNr, 0);
				}
			}
			// The new minutes value is always accepted. Only the seconds field may be changed as a
			// side effect.
			return true;
		}

		/// <summary>
		/// The TL_Seconds field have the key validation: 0-30 mins.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <returns>True to populate the field with the new value, False to keep the old value.</returns>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidateField' call back.
		/// USE CASE: If in flat-control TL_MinsL > 0 then TL_Secs can only be set to zero.
		/// </remarks>
		public bool ValidateTLSeconds(Itier objTier, int value, int lngRecordNr) {
            const int mptConfigGenericHardwareElements = 105;
            var itmMptConfigGenericHardwareElements = objTier.CurrentProvider.Items[mptConfigGenericHardwareElements];
			// Once minutes are at the 30 maximum, any non-zero seconds value is rejected and
			// seconds are reset to 0.
			if (itmMptConfigGenericHardwareElements.Fields["DSDBM_MPT_TL_MINS"].get_ValueLong(lngRecordNr) == 30) {
				if (value > 0) {
					string strMsg;
					string[] strTkns = new[] { "TL(sec)", "TL", "30" };
					strMsg = Properties.Resources.Tk0_MustBe0BecauseTheMaximumValueFor_Tk1_Is_Tk2_Minutes;
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strTkns);
					itmMptConfigGenericHardwareElements.Fields["DSDBM_MPT_TL_SECS"].set_ValueLong(lngRecordNr, 0);
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// The Level 0 field have validation rule: L0 &lt;= L2-3.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <returns>True to populate the field with the new value, False to keep the old value.</returns>
		/// <remarks>
		/// This callback is currently configured as an 'OnValidateField' call back.
		/// </remarks>
		public bool ValidateL0(Itier objTier, int value, int lngRec) {
            const int mptConfigPortScanMonHardwareElements = 105;
            const int L2SuchThatL0ShouldBeAtLeast3dBShort = 3;
			int intL2Value = objTier.CurrentProvider.Items[mptConfigPortScanMonHardwareElements].Fields["DSDBM_MPT_L2_THRESHOLD"].get_ValueLong(lngRec);
			// L2 must exceed L0 by at least 3. For example, L2 = 10 allows L0 ≤ 7, and L0 = 8 is
			// rejected.
			bool blnValid = intL2Value - value >= L2SuchThatL0ShouldBeAtLeast3dBShort;
			if (!blnValid) {
				objTier.Messenger.MsgBox(Properties.Resources.L0ValueMustBeAtLeast3DbmLessThanL2Value, MsgBoxStyle.Exclamation);
			}
			return blnValid;
		}

		/// <summary>
		/// The Level 2 field have validation rule: L2 &gt;= L0+3.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <returns>True to populate the field with the new value, False to keep the old value.</returns>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidateField' call back.
		/// </remarks>
		public bool ValidateL2(Itier objTier, int value, int lngRec) {
            const int mptConfigPortScanMonHardwareElements = 105;
            const int L0SuchThatL2ShouldBeAtLeast3dB = 3;
			int intL0Value = objTier.CurrentProvider.Items[mptConfigPortScanMonHardwareElements].Fields["DSDBM_MPT_L0_THRESHOLD"].get_ValueLong(lngRec);
			// This is the mirror of ValidateL0. For example, L0 = 5 requires L2 ≥ 8.
			bool blnValid = value - intL0Value >= L0SuchThatL2ShouldBeAtLeast3dB;
			if (!blnValid) {
				objTier.Messenger.MsgBox(Properties.Resources.L2ValueMustBeAtLeast3DbmGreaterThanL0Value, MsgBoxStyle.Exclamation);
			}
			return blnValid;
		}

		/// <summary>
		/// This extension is to initialize NIC Network ID value for a newly Added MPT Network Identity.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnAddRecord' call back.
		/// 
		/// It sets the value of the Added Network NIC Network ID value to the newly added Identity ID.
		/// </remarks>
		public bool OnPostAddMPTNetworkIdentity(Itier objTier) {
            const int mptNetworks = 106;
            const int mptSelectedNetwork = 1107;
            const int fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi = 1145;

            Iprovider objProvider = objTier.CurrentProvider;

            int lngCurrentNetworkID = objProvider.Items[mptSelectedNetwork].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			// The selected network ID is a record number into the networks item. The tracker value
			// stored on that record is the ID that identities are filtered by.
			int lngCurrentNetworkIdTrackId = objProvider.Items[mptNetworks].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lngCurrentNetworkID);

			IdbField fldMPTNetworkNICNetworkId = objTier.CurrentProvider.Items[fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi].Fields["DSDBM_MPT_NIC_NETWORK_ID"];
			// Only the last record of the editing item is stamped, which relies on the added
			// record being the last one.
			fldMPTNetworkNICNetworkId.set_ValueLong(fldMPTNetworkNICNetworkId.RecordCount, lngCurrentNetworkIdTrackId);

			return true;
		}

		/// <summary>
		/// This extension is to pump the description fields items with the actual MPT Network ID values.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <param name="lngNewMPTNetworkID">[IN]	The new MPT Network ID Value after NICActivationGrid.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnChangeMPTNetwork' call back.
		/// </remarks>
		public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID, bool blnIs9300 = false) {
            const int mptNetworkNics = 104;
            const int fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi = 1145;
            const int fake30_80DmrItemThatIsUsedAsAPlaceToEditIdentityOnUi = 2001;
            const int dmrNetwork = 163;
            const int selectedMPTNetwork = 1107;

            IdbItem itmMptNetworkNics = objTier.CurrentProvider.Items[mptNetworkNics];

            IdbItem itmMPTNetwork = objTier.CurrentProvider.Items[fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi];
            // The editing item is refilled from scratch with only the identities that belong to
            // the newly selected network.
            itmMPTNetwork.EmptyItem(true);
            itmMptNetworkNics.CopyToItemByFilterLong(itmMPTNetwork, "DSDBM_MPT_NIC_NETWORK_ID", lngNewMPTNetworkID);

            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_NETWORK_IDENTITY_CODE");

			if (blnIs9300) {
				//40.30
				//using this call back is not ideal but saves us overriding copying between the IDO for now
				//call back hard to convert to C#, hence the backup and restore solution
				TierSupport.gobjLocalTier.Acquisition.PersistAcquisitionData(objTier.CurrentProvider);
				var itmDmrNetworkNics = objTier.CurrentProvider.Items[dmrNetwork];
                var itmDMRNetwork = objTier.CurrentProvider.Items[fake30_80DmrItemThatIsUsedAsAPlaceToEditIdentityOnUi];
                itmDMRNetwork.EmptyItem(true);
                itmDmrNetworkNics.CopyToItemByFilterLong(itmDMRNetwork, "DSDBM_DMR_NIC_NETWORK_ID", lngNewMPTNetworkID);
				objTier.Messenger.RefreshGridByUIID("DSDBM_DMR_NETWORK_IDENTITY_CODE");
				// The current DMR NIC selection is reset to the first record of the rebuilt list.
				objTier.CurrentProvider.Items[selectedMPTNetwork].Fields["DSDBM_CURRENT_DMR_NIC_ID"].set_ValueLong(1, 1);
				TierSupport.gobjLocalTier.Acquisition.UpdateAcquisitionDataOnUi(objTier.CurrentProvider, objTier.Messenger);
			}
		}

		/// <summary>
		/// This extension is to map back the items to their 30.80 Counterpart.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnSaveFormsData' call back.
		/// 
		/// This extension is to achieve the following:
		/// (1) Save Form
		/// (2) Restore Form and check that all data is intact
		/// </remarks>
		public bool IsFormValid(Itier objTier) {
            const int mptNetworkNics = 104;
            const int mptAcquisitionNetworkAuthorization = 122;
            const int mptPrefNddNetworkId = 123;
            const int mptSelectedNetwork = 1107;
            const int fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi = 1145;
            const int fake30_80ItemThatIsUsedAsAPlaceAcquisitionAuthorisationNetworkItemd = 1222;
            const int fake30_80ItemThatIsUsedAsAPlaceToEdittPrefNddayNetworkItemId = 1223;
            const int networksItem = 106;
            const int dmrNetwork = 163;
            const int fake30_80DmrItemThatIsUsedAsAPlaceToEditIdentityOnUi = 2001;

            Iprovider objProvider = objTier.CurrentProvider;

            int lngCurrentNetworkId = objProvider.Items[mptSelectedNetwork].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			int lngCurrentNetworkIdTrackId = objProvider.Items[networksItem].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lngCurrentNetworkId);

			//Copy changes to the actual Grid items
			//The Network Page
			IdbItem itmMptNetworkNics = objProvider.Items[mptNetworkNics];
			IdbItem itmMPTNetwork = objProvider.Items[fake30_80ItemThatIsUsedAsAPlaceToEditIdentityOnUi];

			// For each list, the current network's stored records are removed first and then
			// replaced by the edited copy. Records of other networks are left untouched. The
			// removed set must match the filter used when the editing item was filled, or records
			// are duplicated or lost.
			itmMptNetworkNics.EmptyItemByFilterLong("DSDBM_MPT_NIC_NETWORK_ID", lngCurrentNetworkIdTrackId, true);
			itmMPTNetwork.CopyToItem(itmMptNetworkNics);

			//Acquisition Network Authorisation
			itmMptNetworkNics = objProvider.Items[mptAcquisitionNetworkAuthorization];
			itmMPTNetwork = objProvider.Items[fake30_80ItemThatIsUsedAsAPlaceAcquisitionAuthorisationNetworkItemd];

			itmMptNetworkNics.EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", lngCurrentNetworkIdTrackId, true);
			itmMPTNetwork.CopyToItem(itmMptNetworkNics);

			//Pref Ndd
			itmMptNetworkNics = objProvider.Items[mptPrefNddNetworkId];
			itmMPTNetwork = objProvider.Items[fake30_80ItemThatIsUsedAsAPlaceToEdittPrefNddayNetworkItemId];

			itmMptNetworkNics.EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", lngCurrentNetworkIdTrackId, true);
			itmMPTNetwork.CopyToItem(itmMptNetworkNics);

			//9300 Network
			if (objProvider.Items.Exists(dmrNetwork)) {
				itmMptNetworkNics = objProvider.Items[dmrNetwork];
				itmMPTNetwork = objProvider.Items[fake30_80DmrItemThatIsUsedAsAPlaceToEditIdentityOnUi];
				itmMptNetworkNics.EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngCurrentNetworkIdTrackId, true);
				itmMPTNetwork.CopyToItem(itmMptNetworkNics);
			}

			// This always reports the form as valid once the copy-back is done.
			return true;
		}

		/// <summary>
		/// This extension is to check the newly changed Network is unique.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidateField' call back.
		/// </remarks>
		public bool OnChangeNetworkLabel(Itier objTier, string strValue, int lngRec) {
            const int mptNetworks = 106;
            IdbItem itmMPTNetworks = objTier.CurrentProvider.Items[mptNetworks];

			if ( 
				!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(itmMPTNetworks, "DSDBM_MPT_NETWORK_LABEL", strValue, lngRec) 
			) {
				objTier.Messenger.MsgBox( Properties.Resources.TheNetworkLabelMustBeUniquePleaseEnterADifferentLabel, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}
	}
}
