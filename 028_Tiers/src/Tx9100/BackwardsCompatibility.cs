/*
 * Converts a configuration database held in destProvider between two specific versions of the
 * TM9000 or TP9000 layout, reading the data being converted from sourceProvider.
 * RunBackwardsCompatibility first stamps the target version number into every destination
 * partition. It then dispatches on a "source->dest" key to a step that does one of three things:
 * migrates fields, checks that the data fits the older layout (showing a message and returning
 * false if not), or does nothing. Several steps pass data to later steps through static fields of
 * the class, such as TempDB, TempSiteMembers, TempControlChannels, TempTrunkingParametersItem230,
 * the stored preamble lengths, the LSM field and the ESN information, so the calls of one
 * conversion must run in order. When blnLastBackwardsCompatibilityCall is true, the method also
 * regenerates menus and string tables for the target version and clears most of that shared state.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources;
using Types;


namespace Tiers.Tx9100
{
	internal static partial class BackwardsCompatibility
	{
		/// <summary>
		/// Returns true when the step succeeded or needed no work, and false when the pair is not
		/// handled or a check rejects the data. An early `return false` leaves before the
		/// version-dependent tail of the method, so on those paths menus and string tables are not
		/// regenerated and the shared static fields are not cleared. Steps that only assign a false
		/// result to nativeMethodResult still run the tail before returning it.
		/// </summary>
		public static bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool blnLastBackwardsCompatibilityCall)
		{
			// Starts as true, so branches that never assign it, such as the older mapping steps up
			// to 0336, report success. Later branches mostly set it explicitly.
			bool nativeMethodResult = true;
			// The partitions are read up front because some branches copy whole items between a
			// head partition of one provider and a torso partition of the other, or set a field in
			// both destination partitions.
			IdbPartition sourceProviderHeadPartition = sourceProvider.HeadPartition;
			IdbPartition sourceProviderTorsoPartition = sourceProvider.TorsoPartition;
			var destProviderHeadPartition = destProvider.HeadPartition;
			var destProviderTorsoPartition = destProvider.TorsoPartition;
			int tmpRecord;
			// Shared output buffer for every FindMatches call. Each search overwrites it, so only
			// the last search's matches are held, and only the 0349->0347 branch iterates it.
			int[] searchResult = null;
			// Takes the text after the first '.' of destKey. For "TM9000.0204", InStr returns 7,
			// Mid starts at 8 and yields "0204", and Convert.ToInt32 turns that into 204. If
			// destKey had no '.', InStr would return 0 and the whole key would be passed to
			// Convert.ToInt32, which throws FormatException for non-digit text.
			string dbVersionString = Strings.Mid(destKey, Strings.InStr(1, destKey, ".", CompareMethod.Binary) + 1);
			// Store database version:
			foreach (IdbPartition eachPartition in destProvider.colPartitions)
			{
				// Written to record 1 of item 39 in every destination partition before any step
				// runs, so each branch below works on data already labelled with the target
				// version.
				eachPartition.Items[39].Fields["Databaseversion"].set_ValueLong(1, Convert.ToInt32(dbVersionString));
			}
			// Add DB Backwards Compatiblity Start Here
			switch (sourceKey + "->" + destKey)
			{
				// The key is the two version keys joined by "->", for example
				// "TP9000.0204->TP9000.0210". Each step pairs the TM9000 and TP9000 spellings in
				// one branch, so both tiers share a conversion unless the branch tests the tier
				// name itself. Only the listed pairs are handled; any other pair falls to default
				// and fails.
				case "TM9000.0100->TM9000.0204":
				case "TP9000.0100->TP9000.0204":
				{
					// The upgrade from 0100 applies the 201 and 203 load steps in that order, then
					// maps the 3-way selector from the 203 layout to the 204 layout. The
					// 0204->0100 branch runs the opposite sequence: selector first, then 202, then
					// 200.
					OnLoadDB201(tier, sourceProvider, destProvider);
					OnLoadDB203(tier, sourceProvider, destProvider);
					Map3WaySelectorDB203To204(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0204->TM9000.0100":
				case "TP9000.0204->TP9000.0100":
				{
					Map3WaySelectorDB204To203(tier, sourceProvider, destProvider);
					OnLoadDB202(tier, sourceProvider, destProvider);
					OnLoadDB200(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0204->TM9000.0210":
				case "TP9000.0204->TP9000.0210":
				{
					// The audible indicator mapping runs before OnLoadDB101. The reverse
					// 0210->0204 step loads the default menu items into the destination before
					// OnSaveDB101.
					MapAudibleIndicatorDB204To210(tier, sourceProvider, destProvider);
					OnLoadDB101(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0210->TM9000.0204":
				case "TP9000.0210->TP9000.0204":
				{
					// LoadProviderDefaultRadioMenuItems fills the destination with defaults before
					// the save or mapping routine runs in this step and in both 0210<->0242 steps.
					LoadProviderDefaultRadioMenuItems(destProvider);
					OnSaveDB101(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0210->TM9000.0242":
				case "TP9000.0210->TP9000.0242":
				{
					LoadProviderDefaultRadioMenuItems(destProvider);
					MapDatabaseChangesDB210ToDB242(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0242->TM9000.0210":
				case "TP9000.0242->TP9000.0210":
				{
					LoadProviderDefaultRadioMenuItems(destProvider);
					MapDatabaseChangesDB242ToDB210(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0242->TM9000.0243":
				case "TP9000.0242->TP9000.0243":
				{
					// Each of these two upgrades is a single mapping call. Their reverse steps,
					// listed near the end of the switch, do nothing.
					MapDatabaseChangesDB242ToDB243(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0243->TM9000.0244":
				case "TP9000.0243->TP9000.0244":
				{
					MapDatabaseChangesDB243ToDB244(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0244->TM9000.0253":
				case "TP9000.0244->TP9000.0253":
				{
					// === Whatever comes from DB244 must be converted ===
					GPIOEnumerationsToBlue(sourceProvider, destProvider);
					// Keys
					ScrollLskKeyMenuToBlue(sourceProvider, destProvider);
					// Menu
					MenuToBlue(sourceProvider, destProvider);
					// The menu, key, scan-group, standards, trunking and band conversions read
					// sourceProvider and write destProvider. This menu update works on
					// destProvider alone, after MenuToBlue has already filled it.
					TierSupport.gobjLocalTier.Menu.APCOUpdateMenuDb244ToDb252(destProvider);
					// Keys
					TierSupport.gobjLocalTier.KeySettings.MapToBlue(sourceProvider, destProvider);
					MapEditableScanGroupsToMrBlue(sourceProvider, destProvider);
					// === Create new DB253+ specific records ===
					MapStandardsComplianceToMrBlue(sourceProvider, destProvider);
					UpdateTrunkingItems(sourceProvider, destProvider);
					MapBandsToMrBlue(tier, sourceProvider, destProvider);
					// Only the TP9000 tier resets DSDBM_SECURITY_LOCK_SETTING on record 1 of item
					// 22 to 0 and maps the selectors. TM9000 keeps whatever the earlier mappings
					// produced.
					if (tier.CurrentTierInfo.TierName == "TP9000")
					{
						destProvider.Items[22].Fields["DSDBM_SECURITY_LOCK_SETTING"].set_ValueLong(1, 0);
						MapSelectorsToMrBlue(sourceProvider, destProvider);
					}
					break;
				}
				case "TM9000.0253->TM9000.0244":
				case "TP9000.0253->TP9000.0244":
				{
					// === Whatever comes from DB253 must be converted ===
					TierSupport.gobjLocalTier.Menu.APCOUpdateMenuDbV252ToDb244(destProvider);
					// In this direction the menu update runs first, on the destination alone. In
					// the 0244->0253 step it runs after MenuToBlue.
					GPIOEnumerationsFromBlue(sourceProvider, destProvider);
					RebuildAudibleIndicatorsFromMrBlue(sourceProvider, destProvider);
					ScrollLskKeyMenuFromBlue(sourceProvider, destProvider);
					MenuFromBlue(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.KeySettings.MapFromBlue(sourceProvider, destProvider);
					// === Make dsdbmConv.head.73 at the DB244 level ===
					IdbField tmpField = destProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_TYPE"];
					// Passes 41 and then 40, each with 0, to ReplaceLong on the alpha label type
					// field of item 73, before any new records are created.
					tmpField.ReplaceLong(41, 0);
					tmpField.ReplaceLong(40, 0);
					// === Create new DB244 specific records ===
					if (tier.TierName == "TM9000")
					{
						// For TM9000 only, item 218 is padded up to MinRecords. The value
						// AddRecord returns is used as the record number. The first record gets
						// zone label ref 0 and every later one gets 1, and each position equals
						// its record number. Example: MinRecords 3 on an empty item gives records
						// 1, 2 and 3 with refs 0, 1, 1 and positions 1, 2, 3. If RecordCount
						// already meets MinRecords, nothing is added.
						IdbItem tmpItem = destProvider.Items[218];
						// Increase the number of records to the minimum
						while (!(tmpItem.RecordCount >= tmpItem.MinRecords))
						{
							tmpRecord = tmpItem.AddRecord();
							tmpItem.Fields["DSDBM_16_WAY_ZONE_LABEL_REF"].set_ValueLong(tmpRecord, (tmpRecord == 1) ? 0 : 1);
							tmpItem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(tmpRecord, tmpRecord);
						}
						// Add record 1
						IdbItem Tmp219Item = destProvider.Items[219];
						// One record is appended to item 219, but the label ref is written to
						// record 1 whatever index AddRecord returns.
						Tmp219Item.AddRecord();
						Tmp219Item.Fields["DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF"].set_ValueLong(1, 1);
					}
					MapEditableScanGroupsFromMrBlue(sourceProvider, destProvider);
					MapStandardsComplianceFromMrBlue(sourceProvider, destProvider);
					// DataCCDIPort on record 1 of item 9 is set to 1 on every downgrade to 0244,
					// whatever the source held.
					destProvider.Items[9].Fields["DataCCDIPort"].set_ValueLong(1, 1);
					if (tier.CurrentTierInfo.TierName == "TP9000")
					{
						MapSelectorsFromMrBlue(sourceProvider, destProvider);
					}
					break;
				}
				case "TM9000.0253->TM9000.0254":
				case "TP9000.0253->TP9000.0254":
				{
					TierSupport.gobjLocalTier.Menu.APCOUpdateMenuDb253ToDb254(destProvider);
					// Raises each sample time that is set but below 500 to 500. Example: 200
					// becomes 500, 0 stays 0, and 700 stays 700. The `&` operator evaluates both
					// comparisons, and each comparison reads the field again.
					if (destProvider.get_Field("BusyPrioritySampleTime_t9k").get_ValueLong(1) < 500 & destProvider.get_Field("BusyPrioritySampleTime_t9k").get_ValueLong(1) != 0)
					{
						destProvider.get_Field("BusyPrioritySampleTime_t9k").set_ValueLong(1, 500);
					}
					if (destProvider.get_Field("CapturedChanPriSampleTime_t9k").get_ValueLong(1) < 500 & destProvider.get_Field("CapturedChanPriSampleTime_t9k").get_ValueLong(1) != 0)
					{
						destProvider.get_Field("CapturedChanPriSampleTime_t9k").set_ValueLong(1, 500);
					}
					break;
				}
				case "TM9000.0254->TM9000.0253":
				case "TP9000.0254->TP9000.0253":
				{
					TierSupport.gobjLocalTier.Menu.APCOUpdateMenuDbV254ToDb253(destProvider);
					// The reverse step lowers the allowed minimum of both sample-time fields to 50
					// on the destination and leaves the stored values unchanged.
					destProvider.get_Field("BusyPrioritySampleTime_t9k").Min = 50d;
					destProvider.get_Field("CapturedChanPriSampleTime_t9k").Min = 50d;
					// CheckMaxZonesBackwardsCompatibility is given the destination, the messenger
					// and 26. If it returns false, the step fails without calling
					// SystemIDBackCompat254to253.
					if (TierSupport.gobjLocalTier.Zones.CheckMaxZonesBackwardsCompatibility(destProvider, tier.Messenger, 26))
					{
						TierSupport.gobjLocalTier.TrunkedNetwork.SystemIDBackCompat254to253(destProvider);
					}
					else
					{
						return false;
					}
					break;
				}
				case "TM9000.0254->TM9000.0255":
				case "TP9000.0254->TP9000.0255":
				{
					// Channel offsets are converted to Hz on upgrade. The downgrade converts them
					// back only after the talkgroup member check passes.
					TierSupport.gobjLocalTier.Channels.ChangeOffsetToHz(destProvider);
					break;
				}
				case "TM9000.0255->TM9000.0254":
				case "TP9000.0255->TP9000.0254":
				{
					// The talkgroup member limit is checked before the channel offsets are
					// converted back. If the check fails, a message is shown and the offsets are
					// not converted.
					if (TierSupport.gobjLocalTier.TalkGroups.CheckGroupMembersMax(destProvider))
					{
						TierSupport.gobjLocalTier.Channels.ChangeOffsetToMhz(destProvider);
					}
					else
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo16GroupMembersPerTalkgroupAnd416GroupMe, MsgBoxStyle.Exclamation);
						return false;
					}
					break;
				}
				case "TM9000.0255->TM9000.0256":
				case "TP9000.0255->TP9000.0256":
				{
					// Menu rebuild, DB255->DB256 mapping and audible indicator rebuild run in this
					// order on every 0255->0256 step.
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					MapDatabaseChangesDB255ToDB256(tier, sourceProvider, destProvider);
					RebuildAudibleIndicatorsToMrBlue(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0256->TM9000.0255":
				case "TP9000.0256->TP9000.0255":
				{
					// === Whatever comes from DB256 must be converted ===
					nativeMethodResult = MapBandsFromMrBlue(tier, sourceProvider, destProvider);
					if (!nativeMethodResult)
					{
						return nativeMethodResult;
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					break;
				}
				case "TM9000.0257->TM9000.0256":
				case "TP9000.0257->TP9000.0256":
				{
					// Two conditions reject the data. The first is more than 512 records in source
					// item 5. The second is any unit ID or call ID between 10,000,000 and
					// 16,777,215. The `|` operator runs both FindMatchesRangeLong searches even
					// when the first one matches, so searchResult ends up holding the second
					// search's result. Example: 513 records fails the first test; 512 records with
					// a unit ID of 12,000,000 fails the second.
					if (sourceProvider.Items[5].RecordCount > 512)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramOnlySupportsUpTo512ChannelsInTotaldeleteSomeChannelsToM, MsgBoxStyle.Exclamation);
						return false;
					}
					else if (sourceProvider.Items[200].Fields["DSDBM_NETWORK_APCO_UNIT_ID"].FindMatchesRangeLong(10000000, 16777215, ref searchResult) | sourceProvider.Items[204].Fields["DSDBM_APCO_CALL_ID"].FindMatchesRangeLong(10000000, 16777215, ref searchResult))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.P25RadioIdCallUnitIdOrInhibitUninhibitRxIdCannotHaveValueGreaterThan9999999ForThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					break;
				}
				case "TM9000.0260->TM9000.0257":
				case "TP9000.0260->TP9000.0257":
				{
					MapDatabaseChangesDB260ToDB257(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0257->TM9000.0260":
				case "TP9000.0257->TP9000.0260":
				{
					// Both directions between 0257 and 0260 hand the whole step to a single
					// mapping routine and report success without checking a result.
					MapDatabaseChangesDB257ToDB260(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0260->TM9000.0265":
				case "TP9000.0260->TP9000.0265":
				{
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// Keeps the source's item 214 in the static TempSiteMembers field for the
					// 0265->0266 step to copy back. Nothing here writes it to the destination.
					TempSiteMembers = sourceProvider.Items[214];
					break;
				}
				case "TM9000.0265->TM9000.0260":
				case "TP9000.0265->TP9000.0260":
				{
					// The two menu-action checks only warn, so the step continues past them. The
					// key-function and digital IO checks that follow end the step with false. The
					// menu and key checks read tier.CurrentProvider, not sourceProvider or
					// destProvider.
					if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_RADIO_OPERATIONAL_MODES, 1, uichwm_menuActionId_t.UICHWM_SYSTEM_ENFORCE_GROUP_HANGTIME, uichwm_menuActionId_t.UICHWM_ACT_ON_PREF_REPEATER))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemov, MsgBoxStyle.Exclamation);
					}
					if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_RADIO_OPERATIONAL_MODES, 1, uichwm_menuActionId_t.UICHWM_SYSTEM_ENFORCE_GROUP_HANGTIME, uichwm_menuActionId_t.UICHWM_GET_GPS_POSITION))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryGpsInfoItWillBeRemovedFromTheM, MsgBoxStyle.Exclamation);
					}
					if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_DUAL_BODY_MODE_TOGGLE) || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_SINGLE_BODY_MODE) || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_DUAL_BODY_SELECT_MODE) || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_SWITCH_ACTIVE_RADIO) || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_GPS_DISP))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingFunctionKeySettingsOfDualBodyModeSingleBodyModeDualsingleBodyModeSwitchActiveRadioGpsDisp, MsgBoxStyle.Exclamation);
						return false;
					}
					// With `||`, the search stops at the first match. A destination input
					// activation or deactivation action of 40, or an output action of 35, rejects
					// the step.
					if (destProvider.Items[55].Fields["DigitalIOInputActivationAction"].FindMatchesLong(40, ref searchResult) || destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].FindMatchesLong(40, ref searchResult))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.RepeaterIsNotSupportedAsADigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalI, MsgBoxStyle.Exclamation);
						return false;
					}
					if (destProvider.Items[56].Fields["DigitalIOOutputAction"].FindMatchesLong(35, ref searchResult))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.RadioIsMasterIsNotSupportedAsAnDigitalIoOutputActionForThisDatabaseVersionPleaseRemoveThisDigitalIoAc, MsgBoxStyle.Exclamation);
						return false;
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// Runs only after every check has passed. TrimRadioName takes the destination
					// first and the source second.
					TrimRadioName(destProvider, sourceProvider);
					break;
				}
				case "TM9000.0265->TM9000.0266":
				case "TP9000.0265->TP9000.0266":
				{
					// The contrast level is normalised before the stored site members are restored
					// and the menu is rebuilt. The 0266->0265 step only reverses the
					// normalisation.
					NormaliseConrastLevel(tier, sourceProvider, destProvider);
					// Uses the item 214 kept by the 0260->0265 step. The destination item is
					// cleared before CopyToItem, and the field is then set to null so no later
					// step can reuse it. If no 0260->0265 step stored one, the destination keeps
					// its own item 214.
					if (TempSiteMembers != null)
					{
						destProvider.ClearItemValues(214, true);
						TempSiteMembers.CopyToItem(destProvider.Items[214]);
						TempSiteMembers = null;
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					break;
				}
				case "TM9000.0266->TM9000.0265":
				case "TP9000.0266->TP9000.0265":
				{
					DeNormaliseConrastLevel(tier, sourceProvider, destProvider);
					break;
				}
				case "TM9000.0267->TM9000.0266":
				case "TP9000.0267->TP9000.0266":
				{
					// Each direction between 0266, 0267 and 0268 is one mapping routine with no
					// check. The routine's effects are the whole step.
					MapDatabaseChangesDB267ToDB266(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0266->TM9000.0267":
				case "TP9000.0266->TP9000.0267":
				{
					MapDatabaseChangesDB266ToDB267(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0268->TM9000.0267":
				case "TP9000.0268->TP9000.0267":
				{
					MapDatabaseChangesDB268ToDB267(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0267->TM9000.0268":
				case "TP9000.0267->TP9000.0268":
				{
					MapDatabaseChangesDB267ToDB268(sourceProvider, destProvider);
					break;
				}
				case "TM9000.0268->TM9000.0269":
				case "TP9000.0268->TP9000.0269":
				{
					if (sourceProvider.Items[34].Fields["DSDBM_GLOBAL_STANDARDS_COMPLIANCE"].get_ValueLong(1) == 2 & sourceProvider.Items[34].Fields["Band"].get_ValueLong(1) == 8)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AustralianComplianceStandardsAreNotAvailableForK5BandDataNotSupported, MsgBoxStyle.Exclamation);
						return false;
					}
					else
					{
						TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					}
					break;
				}
				case "TM9000.0269->TM9000.0268":
				case "TP9000.0269->TP9000.0268":
				{
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					break;
				}
				case "TM9000.0269->TM9000.0302":
				case "TP9000.0269->TP9000.0302":
				{
					IdbItem tmpItem = destProvider.Items[53];
					// In item 53, every record with CalloutType 2 and CalloutNumber 1 gets
					// CalloutRepeatInterval 200; other records are left as converted. The loop
					// uses the 1-based record numbers found throughout this method, from 1 to
					// RecordCount inclusive.
					for (tmpRecord = 1; tmpRecord <= tmpItem.RecordCount; tmpRecord++)
					{
						if (tmpItem.Fields["CalloutType"].get_ValueLong(tmpRecord) == 2 & tmpItem.Fields["CalloutNumber"].get_ValueLong(tmpRecord) == 1)
						{
							tmpItem.Fields["CalloutRepeatInterval"].set_ValueLong(tmpRecord, 200);
						}
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					break;
				}
				case "TM9000.0302->TM9000.0269":
				case "TP9000.0302->TP9000.0269":
				{
					// For TP9000, a lock-radio function key fails the step. Otherwise the security
					// lock setting is reset to 0 on record 1 of both the torso and head
					// destination partitions.
					if (tier.CurrentTierInfo.TierName == "TP9000")
					{
						// TP9000 Specific
						if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_LOCK_RADIO_FOR_PORTABLES))
						{
							tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.LockRadioForPortablesIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinuing, MsgBoxStyle.Exclamation);
							return false;
						}
						destProviderTorsoPartition.get_Field("DSDBM_SECURITY_LOCK_SETTING").set_ValueLong(1, 0);
						destProviderHeadPartition.get_Field("DSDBM_SECURITY_LOCK_SETTING").set_ValueLong(1, 0);
					}
					// FindLong returns -1 when no record matches, so any scan group with ScanType
					// 2 fails the step. The display-indicator loop reads the destination torso
					// partition after the menu rebuild and fails at the first record with value 3.
					if (sourceProvider.Items[16].Fields["ScanType"].FindLong(2) != -1)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.InzoneScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsBefo, MsgBoxStyle.Exclamation);
						return false;
					}
					else
					{
						TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
						for (int tmpCount = (1); tmpCount <= (destProviderTorsoPartition.Items[16].RecordCount); tmpCount++)
						{
							if (destProviderTorsoPartition.Items[16].Fields["ScanGroupDisplayIndicator"].get_ValueLong(tmpCount) == 3)
							{
								tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreGroupsHasTheScanGroupDisplayIndicatorSetToAlwaysGroupInfoThisIsNotSupportedInThisDatabaseVe, MsgBoxStyle.Exclamation);
								return false;
							}
						}
					}
					break;
				}
				case "TM9000.0302->TM9000.0320":
				case "TP9000.0302->TP9000.0320":
				{
					int tmpDbRecord;
					// Item 209 is cleared and rebuilt from source item 200. Each record of item
					// 200 produces four destination records, one for each
					// DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_1 to _4. All four carry the NetworkPointer
					// read from the same record number of source item 21. Example: 3 records in
					// item 200 give 12 records in item 209.
					destProvider.ClearItemValues(209, true);
					for (tmpRecord = 1; tmpRecord <= sourceProvider.Items[200].RecordCount; tmpRecord++)
					{
						tmpDbRecord = sourceProvider.Items[21].Fields["NetworkPointer"].get_ValueLong(tmpRecord);
						for (int tmpField = 1; tmpField <= 4; tmpField++)
						{
							int destRecord = destProvider.Items[209].AddRecord();
							destProvider.Items[209].Fields["DSDBM_APCO_INHIBIT_PROFILE_ID"].set_ValueLong(destRecord, tmpDbRecord);
							destProvider.Items[209].Fields["DSDBM_NETWORK_APCO_INHIBIT_SRC_ID"].set_ValueLong(destRecord, sourceProvider.Items[200].Fields["DSDBM_NETWORK_APCO_INHIBIT_SRC_ID_" + tmpField].get_ValueLong(tmpRecord));
						}
					}
					// The source provider is registered with the MDC handler before the menu
					// rebuild. Every destination item 16 record then gets MaxGroupMembers 50.
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					for (int tmpCount = (1); tmpCount <= (destProvider.Items[16].RecordCount); tmpCount++)
					{
						destProvider.Items[16].Fields["MaxGroupMembers"].set_ValueLong(tmpCount, 50);
					}
					break;
				}
				case "TM9000.0320->TM9000.0302":
				case "TP9000.0320->TP9000.0302":
				{
					// The anti-cloning and scan type 3 checks run before any mapping in this
					// branch. The DB316->DB315 mapping runs first, and DB315->DB302 runs only if
					// the first one succeeded. Either failure returns its false result.
					if (!TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForAntiCloning(tier))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AnticloningIsEnabledForThisDataYouCannotSaveOrProgramTheDataToAPreviousDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					if (sourceProvider.Items[16].Fields["Scantype"].FindLong(3) != -1)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupScanGroupsAreNotSupportedInThisDatabaseVersionSelectADifferentScanTypeForAllAffectedGroupsB, MsgBoxStyle.Exclamation);
						return false;
					}
					nativeMethodResult = MapDatabaseChangesDB316ToDB315(tier, sourceProvider, destProvider);
					if (nativeMethodResult)
					{
						nativeMethodResult = MapDatabaseChangesDB315ToDB302(tier, sourceProvider, destProvider);
					}
					if (!nativeMethodResult)
					{
						return nativeMethodResult;
					}
					IdbField tmpField = destProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_TYPE"];
					// Like the 0253->0244 step, passes 44 and 45 of the alpha label type on item
					// 73, each with 0, to ReplaceLong.
					tmpField.ReplaceLong(44, 0);
					tmpField.ReplaceLong(45, 0);
					TierSupport.gobjLocalTier.MDC.DowngradeDatabaseTo302(destKey, destProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// This function-key check runs after the MDC downgrade and the menu rebuild
					// have already changed the destination, so a false return here comes after
					// those changes.
					if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_K_DISP_BACKLIGHTING))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu, MsgBoxStyle.Exclamation);
						return false;
					}
					break;
				}
				case "TM9000.0320->TM9000.0323":
				case "TP9000.0320->TP9000.0323":
				{
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(sourceKey, sourceProvider);
					break;
				}
				case "TM9000.0323->TM9000.0320":
				case "TP9000.0323->TP9000.0320":
				{
					// The mapping result is kept in nativeMethodResult and returned at the end.
					// The two-tone downgrade calls and the tail still run when it is false.
					nativeMethodResult = MapDatabaseChangesDB323ToDB320(tier, sourceProvider, destProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.DowngradeToDatabase320(destKey, destProvider);
					break;
				}
				case "TM9000.0323->TM9000.0324":
				case "TP9000.0323->TP9000.0324":
				{
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(sourceKey, sourceProvider);
					break;
				}
				case "TM9000.0324->TM9000.0323":
				case "TP9000.0324->TP9000.0323":
				{
					// Fails on function key 226 or 227, or on a Band_T9k value of 9 in record 1 of
					// item 34. Both are read from tier.CurrentProvider.
					if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, (pcapps_functionKey_t)226) || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, (pcapps_functionKey_t)227))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CrossbandHuntForceToggleOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBefore, MsgBoxStyle.Exclamation);
						return false;
					}
					if (tier.CurrentProvider.Items[34].Fields["Band_T9k"].get_ValueLong(1) == 9)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.H4BandNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// The MDC and two-tone compliance passes run only on the final call, so an
					// intermediate step of a longer downgrade does not force them. The downgrade
					// source is registered on every call.
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.MDC.ForceDatabase347Compliance(destKey, destProvider);
					}
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(sourceKey, sourceProvider);
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.TwoToneSignalling.ForceDatabase347Compatibility(destKey, destProvider);
					}
					break;
				}
				case "TM9000.0324->TM9000.0336":
				case "TP9000.0324->TP9000.0336":
				{
					// Keeps the whole 0324 source provider and its item 232 in static fields. The
					// 0336->0324 step reads TempDB and TempControlChannels, and the 0337->0347
					// step chooses its path by whether TempDB is still set.
					TempDB = sourceProvider;
					TempControlChannels = sourceProvider.Items[232];
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(sourceKey, sourceProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0336->TM9000.0324":
				case "TP9000.0336->TP9000.0324":
				{
					// Replaces sourceProvider with the provider stored by the 0324->0336 step.
					// From here on, the OTAR timer copy, the two-tone registration and the final
					// RegenDisplayIndicators all read that stored provider. This depends on TempDB
					// and TempControlChannels having been set earlier in the same run.
					sourceProvider = TempDB;
					for (tmpRecord = 1; tmpRecord <= destProvider.Items[233].RecordCount; tmpRecord++)
					{
						// Each destination OTAR rekey timer takes the stored KIND3 response timer,
						// raised to at least 20. Example: 15 becomes 20, 20 stays 20, and 45 stays
						// 45. Records are matched by number up to the destination's RecordCount.
						destProvider.Items[233].Fields["DSDBM_APCO_OTAR_REKEY_TIMER"].set_ValueLong(tmpRecord, sourceProvider.Items[233].Fields["DSDBM_APCO_OTAR_KIND3_RSP_TIMER"].get_ValueLong(tmpRecord) <= 20 ? 20 : sourceProvider.Items[233].Fields["DSDBM_APCO_OTAR_KIND3_RSP_TIMER"].get_ValueLong(tmpRecord));
					}
					TempDB = null;
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// The stored item 232 overwrites the destination control channels, and the
					// field is then set to null.
					TempControlChannels.CopyToItemOverwrite(destProvider.Items[232]);
					TempControlChannels = null;
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.MDC.ForceDatabase347Compliance(destKey, destProvider);
					}
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(sourceKey, sourceProvider);
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.TwoToneSignalling.ForceDatabase347Compatibility(destKey, destProvider);
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0336->TM9000.0337":
				case "TP9000.0336->TP9000.0337":
				{
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(sourceKey, sourceProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0337->TM9000.0336":
				case "TP9000.0337->TP9000.0336":
				{
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.MDC.ForceDatabase347Compliance(destKey, destProvider);
					}
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(sourceKey, sourceProvider);
					if (blnLastBackwardsCompatibilityCall)
					{
						// Here, as in 0347->0337, the two-tone pass calls
						// ForceDatabase320Compatibility while the MDC pass calls
						// ForceDatabase347Compliance. The 0324->0323 and 0336->0324 steps call
						// ForceDatabase347Compatibility instead.
						TierSupport.gobjLocalTier.TwoToneSignalling.ForceDatabase320Compatibility(destKey, destProvider);
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0337->TM9000.0347":
				case "TP9000.0337->TP9000.0347":
				{
					// There are two paths. TempDB is null on a plain upgrade and non-null when an
					// earlier 0347->0337 or 0324->0336 step stored a provider in this run. The
					// null path computes the tamper checks and keeps source item 230 for the
					// 0349->0352 step. The stored path restores the control channels and OTAR
					// timers from the stored provider and switches sourceProvider to it.
					if (TempDB == null)
					{
						string tmpAntiTamper = destProvider.SerialNumber.ToString();
						for (tmpRecord = 1; tmpRecord <= destProvider.Items[230].RecordCount; tmpRecord++)
						{
							// The tamper-check input is the record's DSDBM_ANTI_CLONING_ENABLED
							// value followed by the destination serial number as text. Example:
							// value 1 and serial 12345 give "112345". That string goes through
							// tier.Messenger.TEAEncryptString, and the result is stored in
							// DSDBM_DATA_TAMPER_CHECK.
							string dataToEncrypt = destProvider.Items[230].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(tmpRecord) + tmpAntiTamper;
							destProvider.Items[230].Fields["DSDBM_DATA_TAMPER_CHECK"].set_ValueString(tmpRecord, tier.Messenger.TEAEncryptString(dataToEncrypt, "", true));
						}
						// Packet data link roaming is set to 0 on every destination item 200
						// record; the other path does the same.
						for (int tmpCount = (1); tmpCount <= (destProvider.Items[200].RecordCount); tmpCount++)
						{
							destProvider.Items[200].Fields["DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING"].set_ValueLong(tmpCount, 0);
						}
						TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
						TempTrunkingParametersItem230 = sourceProvider.Items[230];
					}
					else
					{
						// Item 232 is taken before TempDB is cleared and is written into the
						// destination later, by the 0347->0349 step. The OTAR copy reverses the
						// 0336->0324 step: the KIND3 response timers take the stored rekey timer
						// values unchanged.
						TempControlChannels = TempDB.Items[232];
						sourceProvider = TempDB;
						TempDB = null;
						for (tmpRecord = 1; tmpRecord <= destProvider.Items[233].RecordCount; tmpRecord++)
						{
							destProvider.Items[233].Fields["DSDBM_APCO_OTAR_KIND3_RSP_TIMER"].set_ValueLong(tmpRecord, sourceProvider.Items[233].Fields["DSDBM_APCO_OTAR_REKEY_TIMER"].get_ValueLong(tmpRecord));
						}
						for (int tmpCount = (1); tmpCount <= (destProvider.Items[200].RecordCount); tmpCount++)
						{
							destProvider.Items[200].Fields["DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING"].set_ValueLong(tmpCount, 0);
						}
					}
					// After either path the menu is rebuilt (a second time on the null path). The
					// MDC and two-tone upgrades to 347 then run with whichever provider
					// sourceProvider now refers to.
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					TierSupport.gobjLocalTier.MDC.RegisterUpgradeSourceProvider(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.MDC.UpgradeDatabaseTo347(destKey, destProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterUpgradeSource(sourceKey, sourceProvider);
					TierSupport.gobjLocalTier.TwoToneSignalling.UpgradeToDatabase347(destKey, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0347->TM9000.0337":
				case "TP9000.0347->TP9000.0337":
				{
					// The replacement runs only if some alpha label type equals 47. In that case
					// 48 and 47 are each passed with 0 to ReplaceLong. The provider is then kept
					// in TempDB, so a following 0337->0347 step takes the stored path.
					if (destProvider.Items[73].FindMatchesLong("DSDBM_ALPHA_LABEL_TYPE", 47, ref searchResult))
					{
						destProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_TYPE"].ReplaceLong(48, 0);
						destProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_TYPE"].ReplaceLong(47, 0);
					}
					TempDB = sourceProvider;
					TierSupport.gobjLocalTier.MDC.RegisterDowngradeSourceProvider(sourceKey, sourceProvider);
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.MDC.ForceDatabase347Compliance(destKey, destProvider);
					}
					TierSupport.gobjLocalTier.TwoToneSignalling.RegisterDowngradeSource(sourceKey, sourceProvider);
					if (blnLastBackwardsCompatibilityCall)
					{
						TierSupport.gobjLocalTier.TwoToneSignalling.ForceDatabase320Compatibility(destKey, destProvider);
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0347->TM9000.0349":
				case "TP9000.0347->TP9000.0349":
				{
					// Uses the TempControlChannels kept by a 0337->0347 or 0349->0347 step. If
					// none was kept, item 232 stays as converted.
					if (TempControlChannels != null)
					{
						TempControlChannels.CopyToItemOverwrite(destProvider.Items[232]);
						TempControlChannels = null;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0349->TM9000.0347":
				case "TP9000.0349->TP9000.0347":
				{
					// For each source item 200 record with modulation type 3, the same record
					// number is used to index item 230. The system and WACN hex IDs come from
					// tier.CurrentProvider, and the anti-cloning flag comes from sourceProvider.
					// An enabled profile fails the step unless tier.Messenger reports a valid
					// trunking key for that pair of IDs. Item 232 is then kept for a later
					// 0347->0349 step.
					if (sourceProvider.Items[200].FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", 3, ref searchResult))
					{
						foreach (int tmpTakRecord in searchResult)
						{
							string tmpSystemTakString = tier.CurrentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(tmpTakRecord);
							string tmpWacnTakString = tier.CurrentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(tmpTakRecord);
							if (sourceProvider.Items[230].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(tmpTakRecord) == 1 & !(tier.Messenger.IsValidTrunkingKeyConnected(tmpSystemTakString, tmpWacnTakString)))
							{
								tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ToSaveProtectedTrunkingProfileToPreviousDatabaseVersionsYouNeedToHaveValidSystemKeyFiles, MsgBoxStyle.Exclamation);
								return false;
							}
						}
					}
					TempControlChannels = sourceProvider.Items[232];
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0349->TM9000.0352":
				case "TP9000.0349->TP9000.0352":
				{
					// Restores the item 230 saved by the null path of the 0337->0347 step,
					// overwriting the destination's converted item.
					if (TempTrunkingParametersItem230 != null)
					{
						TempTrunkingParametersItem230.CopyToItemOverwrite(destProvider.Items[230]);
						TempTrunkingParametersItem230 = null;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0352->TM9000.0349":
				case "TP9000.0352->TP9000.0349":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0352->TM9000.0353":
				case "TP9000.0352->TP9000.0353":
				{
					// Scan suppression is set on the destination only when going up to 0353. The
					// 0353->0352 step does nothing.
					TierSupport.gobjLocalTier.ChannelProfile.SetScanSuppression(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0353->TM9000.0352":
				case "TP9000.0353->TP9000.0352":
				case "TM9000.0353->TM9000.0354":
				case "TP9000.0353->TP9000.0354":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0354->TM9000.0353":
				case "TP9000.0354->TP9000.0353":
				{
					// A startup setting of 3 in the source becomes 0 in the destination; other
					// values are left as converted.
					if (sourceProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].get_ValueLong(1) == 3)
					{
						destProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(1, 0);
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0354->TM9000.0356":
				case "TP9000.0354->TP9000.0356":
				{
					TierSupport.gobjLocalTier.MDC.EnsureMDCStunReceiveAckSequencesValid(destProvider.Items[147]);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0356->TM9000.0354":
				case "TP9000.0356->TP9000.0354":
				{
					// BRF TPA #14788
					if (sourceProvider.Items[210].Fields["DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT"].get_ValueLong(1) == 1)
					{
						// Only when infrastructure failsoft is enabled in record 1 of source item
						// 210 is value 1 of the destination talkgroup fallback field passed with 0
						// to ReplaceLong.
						destProvider.Items[202].Fields["DSDBM_TALKGROUP_FALLBACK_ENABLE"].ReplaceLong(1, 0);
					}
					// MDC stun receive ack sequences are removed from destination item 147 here.
					// They are checked by EnsureMDCStunReceiveAckSequencesValid on the 0354->0356
					// and 0358->0398 steps.
					TierSupport.gobjLocalTier.MDC.RemoveMDCStunReceiveAckSequences(destProvider.Items[147]);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0356->TM9000.0357":
				case "TP9000.0356->TP9000.0357":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0357->TM9000.0356":
				case "TP9000.0357->TP9000.0356":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0357->TM9000.0358":
				case "TP9000.0357->TP9000.0358":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0358->TM9000.0357":
				case "TP9000.0358->TP9000.0357":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0358->TM9000.0398":
				case "TP9000.0358->TP9000.0398":
				{
					// Item 223 of the source head partition is copied into item 215 of the
					// destination torso partition; the 0398->0358 step copies it back the other
					// way. The preamble lengths and the enhanced LSM field are then stored in
					// static fields, where they stay until a Load call or the final cleanup.
					sourceProviderHeadPartition.Items[223].CopyToItem(destProviderTorsoPartition.Items[215]);
					Tiers.T8200.modCommonBackwardsCompatiblity.RemovePublicAddressFromKeySettings(destProvider);
					Tiers.T8200.modCommonBackwardsCompatiblity.RemovePublicAddressFromProgIO(destProvider);
					TierSupport.gobjLocalTier.MDC.EnsureMDCStunReceiveAckSequencesValid(destProvider.Items[147]);
					TierSupport.gobjLocalTier.Menu.UpdateMenuForDbV385To389(destProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					StoreTrunkedPreambleLengths(sourceProvider);
					StoreEnhancedLSMField(sourceProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0398->TM9000.0358":
				case "TP9000.0398->TP9000.0358":
				{
					// Any enabled MDC1200 inhibit or uninhibit in destination item 146 fails the
					// step before anything is copied. The later checks read item 83 of the source
					// head partition: a quick access menu of 0 or an LSK access menu of 18 fails
					// the step, after the menu has already been rebuilt.
					if (destProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_INHIBIT_ENABLE", 1, ref searchResult) || destProvider.Items[146].FindMatchesLong("DSDBM_MDC1200_UNINHIBIT_ENABLE", 1, ref searchResult))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MDCInhibitUnInhibitNotSupported, MsgBoxStyle.Exclamation);
						return false;
					}
					sourceProviderTorsoPartition.Items[215].CopyToItem(destProviderHeadPartition.Items[223]);
					TierSupport.gobjLocalTier.Menu.UpdateMenuForDbV389To385(destProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, (pcapps_functionKey_t)36))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PaSpeakerToggleIsntASupportedFunctionKeyActionInThisDatabaseVersionChangeTheFunctionKeyAssignedThisA, MsgBoxStyle.Exclamation);
						return false;
					}
					if (sourceProviderHeadPartition.Items[83].Fields["DSDBM_CONV_QUICK_ACCESS_MENU"].get_ValueLong(1) == 0)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ChannelsMenuActionIsntSupportedOnTheScrollKeysInThisDatabaseVersionChangeTheScrollKeysActionToAnothe, MsgBoxStyle.Exclamation);
						return false;
					}
					if (sourceProviderHeadPartition.Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == 18)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.LockunlockKeypadIsntSupportedOnTheLeftSelectionKeyInThisDatabaseVersionChangeTheLeftSelectionKeyActi, MsgBoxStyle.Exclamation);
						return false;
					}
					// Bug 22741
					LoadTrunkedPreambleLengths(destProvider);
					// Both Load calls write into the destination the values that earlier Store
					// calls in this run kept in the static fields.
					LoadEnhancedLSMField(destProvider);
					// Bug 22758
					if (!TierSupport.gobjLocalTier.Menu.ValidateMenuItemNotAssigned(tier.CurrentProvider, tier.Messenger, (uichwm_menuActionId_t)154))
					{
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0398->TM9000.0399":
				case "TP9000.0398->TP9000.0399":
				{
					// The meaning of location services is switched on this upgrade and again on
					// the 0399->0398 downgrade. On the downgrade it is switched only after
					// ValidateGpsSerialPort399To398 succeeds.
					TierSupport.gobjLocalTier.GPS.SwitchMeaningOfLocationServices(destProvider);
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityValidateEmergencyCallout(destProvider);
					TierSupport.gobjLocalTier.KeySettings.SetKeypadLockOnRskBackardCompatibility(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0399->TM9000.0398":
				case "TP9000.0399->TP9000.0398":
				{
					// A failed validation becomes the step result without an early return, so the
					// tail still runs.
					nativeMethodResult = TierSupport.gobjLocalTier.GPS.ValidateGpsSerialPort399To398(tier);
					if (nativeMethodResult)
					{
						TierSupport.gobjLocalTier.GPS.SwitchMeaningOfLocationServices(destProvider);
					}
					break;
				}
				case "TM9000.0399->TM9000.0400":
				case "TP9000.0399->TP9000.0400":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0400->TM9000.0399":
				case "TP9000.0400->TP9000.0399":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0400->TM9000.0401":
				case "TP9000.0400->TP9000.0401":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0401->TM9000.0400":
				case "TP9000.0401->TP9000.0400":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0401->TM9000.0403":
				case "TP9000.0401->TP9000.0403":
				{
					// Task log entries are cleared in both directions between 0401 and 0403.
					TierSupport.gobjLocalTier.DatabaseLog.ClearTaskLogEntries(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0403->TM9000.0401":
				case "TP9000.0403->TP9000.0401":
				{
					TierSupport.gobjLocalTier.DatabaseLog.ClearTaskLogEntries(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0403->TM9000.0407":
				case "TP9000.0403->TP9000.0407":
				{
					// Starts at record 2, so source item 200 record 1 adds nothing. Each later
					// record adds one empty record to item 237 and one record to item 238 carrying
					// its NetworkPointer. Example: 4 records in item 200 give 3 new records in
					// each item.
					for (tmpRecord = 2; tmpRecord <= sourceProvider.Items[200].RecordCount; tmpRecord++)
					{
						destProvider.Items[237].AddRecord();
						int destRecord = destProvider.Items[238].AddRecord();
						int tmpDbRecord = sourceProvider.Items[21].Fields["NetworkPointer"].get_ValueLong(tmpRecord);
						destProvider.Items[238].Fields["DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"].set_ValueLong(destRecord, tmpDbRecord);
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0407->TM9000.0403":
				case "TP9000.0407->TP9000.0403":
				{
					// Control channel and site list limits are checked on the source first, and
					// each returns its false result. The menu-action check only warns, while
					// function key 38 or digital IO action 49 fails the step. The `|` operator
					// runs both digital IO searches.
					nativeMethodResult = TierSupport.gobjLocalTier.ChannelProfile.CheckControlChannelLimitsForDb403(tier, sourceProvider);
					if (!nativeMethodResult)
					{
						return nativeMethodResult;
					}
					nativeMethodResult = TierSupport.gobjLocalTier.SiteLists.CheckSiteListLimitsForDb403(tier, sourceProvider);
					if (!nativeMethodResult)
					{
						return nativeMethodResult;
					}
					if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, (dsdbm_items_head)1004, 1, (uichwm_menuActionId_t)107, (uichwm_menuActionId_t)156))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDatabaseVersionYouAreTryingToSaveOrProgramDoesNotSupportTheMenuEntryRepeaterItWillBeRemovedFromTh, MsgBoxStyle.Exclamation);
					}
					if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, (pcapps_functionKey_t)38))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheFunctionKeyActionActivateRepeaterisNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeCo, MsgBoxStyle.Exclamation);
						return false;
					}
					if (destProvider.Items[55].Fields["DigitalIOInputActivationAction"].FindMatchesLong(49, ref searchResult) | destProvider.Items[55].Fields["DigitalIOInputDeactivationAction"].FindMatchesLong(49, ref searchResult))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterIsNotSupportedAsAnDigitalIoInputActionForThisDatabaseVersionPleaseRemoveThisDigitalIo, MsgBoxStyle.Exclamation);
						return false;
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0407->TM9000.0408":
				case "TP9000.0407->TP9000.0408":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0408->TM9000.0407":
				case "TP9000.0408->TP9000.0407":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0408->TM9000.0412":
				case "TP9000.0408->TP9000.0412":
				{
					// Previously stored preamble lengths are written back before the anti-tamper
					// update. That update can fail and end the step after the destination has
					// already changed.
					LoadTrunkedPreambleLengths(destProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					// No need to continue if not successful.
					if (!(TierSupport.gobjLocalTier.TrunkedNetwork.AppendKeyTypeToAntiTamperField(destProvider, tier.Messenger)))
					{
						return false;
					}
					TierSupport.gobjLocalTier.NetworkAddressTranslation.CopyMDPToMDT(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0412->TM9000.0408":
				case "TP9000.0412->TP9000.0408":
				{
					// The preamble lengths are stored before the LSK check, so they stay kept even
					// if the step then fails. The check rejects an LSK access menu value of 19.
					StoreTrunkedPreambleLengths(sourceProvider);
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					if (sourceProviderHeadPartition.Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == 19)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterIsNotSupportedOnLSKInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					// Can't fail past this point
					TierSupport.gobjLocalTier.TrunkedNetwork.RemoveKeyTypeFromAntiTamperField(destProvider, tier.Messenger);
					TierSupport.gobjLocalTier.NetworkAddressTranslation.CopyMDTToMDP(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0412->TM9000.0413":
				case "TP9000.0412->TP9000.0413":
				{
					// Emergency cycling is converted to post-emergency on the upgrade. The
					// 0413->0412 step converts it back.
					TierSupport.gobjLocalTier.Emergency.ConvertCyclingToPostEmergency(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0413->TM9000.0412":
				case "TP9000.0413->TP9000.0412":
				{
					TierSupport.gobjLocalTier.Emergency.ConvertPostEmergencyToCycling(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0413->TM9000.0414":
				case "TP9000.0413->TP9000.0414":
				{
					LoadEnhancedLSMField(destProvider);
					// BRF TPA #16218
					TierSupport.gobjLocalTier.KeySettings.CorrectFaultySelectorOptions413(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0414->TM9000.0413":
				case "TP9000.0414->TP9000.0413":
				{
					// The LSM field is stored before the check. Items.Exists guards the read
					// because item 220 may be absent, and a selector assignment of 5 fails the
					// step.
					StoreEnhancedLSMField(sourceProvider);
					// BRF TPA #17600
					if (sourceProvider.Items.Exists(220) && sourceProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == 5)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ScanningNotSupportedOn3WaySelectorInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0414->TM9000.0415":
				case "TP9000.0414->TP9000.0415":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0415->TM9000.0414":
				case "TP9000.0415->TP9000.0414":
				{
					if (sourceProvider.Items[9].Fields["DSDBM_DATA_FFSK_BAUD_RATE"].get_ValueLong(1) == 2)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Ffsk2400BaudNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0415->TM9000.0416":
				case "TP9000.0415->TP9000.0416":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0416->TM9000.0415":
				case "TP9000.0416->TP9000.0415":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0416->TM9000.0418":
				case "TP9000.0416->TP9000.0418":
				{
					// When the two PTTPriority records hold the same value, record 1 is set to 2
					// and record 2 to 1; different values are left alone. Example: 1 and 1 become
					// 2 and 1.
					if (sourceProvider.Items[25].Fields["PTTPriority"].get_ValueLong(1) == sourceProvider.Items[25].Fields["PTTPriority"].get_ValueLong(2))
					{
						destProvider.Items[25].Fields["PTTPriority"].set_ValueLong(1, 2);
						destProvider.Items[25].Fields["PTTPriority"].set_ValueLong(2, 1);
					}
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					TierSupport.gobjLocalTier.AlphaLabelUtil.SyncroniseGlobalListPointerCount(destProvider);
					// Sets a flag that only the final call acts on: the tail generates crossband
					// control channel labels and then resets the flag.
					_generateCrossbandControlChannelLabels = true;
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0418->TM9000.0416":
				case "TP9000.0418->TP9000.0416":
				{
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					if (sourceProvider.Items.Exists(220) && sourceProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == 6)
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.NetworkRepeaterModeLockNotSupportedByThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0418->TM9000.0419":
				case "TP9000.0418->TP9000.0419":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0419->TM9000.0418":
				case "TP9000.0419->TP9000.0418":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0419->TM9000.0422":
				case "TP9000.0419->TP9000.0422":
				{
					// GPS port, key position and dynamic regrouping repairs run in this order on
					// the upgrade. The reverse step checks zones and then checks the position
					// checkboxes.
					TierSupport.gobjLocalTier.SerialPortSettings.FixInvalidGpsPortAssignment(tier.Messenger, sourceProvider, destProvider);
					TierSupport.gobjLocalTier.KeySettings.ClearEnabledOnPositionCheckboxes(destProvider);
					TierSupport.gobjLocalTier.TrunkedNetwork.FixDynamicRegroupingChannelsForTrunkingNetwork(tier.Messenger, sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0422->TM9000.0419":
				case "TP9000.0422->TP9000.0419":
				{
					// Unlike the 0254->0253 step, this zone check is given sourceProvider and 30.
					if (!(TierSupport.gobjLocalTier.Zones.CheckMaxZonesBackwardsCompatibility(sourceProvider, tier.Messenger, 30)))
					{
						return false;
					}
					else
					{
						TierSupport.gobjLocalTier.KeySettings.EnsureEnabledOnPositionCheckboxesValid(destProvider);
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0422->TM9000.0423":
				case "TP9000.0422->TP9000.0423":
				{
					// Internal options audio is enabled on the destination during the upgrade,
					// with no check.
					TierSupport.gobjLocalTier.Audio.EnableInternalOptionsAudioOnBackwardsCompatibility(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0423->TM9000.0422":
				case "TP9000.0423->TP9000.0422":
				{
					// Warns and rebuilds the menu when the action is enabled, but never fails the
					// step.
					if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, (dsdbm_items_head)1004, 1, (uichwm_menuActionId_t)107, (uichwm_menuActionId_t)202))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SwitchRadioMenuItemNotSupported, MsgBoxStyle.Exclamation);
						TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0423->TM9000.0427":
				case "TP9000.0423->TP9000.0427":
				{
					// Both directions between 0423 and 0427 use the shared T8200 routines to copy
					// the 16-way selector fields between the old and new layouts.
					Tiers.T8200.modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsOldToNew(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0427->TM9000.0423":
				case "TP9000.0427->TP9000.0423":
				{
					Tiers.T8200.modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsNewToOld(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0433->TM9000.0427":
				case "TP9000.0433->TP9000.0427":
				{
					// Unsupported ICMP fields only cause a warning. The function key, talkgroup
					// scan group and CCDI PPP checks each fail the step; the last of these runs
					// after the tap configuration has already been added to the destination.
					TierSupport.gobjLocalTier.Data.WarnAboutUnsupportedIcmpFields(tier.Messenger, sourceProvider);
					if (!(TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcapps_K_REC_UPD_TRIGGER)))
					{
						return false;
					}
					if (TierSupport.gobjLocalTier.ScanGroups.ConventionalMembersInTalkgroupScanGroups(tier.CurrentProvider))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupScanGroupsCannotContainConventionalMembersInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					TierSupport.gobjLocalTier.PTT.BackwardsCompatibilityAddSrcTapConfig4(destProvider);
					if (!TierSupport.gobjLocalTier.SerialPortSettings.ValidateCcdiPpp(tier, destProvider))
					{
						return false;
					}
					Tiers.T8200.modCommonBackwardsCompatiblity.ReverseBirdieKillerFieldRenaming(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0427->TM9000.0433":
				case "TP9000.0427->TP9000.0433":
				{
					// Economy mode is reset only when item 211 exists in the destination.
					if (destProvider.Items.Exists(211))
					{
						destProvider.Items[211].Fields["DSDBM_ECONOMY_MODE_ENABLED"].set_ValueLong(1, 0);
					}
					Tiers.T8200.modCommonBackwardsCompatiblity.AccommodateBirdieKillerFieldRenaming(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.PTT.BackwardsCompatibilityRemoveSrcTapConfig4(destProvider);
					TierSupport.gobjLocalTier.PatchKeys.ReassessPatchKeySettings(tier);
					TierSupport.gobjLocalTier.SiteLists.RepairSiteListAssignment(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0439->TM9000.0433":
				case "TP9000.0439->TP9000.0433":
				{
					if (TierSupport.gobjLocalTier.ScanGroups.VoteGroupsInScanGroups(tier.CurrentProvider, false))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.VoteGroupsInScanGroupsInThisDatabaseVersion, MsgBoxStyle.Exclamation);
						return false;
					}
					// The step's result is whatever NotifyTrunkedInZoneScanning returns, and the
					// tail runs either way.
					nativeMethodResult = TierSupport.gobjLocalTier.ScanGroups.NotifyTrunkedInZoneScanning(sourceProvider, tier.Messenger);
					break;
				}
				case "TM9000.0433->TM9000.0439":
				case "TP9000.0433->TP9000.0439":
				{
					// Missing repeater network records are repaired before empty channel profile
					// labels are filled in.
					TierSupport.gobjLocalTier.RepeaterNetwork.RepairMissingRecords(destProvider, tier.Messenger);
					TierSupport.gobjLocalTier.ChannelProfile.PopulateEmptyChannelProfileLabels(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0451->TM9000.0439":
				case "TP9000.0451->TP9000.0439":
				{
					// The same helper is used for both directions between 0439 and 0451, with the
					// two field names given in opposite order.
					TierSupport.gobjLocalTier.BackwardsCompatibility.CopyIntegerField(sourceProvider, destProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_GLOBAL_SYSTEM_PARAMETERS, "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN", "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING");
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0439->TM9000.0451":
				case "TP9000.0439->TP9000.0451":
				{
					TierSupport.gobjLocalTier.BackwardsCompatibility.CopyIntegerField(sourceProvider, destProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_GLOBAL_SYSTEM_PARAMETERS, "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING", "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN");
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0452->TM9000.0451":
				case "TP9000.0452->TP9000.0451":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0451->TM9000.0452":
				case "TP9000.0451->TP9000.0452":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0453->TM9000.0452":
				case "TP9000.0453->TP9000.0452":
				{
					if (!TierSupport.gobjLocalTier.TrunkedNetwork.CheckHuntThresholdRangeForDb452(sourceProvider, tier.Messenger))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0452->TM9000.0453":
				case "TP9000.0452->TP9000.0453":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0454->TM9000.0453":
				case "TP9000.0454->TP9000.0453":
				{
					// ESN information is stored from the source on 0453->0454 and 0457->0456, and
					// written into the destination on 0454->0453 and 0456->0457. The final call
					// clears it.
					TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0453->TM9000.0454":
				{
					// The TM9000 and TP9000 keys have separate branches for this step because only
					// TP9000 also converts stealth lone-worker emergency types.
					TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
					nativeMethodResult = true;
					break;
				}
				case "TP9000.0453->TP9000.0454":
				{
					TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
					TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0456->TM9000.0454":
				case "TP9000.0456->TP9000.0454":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0454->TM9000.0456":
				case "TP9000.0454->TP9000.0456":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0457->TM9000.0456":
				case "TP9000.0457->TP9000.0456":
				{
					TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0456->TM9000.0457":
				case "TP9000.0456->TP9000.0457":
				{
					TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0459->TM9000.0457":
				case "TP9000.0459->TP9000.0457":
				{
					// A false from CheckFieldWithinPreviousDbRange ends the step at once, skipping
					// the tail.
					if (!(TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_KEYTONE_EDITABLE_PARAMETERS, "TxDurationTimer", tier.Messenger)))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0457->TM9000.0459":
				case "TP9000.0457->TP9000.0459":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0460->TM9000.0459":
				case "TP9000.0460->TP9000.0459":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0459->TM9000.0460":
				case "TP9000.0459->TP9000.0460":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0462->TM9000.0460":
				case "TP9000.0462->TP9000.0460":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0460->TM9000.0462":
				case "TP9000.0460->TP9000.0462":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0463->TM9000.0462":
				case "TP9000.0463->TP9000.0462":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0462->TM9000.0463":
				case "TP9000.0462->TP9000.0463":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0464->TM9000.0463":
				case "TP9000.0464->TP9000.0463":
				{
					// Both directions between 0463 and 0464 convert the DCA setting between a
					// dropdown and checkboxes, reading the source and writing the destination.
					TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0463->TM9000.0464":
				case "TP9000.0463->TP9000.0464":
				{
					TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0466->TM9000.0464":
				case "TP9000.0466->TP9000.0464":
				{
					// BRF 87122 - Cannot save to previous version where "Show Channel Group Number" was enabled
					nativeMethodResult = TierSupport.gobjLocalTier.Channels.ValidateShowChannelGroupNumberNotEnabled(tier);
					break;
				}
				case "TM9000.0464->TM9000.0466":
				case "TP9000.0464->TP9000.0466":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0468->TM9000.0466":
				case "TP9000.0468->TP9000.0466":
				{
					if (!(TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, (dsdbm_items_main)69, "GpsConnectionTimeout", tier.Messenger)))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0466->TM9000.0468":
				case "TP9000.0466->TP9000.0468":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0472->TM9000.0468":
				case "TP9000.0472->TP9000.0468":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0468->TM9000.0472":
				case "TP9000.0468->TP9000.0472":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0473->TM9000.0472":
				case "TP9000.0473->TP9000.0472":
				{
					// The tone check's result is used as the step result without an early return.
					nativeMethodResult = TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, tier.Messenger);
					break;
				}
				case "TM9000.0472->TM9000.0473":
				case "TP9000.0472->TP9000.0473":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0474->TM9000.0473":
				case "TP9000.0474->TP9000.0473":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0473->TM9000.0474":
				case "TP9000.0473->TP9000.0474":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0476->TM9000.0474":
				case "TP9000.0476->TP9000.0474":
				{
					// The enum check result on DSDBM_CONV_QUICK_ACCESS_MENU becomes the step
					// result, and the tail runs either way.
					nativeMethodResult = TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU");
					break;
				}
				case "TM9000.0474->TM9000.0476":
				case "TP9000.0474->TP9000.0476":
				{
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilitySetPayloadFieldValues(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0477->TM9000.0476":
				case "TP9000.0477->TP9000.0476":
				{
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesToApco(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0476->TM9000.0477":
				case "TP9000.0476->TP9000.0477":
				{
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesFromApco(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0478->TM9000.0477":
				case "TP9000.0478->TP9000.0477":
				{
					// Both GPS checks read tier.CurrentProvider, and `||` skips the second when
					// the first fails. The location-reporting flag is read from the destination's
					// raw menu before the downgrade call uses it.
					if (!TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityCheckForMultipleReportingFormats(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile) || !TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile))
					{
						return false;
					}
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilitySetGartenoSdmAvl(tier.CurrentProvider, sourceProvider, destProvider, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile);
					bool locationReportingWasEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_GPS_LOCATION_TRACKING);
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityDowngradeLocationReportingForManualResponse(destProvider, locationReportingWasEnabled);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0477->TM9000.0478":
				case "TP9000.0477->TP9000.0478":
				{
					// The flag is read before the upgrade and format calls, and both of those run
					// before item 74 is emptied.
					bool locationReportingWasEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_GPS_LOCATION_TRACKING);
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityUpgradeLocationReportingForManualResponse(destProvider, locationReportingWasEnabled);
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilitySetGpsReportingFormat(destProvider);
					destProvider.Items[74].EmptyItem(true); // Remove GPS Section
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0479->TM9000.0478":
				case "TP9000.0479->TP9000.0478":
				{
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateToApco(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsBackwards(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0478->TM9000.0479":
				case "TP9000.0478->TP9000.0479":
				{
					TierSupport.gobjLocalTier.DTMF.BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider, destProvider, tier.Messenger);
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateFromApco(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsForwards(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0480->TM9000.0479":
				case "TP9000.0480->TP9000.0479":
				{
					if (!(TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.kUicmauVoteTimeout, uicmau_audibleIndicatorIdList_t.kUicmauGroupVoteAlert)))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0479->TM9000.0480":
				case "TP9000.0479->TP9000.0480":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0484->TM9000.0480":
				case "TP9000.0484->TP9000.0480":
				{
					if (!TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityCheckDistanceSpeedRecords(sourceProvider, tier.Messenger) || !TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, tier.Messenger) || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, (dsdbm_items_head)70, "DSDBM_GPS_DISPLAY_OPTION"))
					{
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0480->TM9000.0484":
				case "TP9000.0480->TP9000.0484":
				{
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityUpgradeSquelchDetectType(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0488->TM9000.0484":
				case "TP9000.0488->TP9000.0484":
				{
					// With `&&`, the report trigger check runs only if the control channel list
					// conversion succeeded, and that conversion writes to the destination before
					// the check. Either false ends the step.
					if (!(TierSupport.gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(sourceProvider, destProvider, tier.Messenger) && TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, tier.Messenger)))
					{
						return false;
					}
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsToApco(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0484->TM9000.0488":
				case "TP9000.0484->TP9000.0488":
				{
					TierSupport.gobjLocalTier.GPS.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsFromApco(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0489->TM9000.0488":
				case "TP9000.0489->TP9000.0488":
				{
					// Late-entry fast unmute is converted in each direction between 0488 and 0489,
					// with no check.
					TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0488->TM9000.0489":
				case "TP9000.0488->TP9000.0489":
				{
					TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0493->TM9000.0489":
				case "TP9000.0493->TP9000.0489":
				{
					if (!(TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.kUicmauToneEmergencyPeriod)))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0489->TM9000.0493":
				case "TP9000.0489->TP9000.0493":
				{
					// The repeat interval is checked on the destination during the upgrade. The
					// reverse step only checks whether the audible indicators can be converted.
					TierSupport.gobjLocalTier.Emergency.CheckRepeatInterval(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0498->TM9000.0493":
				case "TP9000.0498->TP9000.0493":
				{
					// The three checks chained with `||` stop at the first failure. The reporting
					// format is copied only after all three pass.
					if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, (uicmau_audibleIndicatorIdList_t)74) || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)249) || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, (dsdbm_items_head)70, "DSDBM_GPS_DISPLAY_OPTION"))
					{
						return false;
					}
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityCopyReportingFormatToApco(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0493->TM9000.0498":
				case "TP9000.0493->TP9000.0498":
				{
					TierSupport.gobjLocalTier.RepeaterNetwork.BackwardsCompatibilityEnableRepeatP25Data(destProvider);
					TierSupport.gobjLocalTier.Encryption.BackwardsCompatibilitySetUserDataEncryptMode(destProvider);
					TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityCopyReportingFormatFromApco(sourceProvider, destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0501->TM9000.0498":
				case "TP9000.0501->TP9000.0498":
				{
					// The site preference enum check runs first, and the TCP/IP port check runs
					// only if it passed.
					if (!(TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, (dsdbm_items_main)214, "DSDBM_APCO_SITE_PREFERENCES") && TierSupport.gobjLocalTier.SerialPortSettings.ValidateBackwardsCompatibilityForTcpIpPorts(sourceProvider, tier.Messenger)))
					{
						return false;
					}
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0498->TM9000.0501":
				case "TP9000.0498->TP9000.0501":
				{
					// Ports are migrated to TCP/IP before the speaker label is fixed on the
					// destination.
					TierSupport.gobjLocalTier.SerialPortSettings.MigrateToTcpIpPorts(sourceProvider, destProvider, tier.Messenger);
					TierSupport.gobjLocalTier.PASpeaker.FixSpeakerLabelOnBackwardsCompatibility(destProvider);
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0503->TM9000.0502":
				case "TP9000.0503->TP9000.0502":
				{
					// A failed key configuration check ends the step at once, skipping the tail.
					if (!(TierSupport.gobjLocalTier.KeySettings.BackwardsCompatibilityValidateKeyConfiguration(tier)))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				case "TM9000.0504->TM9000.0503":
				case "TP9000.0504->TP9000.0503":
				{
					if (!(TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE")))
					{
						return false;
					}
					else
					{
						nativeMethodResult = true;
					}
					break;
				}
				// ================================ No Backwards Compatibility Required ================================
				case "TM9000.0243->TM9000.0242":
				case "TP9000.0243->TP9000.0242":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0244->TM9000.0243":
				case "TP9000.0244->TP9000.0243":
				{
					// No action required
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0256->TM9000.0257":
				case "TP9000.0256->TP9000.0257":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0502->TM9000.0501":
				case "TP9000.0502->TP9000.0501":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0501->TM9000.0502":
				case "TP9000.0501->TP9000.0502":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0502->TM9000.0503":
				case "TP9000.0502->TP9000.0503":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0503->TM9000.0504":
				case "TP9000.0503->TP9000.0504":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0505->TM9000.0504":
				case "TP9000.0505->TP9000.0504":
				{
					nativeMethodResult = true;
					break;
				}
				case "TM9000.0504->TM9000.0505":
				case "TP9000.0504->TP9000.0505":
				{
					nativeMethodResult = true;
					break;
				}
				default:
				{
					// An unlisted pair shows a message with both keys and a newline as format
					// arguments and sets false, but the tail still runs on this path.
					tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityNotImplementedBetween_Tk0_And_Tk1_, MsgBoxStyle.Exclamation, sourceKey, destKey, Environment.NewLine);
					nativeMethodResult = false;
					break;
				}
			}
			// The same parse as dbVersionString, but to a short: "TM9000.0420" gives 420.
			short tmpeRelvant = Convert.ToInt16(Strings.Mid(destKey, Strings.InStr(destKey, ".", CompareMethod.Binary) + 1));
			// Rebuilds the menu when the target is 240 on any call, or above 240 on the final
			// call. Example: a final call to 0204 gives 204 and no rebuild here, while any call to
			// 0240 rebuilds.
			if ((blnLastBackwardsCompatibilityCall && tmpeRelvant > 240) || tmpeRelvant == 240)
			{
				TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
			}
			if (blnLastBackwardsCompatibilityCall)
			{
				// On the final call, string regeneration depends on the target version. At 434 or
				// above the menu title strings item is rebuilt; below that, RegenStringTables is
				// called with 81. At 391 or above the info and LSK string items and custom menu
				// titles are rebuilt; below that, it is called with 82 and 90. Example: target 400
				// gets the call with 81 plus the 391-and-above rebuilds.
				if (tmpeRelvant >= 434)
				{
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
				}
				else
				{
					Tiers.T8200.modCommonBackwardsCompatiblity.RegenStringTables(destProvider, 81);
				}
				if (tmpeRelvant >= 391)
				{
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
					TierSupport.gobjLocalTier.Menu.CopyAllCustomMenuTitles(destProvider);
				}
				else
				{
					Tiers.T8200.modCommonBackwardsCompatiblity.RegenStringTables(destProvider, 82, 90);
				}
				if (tmpeRelvant >= 257)
				{
					// Display indicators are regenerated from sourceProvider for targets of 257
					// and up. After the 0336->0324 step or the stored path of 0337->0347,
					// sourceProvider here is the provider that was kept in TempDB.
					Tiers.T8200.modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider);
				}
				if (_generateCrossbandControlChannelLabels)
				{
					TierSupport.gobjLocalTier.ControlChannelLists.GenerateCrossbandControlChannelLabels(destProvider);
					_generateCrossbandControlChannelLabels = false;
				}
				// Clears the shared state used to pass data between steps. TempDB,
				// TempControlChannels and TempTrunkingParametersItem230 are not reset here.
				_trunkedPreambleLengths.Clear();
				_DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = null;
				TempSiteMembers = null;
				TierSupport.gobjLocalTier.EsnBackwardsCompatibility.ClearEsnInformation();
			}
			return nativeMethodResult;
		}
	}
}
