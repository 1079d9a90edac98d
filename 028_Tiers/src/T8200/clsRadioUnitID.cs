/*
 * Converts between the stored MPT group and radio unit fields and the derived fields that the
 * radio unit form edits, validates what the user types into that form, and commits the form's
 * working rows back into the stored tables. Most Get and Set methods first find the dialling
 * scheme for the row's network. Scheme 1 takes the ANN paths, and any other scheme takes the
 * prefix, ident and number paths. The validators return bool and delegate the detailed checks to
 * the shared helpers under TierSupport.gobjLocalTier. FormIsValid runs last: it checks the working
 * group rows in item 1221, then replaces the stored rows for the current network in items 121 and
 * 136 with the working rows.
 */
using System;
using Microsoft.VisualBasic;
using ComVectorLib1;
using XpaCore;
using Types;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;


namespace Tiers.T8200
{

	/// <summary>
	/// Has no fields. Every method works through the provider or tier it is given and through
	/// TierSupport.gobjLocalTier, so an instance keeps no state between calls.
	/// </summary>
	public class clsRadioUnitID
	{

		/// <summary>
		/// Fills the derived group-number field for one row of item 121. This happens only when the
		/// scheme is not 1 and the row's prefix/ident flag is 0. In that case it also zeroes the
		/// prefix and ident UI fields, so the row shows in number form only. If the flag is set
		/// under another scheme, nothing changes. Scheme 1 resets the derived field to its default.
		/// </summary>
		public  void GetOwnGroupNumber(Iprovider provider, string derivedFieldId, int recordNr)
		{
			IdbItem groupsItem = provider.Items[115];
			// The call reads from the inside out. It takes the row's network ID from item 121,
			// searches forward in item 115 for the first row with the same network ID, and reads
			// the dialling scheme from that row.
			int dialingScheme = groupsItem.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(groupsItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(recordNr), CVSearchDirection.searchForward));
			if (dialingScheme != 1)
			{
				if (provider.Items[121].Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"].get_ValueLong(recordNr) == 0)
				{
					TierSupport.gobjLocalTier.MPT.GetFleetHighGroupNumber(provider, derivedFieldId, recordNr);
					provider.Items[121].Fields["DSDBM_MPT_GROUP_PREFIX_UI"].set_ValueLong(recordNr, 0);
					provider.Items[121].Fields["DSDBM_MPT_GROUP_IDENT_UI"].set_ValueLong(recordNr, 0);
				}
			}
			else
			{
				provider.get_Field(derivedFieldId).ResetToDefault(recordNr);
			}
		}

		/// <summary>
		/// Writes the derived number back only when the scheme is not 1 and the value is nonzero. A
		/// zero value or scheme 1 leaves the stored fields as they are. The flag is cleared to 0
		/// before the helper stores the number. SetOwnGroupIdent sets the same flag to 1, so the
		/// nonzero value written last decides which form the row uses.
		/// </summary>
		public  void  SetOwnGroupNumber(Iprovider provider, string derivedFieldId, int recordNr)
		{
			IdbItem groupsItem = provider.Items[115];
			int dialingScheme = groupsItem.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(groupsItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(recordNr), CVSearchDirection.searchForward));
			if (dialingScheme != 1)
			{
				int fleetHighGroup = provider.get_Field(derivedFieldId).get_ValueLong(recordNr);
				if (fleetHighGroup != 0)
				{
					provider.Items[121].Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"].set_ValueLong(recordNr, 0);
					TierSupport.gobjLocalTier.MPT.SetFleetHighGroupNumber(provider, derivedFieldId, recordNr);
				}
			}
		}

		/// <summary>
		/// When the row's flag is exactly 1, shows the stored prefix in the derived field. It also
		/// zeroes the stored group number, so a row never keeps a number beside a prefix. Under
		/// scheme 1 the derived field is reset instead.
		/// </summary>
		public  void  GetOwnGroupPrefix(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			IdbItem OwnGroups2 = Provider.Items[115];
			Int32 DialingScheme = System.Convert.ToInt32(OwnGroups2.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(OwnGroups2.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"]).get_ValueLong(RecordNr), CVSearchDirection.searchForward)));
			if (DialingScheme != 1)
			{
				if (((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"]).get_ValueLong(RecordNr) == 1)
				{
					((IdbField) Provider.get_Field(DerivedFieldID)).set_ValueLong(RecordNr, ((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUP_PREFIX"]).get_ValueLong(RecordNr));

					((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUP_NUMBER"]).set_ValueLong(RecordNr, 0);
				}
			}
			else
			{
				((IdbField) Provider.get_Field(DerivedFieldID)).ResetToDefault(RecordNr);
			}
		}

		/// <summary>
		/// Here FindLong is called without a search direction, and the found row index MptRow is
		/// reused below to read the fleet number prefix. If the row's stored group number is 0, the
		/// typed prefix is stored. Otherwise the typed value is ignored, and the prefix is computed
		/// by PFIX1327 from the fleet number prefix. Scheme 1 leaves everything unchanged.
		/// </summary>
		public  void  SetOwnGroupPrefix(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			IdbItem OwnGroups2 = Provider.Items[115];
			IdbItem OwnGroups3 = Provider.Items[121];
			Int32 NetworkID = Convert.ToInt32(OwnGroups3.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(RecordNr));
			Int32 MptRow = OwnGroups2.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(NetworkID);
			Int32 DialingScheme = System.Convert.ToInt32(OwnGroups2.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(MptRow));
			if (DialingScheme != 1)
			{
				Int32 FleetHighGroup = System.Convert.ToInt32(OwnGroups3.Fields["DSDBM_MPT_GROUP_NUMBER"].get_ValueLong(RecordNr));
				if (FleetHighGroup == 0)
				{
					Int32 OwnGroupPrefix = System.Convert.ToInt32(((IdbField) Provider.get_Field(DerivedFieldID)).get_ValueLong(RecordNr));
					((IdbField) OwnGroups3.Fields["DSDBM_MPT_GROUP_PREFIX"]).set_ValueLong(RecordNr, OwnGroupPrefix);
				}
				else
				{
					((IdbField) OwnGroups3.Fields["DSDBM_MPT_GROUP_PREFIX"]).set_ValueLong(RecordNr, TierSupport.gobjLocalTier.MPT.PFIX1327((int) ((IdbField) OwnGroups2.Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"]).get_ValueLong(MptRow)));
				}
			}
		}

		/// <summary>
		/// Mirrors GetOwnGroupPrefix for the ident. When the flag is 1, the stored ident goes into
		/// the derived field and the stored group number is zeroed. Under scheme 1 the derived
		/// field is reset.
		/// </summary>
		public  void  GetOwnGroupIdent(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			IdbItem OwnGroups2 = Provider.Items[115];
			Int32 DialingScheme = System.Convert.ToInt32(OwnGroups2.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(OwnGroups2.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"]).get_ValueLong(RecordNr), CVSearchDirection.searchForward)));
			if (DialingScheme != 1)
			{
				IdbItem OwnGroups3 = Provider.Items[121];
				if (((IdbField) OwnGroups3.Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"]).get_ValueLong(RecordNr) == 1)
				{
					((IdbField) Provider.get_Field(DerivedFieldID)).set_ValueLong(RecordNr, ((IdbField) OwnGroups3.Fields["DSDBM_MPT_GROUP_IDENT"]).get_ValueLong(RecordNr));

					((IdbField) OwnGroups3.Fields["DSDBM_MPT_GROUP_NUMBER"]).set_ValueLong(RecordNr, 0);
				}
			}
			else
			{
				((IdbField) Provider.get_Field(DerivedFieldID)).ResetToDefault(RecordNr);
			}
		}

		/// <summary>
		/// Under any scheme other than 1, a nonzero ident sets the flag to 1 and stores the ident.
		/// An ident of 0 leaves both untouched. Under scheme 1 the derived field is reset to its
		/// default, which SetOwnGroupNumber and SetOwnGroupPrefix do not do.
		/// </summary>
		public  void  SetOwnGroupIdent(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			IdbItem OwnGroups2 = Provider.Items[115];
			Int32 DialingScheme = System.Convert.ToInt32(OwnGroups2.Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(OwnGroups2.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindLong(((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"]).get_ValueLong(RecordNr), CVSearchDirection.searchForward)));
			if (DialingScheme != 1)
			{
				Int32 OwnGroupIdent = System.Convert.ToInt32(((IdbField) Provider.get_Field(DerivedFieldID)).get_ValueLong(RecordNr));
				if (OwnGroupIdent != 0)
				{
					((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"]).set_ValueLong(RecordNr, 1);
					((IdbField) Provider.Items[121].Fields["DSDBM_MPT_GROUP_IDENT"]).set_ValueLong(RecordNr, OwnGroupIdent);
				}
			}
			else
			{
				((IdbField) Provider.get_Field(DerivedFieldID)).ResetToDefault(RecordNr);
			}
		}

		/// <summary>
		/// The current network ID is read from row 1 of item 1107 and used directly as the row
		/// index into item 115. No FindLong search is done here.
		/// </summary>
		public  bool  ValidateRadioUnitID(Itier objTier, int lngValue, int lngRecordNr)
		{
			int networkId = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			dsdbm_diallingScheme_t dialScheme = (dsdbm_diallingScheme_t)objTier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkId);
			
			if (dialScheme == dsdbm_diallingScheme_t.dsdbm_DS_5)
			{
				// Bounds are inclusive: 1 and 8100 pass, while 0 and 8101 fail. No message is
				// shown on this path.
				return (lngValue >= 1 && lngValue <= 8100);
			}
			// For every other scheme, the value is checked against the fleet's high individual
			// number, and a zero prefix or ident is not accepted.
			return TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(objTier, lngValue, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", false);
		}

		/// <summary>
		/// A zero Min only triggers the zero-dependency check on the Max field. That call's result
		/// is not used, so zero returns true. A nonzero Min gets a scheme-specific format check,
		/// then the ValidateMin comparison against Max, which runs only if the format check passed.
		/// </summary>
		public  bool  ValidateIndCallMin(Itier tier, int value, int recordNr)
		{
			// Note that the PFIX1327 also validates existence of the Network (Virtual table is built from it).
			IdbItem pFix1327 = tier.CurrentProvider.Items[1216];
			bool ok = true;
			if (value == 0)
			{
				TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", false);
			}
			else
			{
				// Here the dialling scheme is read at recordNr itself, not at a row found by
				// network ID.
				dsdbm_diallingScheme_t diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNr);
				// Schemes other than DS_1 and DS_0 skip the format check, keep ok true, and go
				// straight to ValidateMin.
				if (diallingScheme == dsdbm_diallingScheme_t.dsdbm_DS_1)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateANNCallMinMax(tier, pFix1327, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", value, recordNr);
				}
				else if (diallingScheme == dsdbm_diallingScheme_t.dsdbm_DS_0)
				{
					ok = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", bPrefixOrIdentCanBeZero: true);
				}

				if (ok)
				{
					return TierSupport.gobjLocalTier.MPT.ValidateMin(tier, value, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI");
				}
			}
			return ok;
		}

		/// <summary>
		/// Mirror of ValidateIndCallMin. A zero Max runs the dependency check on the Min field, and
		/// a nonzero Max ends with ValidateMax against Min.
		/// </summary>
		public  bool  ValidateIndCallMax(Itier tier, int value, int recordNr)
		{
			// Note that the PFIX1327 also validates existence of the Network (Virtual table is built from it).
			IdbItem pFix1327 = tier.CurrentProvider.Items[1216];
			bool ok = true;
			if (value == 0)
			{
				TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", false);
			}
			else
			{
				dsdbm_diallingScheme_t diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNr);
				if (diallingScheme == dsdbm_diallingScheme_t.dsdbm_DS_1)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateANNCallMinMax(tier, pFix1327, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", value, recordNr);
				}
				else if (diallingScheme == dsdbm_diallingScheme_t.dsdbm_DS_0)
				{
					ok = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", bPrefixOrIdentCanBeZero: true);
				}
				if (ok)
				{
					return TierSupport.gobjLocalTier.MPT.ValidateMax(tier, value, recordNr, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI");
				}
			}
			return ok;
		}

		/// <summary>
		/// The same pattern for the group-call Min. The DS_0 format check uses the fleet's high
		/// group number instead of the individual number.
		/// </summary>
		public  bool  ValidateGroupCallMin(Itier tier, int value, int lngRecordNr)
		{
			// Note that the PFIX1327 also validates existence of the Network (Virtual table is built from it).
			IdbItem pFix1327 = tier.CurrentProvider.Items[1216];
			bool ok = true;
			if (value == 0)
			{
				TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(tier, lngRecordNr, "DSDBM_MPT_GROUP_CALL_MAX_UI", false);
			}
			else
			{
				dsdbm_diallingScheme_t dialingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(lngRecordNr);
				if (dialingScheme == dsdbm_diallingScheme_t.dsdbm_DS_1)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateANNCallMinMax(tier, pFix1327, "DSDBM_MPT_GROUP_CALL_MIN_UI", value, lngRecordNr);
				}
				else if (dialingScheme == dsdbm_diallingScheme_t.dsdbm_DS_0)
				{
					ok = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", bPrefixOrIdentCanBeZero: true);
				}

				if (ok)
				{
					return TierSupport.gobjLocalTier.MPT.ValidateMin(tier, value, lngRecordNr, "DSDBM_MPT_GROUP_CALL_MAX_UI");
				}
			}
			return ok;
		}

		/// <summary>
		/// Group-call Max counterpart, ending with ValidateMax against the group Min field.
		/// </summary>
		public  bool  ValidateGroupCallMax(Itier tier, int value, int recordNr)
		{
			// Note that the PFIX1327 also validates existence of the Network (Virtual table is built from it).
			IdbItem pFix1327 = tier.CurrentProvider.Items[1216];
			bool ok = true;
			if (value == 0)
			{
				TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNr, "DSDBM_MPT_GROUP_CALL_MIN_UI", false);
			}
			else
			{
				dsdbm_diallingScheme_t dialingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNr);
				if (dialingScheme == dsdbm_diallingScheme_t.dsdbm_DS_1)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateANNCallMinMax(tier, pFix1327, "DSDBM_MPT_GROUP_CALL_MAX_UI", value, recordNr);
				}
				else if (dialingScheme == dsdbm_diallingScheme_t.dsdbm_DS_0)
				{
					ok = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", bPrefixOrIdentCanBeZero: true);
				}
				if (ok)
				{
					return TierSupport.gobjLocalTier.MPT.ValidateMax(tier, value, recordNr, "DSDBM_MPT_GROUP_CALL_MIN_UI");
				}
			}
			return ok;
		}

		/// <summary>
		/// Checks run in order and each one runs only while ok is true: both-zero checks for the
		/// individual and group ranges, then either the ANN checks or the prefix/ident row loop.
		/// Only the row loop returns early. A false ok from the other checks still lets the copy
		/// steps below run, and is returned at the end.
		/// </summary>
		public  bool  FormIsValid(Itier tier)
		{
			Iprovider provider = tier.CurrentProvider;
			IdbItem modelItem = provider.Items[1221];
			IdbItem selectedItem = provider.Items[121];
			// The current network ID picks the row in item 106. The tracker read there is the key
			// for deleting the stored rows of this network.
			int recordNr = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			int networkIdTrackerFinal = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNr);
			bool ok = TierSupport.gobjLocalTier.MPT.BothZeroCheck(tier, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI");
			if (ok)
			{
				ok = TierSupport.gobjLocalTier.MPT.BothZeroCheck(tier, "DSDBM_MPT_GROUP_CALL_MIN_UI", "DSDBM_MPT_GROUP_CALL_MAX_UI");
			}

			dsdbm_diallingScheme_t diallingScheme = (dsdbm_diallingScheme_t)provider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(recordNr);
			if (diallingScheme == dsdbm_diallingScheme_t.dsdbm_DS_1)
			{
				if (ok)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateLEADOnRadioUnitID(tier, recordNr);
				}

				if (ok)
				{
					ok = TierSupport.gobjLocalTier.ANN.ValidateRadioUnitIDForm(tier, modelItem, recordNr);
				}
			}
			else // MPT1343
			{
				// The Prefix must be zero on every row where the Ident is zero.
				for (int i = 1; i <= modelItem.RecordCount; i++)
				{
					int prefix = modelItem.Fields["DSDBM_MPT_GROUP_PREFIX_UI"].get_ValueLong(i);
					int ident = modelItem.Fields["DSDBM_MPT_GROUP_IDENT_UI"].get_ValueLong(i);
					var prefixLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT_GROUP_PREFIX_UI");
					var identLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT_GROUP_IDENT_UI");

					// The non-short-circuit & evaluates both sides, which gives the same result as
					// && here. The first offending row shows its row number and stops the method
					// before any rows are copied.
					if (prefix != 0 & ident == 0)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBe0BecauseThe_Tk1_Is0OnRow_Tk2_, MsgBoxStyle.Exclamation, prefixLabel, identLabel, i.ToString());
						return false;
					}
				}
			}

			IdbItem fleetItem = tier.CurrentProvider.Items[148];
			bool commitGroups = true;
			// Exists is checked first so that a field missing from item 148 is never indexed. When
			// row 1 holds 1, the group rows in item 121 are left as stored.
			if (fleetItem.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") && fleetItem.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1)
			{
				commitGroups = false;
			}

			if (commitGroups)
			{
				// Delete the rows relatable to this radio unit.
				selectedItem.EmptyItemByFilterLong("DSDBM_MPT_GROUPS_NETWORK_ID", networkIdTrackerFinal, true);
				// The count is taken after the delete, so the copied rows land at oldRecordCount+1
				// onward. For example, 10 rows left and 3 working rows give rows 11, 12 and 13.
				int oldRecordCount = selectedItem.RecordCount;
				modelItem.CopyToItem(selectedItem);
				// Copy the DSDBM_DMR_GROUP_SCAN_GROUP_NAME into the generated fields DSDBM_MPT_GROUP_SCAN_GROUP (id).
				if (modelItem.Fields.Exists("DSDBM_DMR_GROUP_SCAN_GROUP_NAME"))
				{
					int j = 1;
					// Here j walks the working rows 1, 2, 3 while i walks the rows just appended,
					// so each scan group name is resolved to an ID on its matching stored row.
					for (int i = oldRecordCount + 1; i <= selectedItem.RecordCount; i++)
					{
						var scanLabel = modelItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].get_ValueString(j);
						selectedItem.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].set_ValueLong(i, TierSupport.gobjLocalTier.ScanLabels.GetIdFromVirtual(provider, scanLabel));
						j++;
					}
				}
			}

			// Delete and copy what we have stored on the Scan Members and Scan Labels.
			modelItem = provider.Items[1329];
			selectedItem = provider.Items[136];
			// Unlike the group rows, the scan label rows of this network are always replaced,
			// whatever commitGroups or ok hold.
			selectedItem.EmptyItemByFilterLong("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", networkIdTrackerFinal, true);
			modelItem.CopyToItem(selectedItem);

			return ok;
		}


		/// <summary>
		/// Both the UI prefix and the UI ident of the same row are passed, so a number is rejected
		/// when either one is also set. The number-format check runs only after that passes.
		/// </summary>
		public  bool  ValidateGroupNum(Itier tier, int value, int recordNumber)
		{
			// We also need the current Prefix and Ident in the same row.
			int prefix = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_PREFIX_UI").get_ValueLong(recordNumber);
			int ident = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_IDENT_UI").get_ValueLong(recordNumber);
			if (!TierSupport.gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, value, prefix, ident))
			{
				return false;
			}

			return TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", bPrefixOrIdentCanBeZero: true);
		}

		/// <summary>
		/// Compares the typed prefix with the stored group number only. The ident is passed as 0,
		/// so a prefix and an ident together are never flagged here.
		/// </summary>
		public  bool  ValidateGroupPrefix(Itier tier, int value, int recordNumber)
		{
			// We also need the current Num and Ident in the same row.
			int number = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_NUMBER").get_ValueLong(recordNumber);
			return TierSupport.gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, number, value, 0);
		}

		/// <summary>
		/// Same as ValidateGroupPrefix with the roles swapped. The prefix is passed as 0, and the
		/// typed value goes in as the ident.
		/// </summary>
		public  bool ValidateGroupIdent(Itier tier, int value, int recordNumber)
		{
			// We also need the current Num and Prefix in the same row.
			int number = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_NUMBER").get_ValueLong(recordNumber);
			return TierSupport.gobjLocalTier.FleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, number, 0, value);
		}

		/// <summary>
		/// User group select is read at the row given by the current network ID, not at recordNr.
		/// When it is 0, any nonzero attribute value shows a message and is rejected.
		/// </summary>
		public  bool  ValidateGroupAttributes(Itier tier, int value, int recordNr)
		{
			int networkId = tier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			if (tier.CurrentProvider.get_Field("DSDBM_MPT_USER_GROUP_SELECT").get_ValueLong(networkId) == 0 && value != 0)
			{
				tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabled, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Only a value of 0 is checked. The user is asked once, at the first nonzero group-select
		/// row. Yes zeroes that row and every later nonzero row without asking again. No returns
		/// false before any row is changed. For example, rows 0, 2, 0, 1 answered Yes become all
		/// zero and the method returns true.
		/// </summary>
		public  bool  ValidateUserGroupSelect(Itier tier, int value, int recordNr)
		{
			bool ask = true;
			MsgBoxResult answer = MsgBoxResult.No;
			int v = value;
			if (v == 0)
			{
				IdbField field = tier.CurrentProvider.get_Field("DSDBM_MPT_GROUP_SELECT");
				for (int i = 1; i <= field.RecordCount; i++)
				{
					if (field.get_ValueLong(i) != 0)
					{
						if (ask)
						{
							answer = tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheGroupAttributesMustBePermanentWhenUserGroupSelectIsDisabledSelectingYesWillSetThemToPermanent, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
						}
						if (answer == MsgBoxResult.Yes)
						{

							field.set_ValueLong(i, 0);
							ask = false;
						}
						else
						{
							return false;
						}
					}
				}
			}
			return true;
		}
		public  void  SetANNFields(Itier tier, string DerivedFieldID, int RecordNr)
		{
			int Network1343Id = 0;
			int FirstNetworkRow = 0;

			Iprovider provider = tier.CurrentProvider;
			IdbItem dbItem = tier.CurrentProvider.Items[121];

			// If the DerivedFieldId is not for the ANN LEAD, then the NetworkTrackerID is required and its subsequent
			// networkID also needed.
			if (DerivedFieldID == "121.DSDBM_ANN_GRP_LEAD")
			{
				// For the group lead field, the network row is the row in item 106 whose tracker
				// equals the group row's network ID. For any other field, RecordNr is used as that
				// row.
				Network1343Id = provider.Items[121].Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(RecordNr);
				FirstNetworkRow = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].FindLong(Network1343Id);
			}
			else
			{
				FirstNetworkRow = RecordNr;
			}

			int dialingScheme = provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(FirstNetworkRow);
			// This is an ANN Field so if the dialling scheme is not 1 then we don't need to do anything.

			if (dialingScheme == 1 && DerivedFieldID != "120.DSDBM_ANN_LEAD")
			{

				bool ANN = false;

				int FleetNumPrefixUI = provider.get_Field(DerivedFieldID).get_ValueLong(RecordNr);

				// Extract the ANN dword.
				int PrefixStart = 0;
				string PrefixValue = null;

				PrefixValue = dbItem.Fields["DSDBM_ANN_GRP_PREFIX"].get_ValueString(RecordNr);
				// Prefix text that is not numeric is converted as 0.
				if (CommonGlobals.IsNumeric(PrefixValue))
				{
					PrefixStart = Convert.ToInt32(PrefixValue);
				}
				else
				{
					PrefixStart = 0;
				}

				int Fleet = Convert.ToInt32(dbItem.Fields["DSDBM_ANN_GRP_FLEET"].get_ValueString(RecordNr));
				int UIID = dbItem.Fields["DSDBM_ANN_GRP_UIID"].get_ValueLong(RecordNr);

				// The typed value, prefix, fleet and UIID are combined into one MPT1327 ident. The
				// prefix and ident are stored, and the flag is cleared to 0.
				int FleetNumPrefix = TierSupport.gobjLocalTier.ANN.ConvertANNToMPT1327Ident(tier, FleetNumPrefixUI, PrefixStart, Fleet, UIID, FirstNetworkRow, ANN);

				provider.Items[121].Fields["DSDBM_MPT_GROUP_PREFIX"].set_ValueLong(RecordNr, PrefixStart);

				provider.Items[121].Fields["DSDBM_MPT_GROUP_IDENT"].set_ValueLong(RecordNr, FleetNumPrefix);
				// Reset the Uses Prefix/Ident Flag.
				provider.Items[121].Fields["DSDBM_MPT_GROUP_USES_PREFIX_IDENT"].set_ValueLong(RecordNr, 0);
			}
		}


		/// <summary>
		/// The reverse of SetANNFields. The stored MPT1327 prefix and ident are split into their
		/// ANN parts through ConvertMPT1327ToANN, which fills the four ref strings. The lead field
		/// writes to the radio unit fields at the network row, and other fields write to the group
		/// row of item 121.
		/// </summary>
		public  void  GetANNFields(Itier tier, string DerivedFieldID, int RecordNr)
		{
			bool ConvertingLead = false;
			string Prefix = System.String.Empty;
			string Fleet = System.String.Empty;
			string UIID = System.String.Empty;
			string Fleet1343 = System.String.Empty;

			int MPT1327Prefix = 0;
			int MPT1327Ident = 0;
			int Network1343Id = 0;
			int FirstNetworkRow = 0;

			Iprovider provider = tier.CurrentProvider;
			IdbItem dbItem = provider.Items[121];

			if (DerivedFieldID == "121.DSDBM_ANN_GRP_LEAD")
			{
				Network1343Id = dbItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(RecordNr);
				FirstNetworkRow = tier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].FindLong(Network1343Id);
			}
			else
			{
				FirstNetworkRow = RecordNr;
			}

			int diallingScheme = provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(FirstNetworkRow);
			int numbering = provider.get_Field("DSDBM_MPT_ANN_NUMBERING_MODEL").get_ValueLong(FirstNetworkRow);
			// This can be executed at various times:
			// 1. At form startup: If the Diallingscheme is 1. (However we don't have it at this point)
			// 2. After change of row. This will have been intercepted at NotifyLostFocus if validation is enabled.
			// 3. Text has been Accepted. This also will have been intercepted at NotifyLostFocus if validation is
			// enabled.
			if (diallingScheme == 1)
			{
				// For the lead, FirstNetworkRow equals RecordNr, because only the group lead field
				// triggers the search in item 106.
				if (DerivedFieldID == "120.DSDBM_ANN_LEAD")
				{
					ConvertingLead = true;
					MPT1327Prefix = provider.get_Field("115.DSDBM_MPT_FLEET_PREFIX").get_ValueLong(FirstNetworkRow);
					MPT1327Ident = provider.get_Field("120.DSDBM_MPT_RADIO_UNIT_ID").get_ValueLong(FirstNetworkRow);

					TierSupport.gobjLocalTier.ANN.ConvertMPT1327ToANN(tier, MPT1327Prefix, MPT1327Ident, numbering, ref Prefix, ref Fleet, ref Fleet1343, ref UIID, FirstNetworkRow, ConvertingLead);
					// The ref outputs map across in that order: Prefix goes to the derived field,
					// Fleet to the prefix text field, Fleet1343 to the fleet text field, and UIID
					// to the UIID field. UIID must come back as integer text, because Int32.Parse
					// throws otherwise.
					provider.get_Field(DerivedFieldID).set_ValueLong(FirstNetworkRow,  System.Convert.ToInt32(Prefix));
					provider.get_Field("DSDBM_ANN_PREFIX").set_ValueString(FirstNetworkRow, Fleet);
					provider.get_Field("DSDBM_ANN_FLEET").set_ValueString(FirstNetworkRow, Fleet1343);
					provider.get_Field("DSDBM_ANN_UIID").set_ValueLong(FirstNetworkRow, Int32.Parse(UIID));
				}
				else
				{
					ConvertingLead = false;

					MPT1327Prefix = provider.Items[121].Fields["DSDBM_MPT_GROUP_PREFIX"].get_ValueLong(RecordNr);
					MPT1327Ident = provider.Items[121].Fields["DSDBM_MPT_GROUP_IDENT"].get_ValueLong(RecordNr);

					TierSupport.gobjLocalTier.ANN.ConvertMPT1327ToANN(tier, MPT1327Prefix, MPT1327Ident, numbering, ref Prefix, ref Fleet, ref Fleet1343, ref UIID, FirstNetworkRow, ConvertingLead);
					provider.get_Field(DerivedFieldID).set_ValueLong(RecordNr, System.Convert.ToInt32(Prefix));

					dbItem.Fields["DSDBM_ANN_GRP_PREFIX"].set_ValueString(RecordNr, Fleet);

					dbItem.Fields["DSDBM_ANN_GRP_FLEET"].set_ValueString(RecordNr, Fleet1343);
					dbItem.Fields["DSDBM_ANN_GRP_UIID"].set_ValueLong(RecordNr, Int32.Parse(UIID));
				}
			}
			else
			{
				// MPT-1343 wants these ANN fields to display blank as they are not required.
				if (DerivedFieldID == "120.DSDBM_ANN_LEAD")
				{
					// Outside scheme 1, the lead's prefix text becomes empty and its fleet text
					// becomes "00". Group rows below set both to "00".
					provider.get_Field(DerivedFieldID).ResetToDefault(FirstNetworkRow);
					provider.get_Field("DSDBM_ANN_PREFIX").set_ValueString(FirstNetworkRow, string.Empty);
					provider.get_Field("DSDBM_ANN_FLEET").set_ValueString(FirstNetworkRow, "00");
					provider.get_Field("DSDBM_ANN_UIID").ResetToDefault(FirstNetworkRow);
				}
				else
				{
					provider.get_Field(DerivedFieldID).ResetToDefault(RecordNr);
					dbItem.Fields["DSDBM_ANN_GRP_PREFIX"].set_ValueString(RecordNr, "00");
					dbItem.Fields["DSDBM_ANN_GRP_FLEET"].set_ValueString(RecordNr, "00");
					dbItem.Fields["DSDBM_ANN_GRP_UIID"].ResetToDefault(RecordNr);
				}
			}
		}
		/// <summary>
		/// Thin pass-through to the MPT helper. The derived field's value is converted and stored
		/// for this record.
		/// </summary>
		public  void  SetRadioUnitID(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			TierSupport.gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(Provider, DerivedFieldID, RecordNr);
		}


		/// <summary>
		/// Thin pass-through for the read direction, filling the derived field from the stored
		/// value.
		/// </summary>
		public  void GetRadioUnitID(Iprovider Provider, string DerivedFieldID, int RecordNr)
		{
			TierSupport.gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(Provider, DerivedFieldID, RecordNr);
		}

		/// <summary>
		/// Sets defaults on the row just added to item 1221, which is taken to be its last row.
		/// Items and network IDs are read from tier.CurrentProvider, while the ANN defaults are
		/// written through the Provider argument. The method returns true in every case.
		/// </summary>
		public  bool  AddGroupAddress(Itier tier, Iprovider Provider)
		{
			int a_lngPrefixOffsetInPFix1327 = 0;
			int a_lngMaxPrefixChars = 0;
			IdbItem modelItem = tier.CurrentProvider.Items[1221];
			IdbItem pFix1327 = tier.CurrentProvider.Items[1216];
			bool ok = true;
			Iprovider provider = tier.CurrentProvider;
			int networkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			int networkTrackerId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkId);
			// This gets the added related row in the group net table with the correct ID.
			IdbField field = modelItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"];
			// Tags the new working row with the network tracker, so FormIsValid's delete-and-copy
			// treats it as belonging to this network.
			field.set_ValueLong(field.RecordCount, networkTrackerId);
			int iNextRecord = modelItem.RecordCount;

			if (Provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(networkId) == 1)
			{
				dsdbm_annNumberingModel_t numberingModel = (dsdbm_annNumberingModel_t)Provider.get_Field("DSDBM_MPT_ANN_NUMBERING_MODEL").get_ValueLong(networkId);
				// Any numbering model not listed leaves the prefix text as it was.
				switch ((dsdbm_annNumberingModel_t)numberingModel)
				{
					case dsdbm_annNumberingModel_t.dsdbm_annNumberingModel_type1:
						Provider.get_Field("DSDBM_ANN_GRP_PREFIX").set_ValueString(iNextRecord, string.Empty);
						break;
					case dsdbm_annNumberingModel_t.dsdbm_annNumberingModel_theType2:
						Provider.get_Field("DSDBM_ANN_GRP_PREFIX").set_ValueString(iNextRecord, "0");
						break;
					// ANN Converted to MPT uses 4 chars for the Prefix hence to make 4 chars use 00.
					case dsdbm_annNumberingModel_t.dsdbm_annNumberingModel_theType3:
					case dsdbm_annNumberingModel_t.dsdbm_annNumberingModel_userdefined:
						Provider.get_Field("DSDBM_ANN_GRP_PREFIX").set_ValueString(iNextRecord, "00");
						break;
				}

				// Fills the prefix offset within item 1216 through a ref argument. Only the offset
				// decides the fleet and UIID defaults below.
				TierSupport.gobjLocalTier.ANN.GetFPPMEP(tier.CurrentProvider, ref a_lngPrefixOffsetInPFix1327, ref a_lngMaxPrefixChars, pFix1327, networkId, 0, false);
				// Empty DSDBM_ANN_GRP_FLEET field if 'MPT_FLEET_PREFIX' is >0. ("MPT_FLEET_PREFIX" is set to zero (invalid value) when `ItsiEnabled' field is zero) (Tk 10393).
				if (a_lngPrefixOffsetInPFix1327 > 0)
				{
					Provider.get_Field("DSDBM_ANN_GRP_FLEET").set_ValueString(iNextRecord, "0");
					// The new row UIID must also get a default value that is valid for the WG/Fleet 0 range.
					// The originating app defaults to 900 which is our min value for W/G 0.
					Provider.get_Field("DSDBM_ANN_GRP_UIID").set_ValueLong(iNextRecord, 900);
				}
				else
				{
					Provider.get_Field("DSDBM_ANN_GRP_FLEET").set_ValueString(iNextRecord, "00");
				}
			}

			return ok;
		}

		/// <summary>
		/// Reads through the typed Torso view rather than through string field keys. Here
		/// recordNumber indexes the radio unit table directly.
		/// </summary>
		public  bool  ShouldIndividualCallMaxBeEnabled(Iprovider provider, int recordNumber)
		{
			// Disable the Max field when the Min field is zero.
			return ProviderExtensions.Torso(provider).DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber].DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI != 0;
		}

		/// <summary>
		/// Because &amp;&amp; short-circuits, a zero Min skips GroupCallFieldsEnabled and its range
		/// lookup.
		/// </summary>
		public  bool  ShouldGroupCallMaxBeEnabled(Iprovider provider, int recordNumber)
		{
			// Disable the Max field when the Min field is zero.
			return ProviderExtensions.Torso(provider).DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber].DSDBM_MPT_GROUP_CALL_MIN_UI != 0
				&& GroupCallFieldsEnabled(provider, recordNumber);
		}

		// Virtual for the unit test.
		public virtual bool GroupCallFieldsEnabled(Iprovider provider, int recordNumber)
		{
			// Under DS_5, the group fields are enabled when a matching range exists and is not 0
			// to 0. For example, 0 to 0 returns false, while 0 to 5 returns true. Other schemes
			// require a nonzero high group number.
			DSDBM_MPT_FLEET_IDENTITYRow modelRow = ProviderExtensions.Torso(provider).DSDBM_MPT_FLEET_IDENTITY[recordNumber];

			if (modelRow.DSDBM_MPT_DIALLING_SCHEME == dsdbm_diallingScheme_t.dsdbm_DS_5)
			{
				var networkFleet = GetGroupRangeForNetwork(provider, recordNumber);
				// The cast to object forces a reference comparison with null, bypassing any ==
				// operator that Range may define.
				if ((object)networkFleet == null)
				{
					return false; // The range failed to be parsed.
				}

				return (networkFleet.Min != 0 || networkFleet.Max != 0);
			}

			return modelRow.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER != 0;
		}

		/// <summary>
		/// Returns the group range from the first virtual fleet-structure row whose inclusive
		/// prefix bounds contain the fleet number prefix, or null if no row matches. For example,
		/// prefix 205 matching a row with bounds 200 to 299, low "10" and high "20" gives Range(10,
		/// 20).
		/// </summary>
		public Range<int> GetGroupRangeForNetwork(Iprovider provider, int recordNumber)
		{
			Torso torso = ProviderExtensions.Torso(provider);

			int FleetNumPrefix = torso.DSDBM_MPT_FLEET_IDENTITY[recordNumber].DSDBM_MPT_FLEET_NUMBER_PREFIX;
			DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE preFix1327 = torso.DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE;

			foreach (DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURERow vef in preFix1327)
			{
				bool prefixInRange =
					vef.DSDBM_MPT1327_PREFIX_START <= FleetNumPrefix &&
					vef.DSDBM_MPT1327_PREFIX_STOP >= FleetNumPrefix;

				if (!prefixInRange)
				{
					continue;
				}

				var lowString = vef.DSDBM_VIRTUAL_MPT1327_GRP_LOW;
				var highString = vef.DSDBM_VIRTUAL_MPT1327_GRP_HIGH;

				// An empty or null low string gives 0 to 0 without reading the high string.
				// Otherwise both must be integer text, because int.Parse throws on anything else.
				return string.IsNullOrEmpty(lowString) ? new Range<int>(0, 0) : new Range<int>(int.Parse(lowString), int.Parse(highString));
			}

			return null;
		}
	}
}
