/*
 * Keeps NAT lists in three tables. Item 91 holds one record per list, with its id and label. Item
 * 92 holds the entries of every list, each tagged with its list id. Item 1401 is a working copy
 * holding only the entries of the current list, which the record pointer in item 1107 selects.
 * After a read, labels are pulled in from the alpha-label item 73 and the current list is loaded
 * into 1401. Edits reach 92 only through PersistCurrentNATList. Before a write, labels are
 * appended back to item 73 as a circular chain and the entries are sorted.
 */
using Garteno.DataSchema;

namespace Tiers.T8200
{
	public class clsNetworkAddressTranslation
	{
		public void PostAddProcessingNATList(Types.Iprovider provider)
		{
			Garteno.DataSchema.Torso.Torso torso = provider.Torso();
			Garteno.DataSchema.Torso.DSDBM_NAT_LISTS dataTable = torso.DSDBM_NAT_LISTS;

			var rowCount = dataTable.DbItem.RecordCount;
			// The new list record is taken to be the one at index rowCount, and the next free set
			// id is looked up from that count.
			int labelId = dataTable.DSDBM_NAT_LIST_SET_ID.GetNextAvailableId(rowCount, 0, null);

			string setVFieldLabelFieldName = dataTable.DSDBM_NAT_LIST_SET_VFIELD_LABEL.FieldName;
			var newRow = dataTable[rowCount];
			newRow.DSDBM_NAT_LIST_SET_ID = labelId;
			newRow.DSDBM_NAT_LIST_SET_VFIELD_LABEL = TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(
				rowCount, dataTable.DbItem,
				string.Format(TerminalSupportSoftwareResources.Properties.Resources.NatList_Tk0_, labelId),
				setVFieldLabelFieldName,
				TerminalSupportSoftwareResources.Properties.Resources.NatList_Tk0_,
				TerminalSupportSoftwareResources.Properties.Resources.NatList_Tk0_,
				labelId);

			// Adds one entry row tagged with the new id, so the new list starts with one member in
			// the entries table.
			torso.DSDBM_NAT_ENTRIES.Add().DSDBM_NAT_LIST_MEMBER_SET_ID = labelId;
		}

		public void PersistCurrentNATList(Types.Iprovider objProvider)
		{
			// Replaces the stored entries of the current list with the contents of the working
			// copy.
			CopyNATEntriesToRaw(objProvider, GetCurrentNATListId(objProvider));
		}

		public void SortNATLists(Types.Iprovider objProvider)
		{
			// sort NAT Lists
			Types.IdbItem objNATListSets = objProvider.Items[91];
			objNATListSets.SortValuesByField(new string[] {"DSDBM_NAT_LIST_SET_VFIELD_LABEL"});

			// copy current NAT List entries to virtual
			int lngNATListId = GetCurrentNATListId(objProvider);
			CopyNATEntriesToVirtual(objProvider, lngNATListId);
		}

		public void OnNATListChanged(Types.Itier tier)
		{
			// copy current NAT List entries to virtual
			CopyNATEntriesToVirtual(tier.CurrentProvider, GetCurrentNATListId(tier.CurrentProvider));

			// refresh all open NAT entries
			tier.Messenger.RefreshGridByUIID("DSDBM_NAT_ENTRY_TYPE");
		}

		public bool OnChangeNATListLabel(Types.Itier objTier, string strValue, int lngRec)
		{
			// When the label fails the uniqueness check, the user is warned and false is returned.
			if (!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items[91], "DSDBM_NAT_LIST_SET_VFIELD_LABEL", strValue, lngRec))
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheNatListLabelMustBeUniquePleaseEnterADifferentLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		public void OnPostRead(Types.Iprovider provider)
		{
			Types.IdbField objLabelField = provider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"];
			Types.IdbItem objNATListSets = provider.Items[91];

			// A lone record with id 0 is given id 1, so it matches the single member fixed up
			// below and the lookups by id find it.
			if (objNATListSets.RecordCount == 1 & objNATListSets.Fields["DSDBM_NAT_LIST_SET_ID"].get_ValueLong(1) == 0)
			{
				objNATListSets.Fields["DSDBM_NAT_LIST_SET_ID"].set_ValueLong(1, 1);
			}

			for (int lngLoop = 1; lngLoop <= objNATListSets.RecordCount; lngLoop++)
			{
				// Label pointers are stored zero-based while records are read one-based. For
				// example, a pointer of 4 reads label record 5. Zero or less means no label, and
				// the field is left unchanged.
				int lngAlphaLabelRec = objNATListSets.Fields["DSDBM_NAT_LIST_SET_LABEL_POINTER"].get_ValueLong(lngLoop);
				if (lngAlphaLabelRec > 0)
				{
					objNATListSets.Fields["DSDBM_NAT_LIST_SET_VFIELD_LABEL"].set_ValueString(lngLoop, objLabelField.get_ValueString(lngAlphaLabelRec + 1));
				}
			}

			Types.IdbItem objNATListMembers = provider.Items[92];
			if (objNATListMembers.RecordCount == 1 & objNATListMembers.Fields["DSDBM_NAT_LIST_MEMBER_SET_ID"].get_ValueLong(1) == 0)
			{
				objNATListMembers.Fields["DSDBM_NAT_LIST_MEMBER_SET_ID"].set_ValueLong(1, 1);
			}

			CopyNATEntriesToVirtual(provider, GetCurrentNATListId(provider));
		}

		public void OnPreWrite(Types.Itier objTier)
		{
			// lngInitialRec is the first label record added and lngLastRec the one added before
			// this pass. Both are -1 until set.
			int lngAlphaLabelIdx, lngInitialRec, lngLastRec;
			lngAlphaLabelIdx = 0;
			lngInitialRec = -1;
			lngLastRec = -1;
			Types.Iprovider objProvider = objTier.CurrentProvider;

			Types.IdbItem objLabels = objProvider.Items[73];
			Types.IdbItem objCurrentLabels = objProvider.Items[91];
			Types.IdbField objAlphaLabels = objCurrentLabels.Fields["DSDBM_NAT_LIST_SET_VFIELD_LABEL"];
			Types.IdbField objLabelPointers = objCurrentLabels.Fields["DSDBM_NAT_LIST_SET_LABEL_POINTER"];
			int lngLoop;
			// Each list gets a new label record, and the lists' label pointers are rewritten to
			// these records as zero-based indexes.
			for (lngLoop = 1; lngLoop <= objProvider.Items[91].RecordCount; lngLoop++)
			{
				lngAlphaLabelIdx = objLabels.AddRecord();
				if (lngInitialRec == -1)
				{
					lngInitialRec = lngAlphaLabelIdx;
				}

				if (lngLoop == 1)
				{
					// The global list pointer is set to the zero-based index of the first list's
					// label record.
					objProvider.Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(28, lngAlphaLabelIdx - 1);
				}
				objLabelPointers.set_ValueLong(lngLoop, lngAlphaLabelIdx - 1);

				objLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngAlphaLabelIdx, objAlphaLabels.get_ValueString(lngLoop));
				objLabels.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(lngAlphaLabelIdx, lngLoop - 1);
				objLabels.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(lngAlphaLabelIdx, 27);

				// Links the new record to the previous one, storing both links zero-based. For
				// example, with added records 10, 11 and 12, record 11 gets prev 9 and record 10
				// gets next 10.
				if (lngLastRec != -1)
				{
					objLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngAlphaLabelIdx, lngLastRec - 1);
					objLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngLastRec, lngAlphaLabelIdx - 1);
				}

				// Closes the chain into a ring. With records 10 to 12, record 10 gets prev 11 and
				// record 12 gets next 9. With a single list, both links of that record point to
				// itself. With no lists, no records are added at all.
				if (lngLoop == objProvider.Items[91].RecordCount)
				{
					objLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngInitialRec, lngAlphaLabelIdx - 1);
					objLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngAlphaLabelIdx, lngInitialRec - 1);
				}

				lngLastRec = lngAlphaLabelIdx;
			}

			Types.IdbItem objNATList = objTier.CurrentProvider.Items[92];
			// Groups the stored entries by list id before they are written.
			objNATList.SortValuesByField(new string[] {"DSDBM_NAT_LIST_MEMBER_SET_ID"});

			// prepare for partial configuration generation
			UpdateLANIPAddresses(objTier.CurrentProvider);
		}

		private void CopyNATEntriesToRaw(Types.Iprovider provider, int lngNATListId)
		{
            // Removes the list's old entries from the stored table before appending the working
            // copy, so the entries are not stored twice.
            provider.Items[92].EmptyItemByFilterLong("DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId, true);
			provider.Items[1401].CopyToItem(provider.Items[92]);
		}

		private void CopyNATEntriesToVirtual(Types.Iprovider provider, int lngNATListId)
		{
			// clear virtual list
			provider.Items[1401].EmptyItem(true);

			// copy raw list to virtual list
			provider.Items[92].CopyToItemByFilterLong(provider.Items[1401], "DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId);
		}

		public bool OnChangeWANPort(Types.Iprovider objProvider, int lngValue, int lngRecordNr)
		{
			Types.IdbItem objItem = objProvider.Items[1401];
			// The LAN port takes the WAN port value only when it is still 0. A LAN port already
			// set is kept. The return value is always true.
			if (objItem.Fields["DSDBM_NAT_LAN_PORT"].get_ValueLong(lngRecordNr) == 0)
			{
				objItem.Fields["DSDBM_NAT_LAN_PORT"].set_ValueLong(lngRecordNr, lngValue);
			}
			return true;
		}

		private void UpdateLANIPAddresses(Types.Iprovider objProvider)
		{
			// Does nothing unless item 236 exists and has the first address field.
			if (objProvider.Items.Exists(236))
			{
				if (objProvider.Items[236].Fields.Exists("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1"))
				{
					int lngLoop = 0;
					ComVectorLib1.VLong objIPAddress = new ComVectorLib1.VLong();
					Types.IdbItem objNetworkVirtual = objProvider.Items[236];
					if (objNetworkVirtual.Fields.Exists("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1"))
					{
						// The four number fields of record 1 form one address, which is written
						// into the LAN IP field of every stored entry.
						objIPAddress.Add(objNetworkVirtual.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1"].get_ValueLong(1));
						objIPAddress.Add(objNetworkVirtual.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2"].get_ValueLong(1));
						objIPAddress.Add(objNetworkVirtual.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3"].get_ValueLong(1));
						objIPAddress.Add(objNetworkVirtual.Fields["DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4"].get_ValueLong(1));
					}

					Types.IdbItem objNetworkAddressTranslation = objProvider.Items[92];
					for (lngLoop = 1; lngLoop <= objNetworkAddressTranslation.RecordCount; lngLoop++)
					{
						objNetworkAddressTranslation.Fields["DSDBM_NAT_LAN_IP_ADDRESS"].set_ValueNumList(lngLoop, objIPAddress);
					}
				}
			}
		}

		public bool OnDeleteNATListRecord(Types.Itier objTier, int lngRecordNr)
		{
			bool flgUpdatedCodePlugs = false;
			Types.Iprovider objProvider = objTier.CurrentProvider;

			int lngNATListId = objProvider.Items[91].Fields["DSDBM_NAT_LIST_SET_ID"].get_ValueLong(lngRecordNr);
			if (objProvider.Items.Exists(200))
			{
				Types.IdbItem objChannelProf = objProvider.Items[200];
				string strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisNatListIsInUseByAtLeastOneChannelProfileDoYouWishToContinueAndResetTheseReferencesToNone;

				for (int lngLoop = 0; lngLoop <= objChannelProf.RecordCount; lngLoop++)
				{
					// The user is asked only at the first profile that refers to this list.
					// Declining returns false before any reference has been reset. Accepting
					// resets this reference and every later one to 0 without asking again.
					if (objChannelProf.Fields["DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"].get_ValueLong(lngLoop) == lngNATListId)
					{
						if (!flgUpdatedCodePlugs)
						{
							if (objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes)
							{
								return false;
							}
							flgUpdatedCodePlugs = true;
						}
						objChannelProf.Fields["DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"].set_ValueLong(lngLoop, 0);
					}
				}
			}
			// The deleted list's entries are removed from the stored table. The list record itself
			// is not touched here.
			objProvider.Items[92].EmptyItemByFilterLong("DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId, true);
			return true;
		}

		public void OnAddNATEntryRecord(Types.Iprovider objProvider)
		{
			Types.IdbField objListMembers = objProvider.Items[1401].Fields["DSDBM_NAT_LIST_MEMBER_SET_ID"];
			// Tags the last record of the working copy, the one just added, with the current list
			// id.
			objListMembers.set_ValueLong(objListMembers.RecordCount, GetCurrentNATListId(objProvider));
		}

		private int GetCurrentNATListId(Types.Iprovider objProvider)
		{
			Types.IdbItem objNetworkMisc = objProvider.Items[1107];
			// The pointer is used as a record number in item 91, and the list id stored in that
			// record is returned.
			int lngCurrentPtr = objNetworkMisc.Fields["DSDBM_CURRENT_NAT_LIST_ID"].get_ValueLong(1);

			Types.IdbItem objNATListSet = objProvider.Items[91];
			return objNATListSet.Fields["DSDBM_NAT_LIST_SET_ID"].get_ValueLong(lngCurrentPtr);
		}

		public void CopyMDPToMDT(Types.Iprovider sourceProvider, Types.Iprovider destProvider)
		{
			// Copies only record 1 of the source field into record 1 of the destination field.
			destProvider.Items[236].Fields["DSDBM_NETWORK_MDT_IP_ADDRESS"].set_ValueNumList(1, sourceProvider.Items[236].Fields["DSDBM_NETWORK_MDP_IP_ADDRESS"].get_ValueNumList(1));
		}

		public void CopyMDTToMDP(Types.Iprovider sourceProvider, Types.Iprovider destProvider)
		{
			destProvider.Items[236].Fields["DSDBM_NETWORK_MDP_IP_ADDRESS"].set_ValueNumList(1, sourceProvider.Items[236].Fields["DSDBM_NETWORK_MDT_IP_ADDRESS"].get_ValueNumList(1));
		}
	}
}
