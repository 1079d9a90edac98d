/*
 * Migrates a radio configuration database from one format release to the next one up or down.
 * RunBackwardsCompatibility first writes the destination's release number into the partitions. It
 * then runs the case for the exact source-to-destination key pair. Downgrades mostly check the
 * source and return false when it holds something the older release cannot store, while upgrades
 * convert or set up data in the destination. Cases that succeed go on to a menu rebuild and, when
 * the caller flags the last call, to string table and display indicator regeneration. The oldest
 * upgrade runs through BackwardsCompatibility0to77, which uses CorrectT99ElementCounts,
 * CorrectFieldCount and GenerateRemapTable to reshape the tone table vectors.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows.Forms;

using ComVectorLib1;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using Garteno.DataSchema;

using TerminalSupportSoftwareResources.Properties;

using Types;

namespace Tiers.TxDmr
{
	#region Structure BackwardsCompatibility

	/// <summary>
	/// Static helpers with no fields of their own; all state lives in the providers passed in and
	/// in the shared TierSupport.gobjLocalTier object, whose feature objects do most of the work.
	/// </summary>
	internal static class BackwardsCompatibility
	{
		#region General Operations

		#region Update module as format changes

		#region Concurrent Database migration routines

		/// <summary>
		/// Returns true when the transition named by sourceKey and destKey succeeds and false when
		/// a check rejects it. The release number is the text after the first dot of destKey: for a
		/// key ending in ".0112", InStr gives the dot's one-based position, Mid starts just after
		/// it, and Convert.ToInt32 turns "0112" into 112. A key with no dot makes InStr return 0,
		/// so Mid takes the whole key and the conversion throws on its letters.
		/// </summary>
		public static bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
		{
			// BACKWARDS_COMPATIBILITY_RESOLVED - Can now attempt to run the correct release checks between the initial state and the target state
			int dbRelease = System.Convert.ToInt32(Strings.Mid(destKey, Strings.InStr(1, destKey, ".", CompareMethod.Binary) + 1));
			// Writes the new release into every partition except the radio assembly one, always in
			// record 1 of the diagnostics item. Because this runs before the switch, the value
			// stays written on the destination even when a case below returns false.
			foreach (IdbPartition part in destProvider.colPartitions)
			{
				if (part.Name != "DSDBM_RADIO_ASSEMBLY")
				{
					IdbItem item = part.Items["DSDBM_MPT_DIAGNOSTICS"];
					IdbField field = item.Fields["Databaseversion"];
					field.set_ValueLong(1, dbRelease); // dbitem number is always fixed at 1 for this item now.
				}
			}


			// it was formerly possible to downgrade as far as 0001 but as it has only useful back as 0077 now, block this
			switch (sourceKey + "->" + destKey)
			{
				#region 0000-0077

				// The switch key joins the two full keys with "->", so only the pairs listed here
				// match; a pair with no case skips straight to the common steps after the switch.
				// Each pair appears once per key prefix, and both prefixes share code except for
				// the upgrades to 0129 and to 0133.
				case "TM9300.0000->TM9300.0077":
				case "TP9300.0000->TP9300.0077":

					// The whole oldest upgrade is delegated; its false result returns before the
					// menu rebuild.
					if (!BackwardsCompatibility0to77(tier, sourceProvider, destProvider))
					{
						return false;
					}

					break;

				#endregion
				#region 0077-0000

				// Downgrading to the oldest release is always refused: the not-supported message
				// is shown and false is returned with no further conversion.
				case "TM9300.0077->TM9300.0000":
				case "TP9300.0077->TP9300.0000":
					// relies on default database containing all the optional information
					tier.Messenger.MsgBox(Resources.BackwardsCompatibilityDatabaseNotSupported, MsgBoxStyle.Exclamation, new string[0]);
					return false;

				#endregion
				#region 0077-0096

				// Downgrade from 0096: each check reports through tier.Messenger and returns false
				// when the data cannot be kept, so the first failing check stops the rest. The
				// first check reads tier.CurrentProvider rather than sourceProvider.
				case "TM9300.0096->TM9300.0077":
				case "TP9300.0096->TP9300.0077":

					if (!TierSupport.gobjLocalTier.FleetParameters.ValidateAllEmergencyAddressesAreNotGroupAddresses(tier.CurrentProvider, tier.Messenger))
					{
						return false;
					}

					if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_MPT_DIAGNOSTICS, "TxDurationTimer", tier.Messenger))
					{
						return false;
					}

					if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_MPT_TT, "DSDBM_MPT_TT", tier.Messenger))
					{
						return false;
					}

					// Passing false here is the reverse of the upgrade case below, which passes
					// true to the same method.
					TierSupport.gobjLocalTier.Menu.SwapMptDiagnosticsMenuIds(destProvider, false);

					break;

				#endregion
				#region 0096-0077

				case "TM9300.0077->TM9300.0096":
				case "TP9300.0077->TP9300.0096":

					// Upgrade to 0096 swaps the diagnostics menu ids forward and then lets the
					// transmit timer method adjust the destination; neither result is checked, so
					// this case cannot fail.
					TierSupport.gobjLocalTier.Menu.SwapMptDiagnosticsMenuIds(destProvider, true);
					TierSupport.gobjLocalTier.TransmitTimer.IncreaseTransmitTimerIfRequired(destProvider);
					break;

				#endregion
				#region 0096-0106

				case "TM9300.0106->TM9300.0096":
				case "TP9300.0106->TP9300.0096":

					// Both checks read the source; the short-circuit || skips the workgroup check
					// once the profile check fails.
					if (!TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityEnsureNoDmrProfiles(sourceProvider, tier.Messenger) || !TierSupport.gobjLocalTier.Emergency.BackwardsCompatibilityValidateSendToCurrentWorkgroupNotEnabled(sourceProvider, tier.Messenger))
					{
						return false;
					}

					{
						// The status message count check is given 128 and reads the destination,
						// while the tone check reads the source; && stops at the first failure.
						bool valid = TierSupport.gobjLocalTier.MptStatusMessages.ValidateNetworksStatusMessageCount(destProvider, tier.Messenger, 128) && TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, tier.Messenger);

						if (!valid)
						{
							return false;
						}
					}

					if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_TRUNKING_PARAMETERS, "GpsConnectionTimeout", tier.Messenger))
					{
						return false;
					}

					// The call display timeout is converted before the last pair of checks, so if
					// those checks fail the converted value is already written to the destination.
					TierSupport.gobjLocalTier.MptDmrIdleDisplay.ConvertCallDisplayTimeoutToLegacyEnumValue(destProvider);

					{
						// ValidateShowChannelGroupNumberNotEnabled takes the whole tier rather
						// than a provider, unlike the idle display check joined to it.
						bool valid = TierSupport.gobjLocalTier.ConventionalChannels.ValidateShowChannelGroupNumberNotEnabled(tier) && TierSupport.gobjLocalTier.MptDmrIdleDisplay.ValidateLegacyDisplayLastDialledCallValue(sourceProvider, tier.Messenger);

						if (!valid)
						{
							return false;
						}
					}

					break;

				#endregion
				#region 0106-0096

				case "TM9300.0096->TM9300.0106":
				case "TP9300.0096->TP9300.0106":

					// Upgrade to 0106 changes only the destination and checks no result, so it
					// always reaches break.
					TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, tier.Messenger);
					// The final false argument differs from the crypto parameters call in the
					// upgrade to 0118, which passes true.
					TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_CALL_OPTIONS, "DSDBM_DMR_CALL_OPTIONS_NETWORK_ID", false);
					break;

				#endregion
				#region 0106-0108

				case "TM9300.0108->TM9300.0106":
				case "TP9300.0108->TP9300.0106":

					// Downgrade to 0106 has no checks; it only zeroes signalling ids in the
					// destination profiles.
					TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilitySetSignallingIdsToZero(destProvider);
					break;

				#endregion
				#region 0108-0106

				case "TM9300.0106->TM9300.0108":
				case "TP9300.0106->TP9300.0108":

					// Upgrade to 0108 adds a DMR profile and then a default talkgroup to the
					// destination.
					TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityCreateDmrProfile(destProvider);
					TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityCreateDefaultTalkgroup(destProvider);

					break;

				#endregion
				#region 0108-0110

				// Neither direction between 0108 and 0110 needs data changes, so these pairs only
				// go on to the common steps after the switch.
				case "TM9300.0110->TM9300.0108":
				case "TP9300.0110->TP9300.0108":
				case "TM9300.0108->TM9300.0110":
				case "TP9300.0108->TP9300.0110":
					break;

				#endregion
				#region 0110-0112

				case "TM9300.0112->TM9300.0110":
				case "TP9300.0112->TP9300.0110":

					// Three checks stopping at the first failure: the mic sensitivity and baud
					// rate enum values must be supported (the second call also passes the Rap
					// resource string), and the new alarm function must not be assigned to a key
					// in the current provider.
					if ((!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL"))
					   || (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", Resources.Rap))
					   || (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_New_Alarm)))
					{
						return false;
					}

					// Runs only after all three checks pass; BackwardsCompatibility0to77 makes the
					// same removal, and the upgrade to 0112 adds it back with
					// BackwardsCompatibilityAddSrcTapConfig4.
					TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveSrcTapConfig4(destProvider);

					break;

				#endregion
				#region 0112-0110

				case "TM9300.0110->TM9300.0112":
				case "TP9300.0110->TP9300.0112":
					TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityAddSrcTapConfig4(destProvider);
					break;

				#endregion
				#region 0112-0114

				case "TM9300.0114->TM9300.0112":
				case "TP9300.0114->TP9300.0112":

					// The label check reads destProvider, while the enum check beside it compares
					// source and destination.
					if ((!TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, tier.Messenger)) ||
					   (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "TxInhibit_t9k")))
					{
						return false;
					}

					break;

				#endregion
				#region 0114-0112

				case "TM9300.0112->TM9300.0114":
				case "TP9300.0112->TP9300.0114":

					// Invalid TX inhibit values are reset using the profiles object before the
					// profile conversion named for 112 to 113 runs.
					TierSupport.gobjLocalTier.DmrConventionalChannels.ResetAllTxInhibitIfInvalid(destProvider, TierSupport.gobjLocalTier.DmrConventionalProfiles);
					TierSupport.gobjLocalTier.DmrConventionalProfiles.Database112to113ForwardsCompatibility(destProvider);
					break;

				#endregion
				#region 0114-0116

				case "TM9300.0116->TM9300.0114":
				case "TP9300.0116->TP9300.0114":

					// Report trigger profiles and talkgroup ids are both checked before any
					// change; only when both pass does this downgrade convert GPS data and the
					// menu.
					if ((!TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, tier.Messenger))
					   || (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_TRUNKED_TALKGROUPS, "DSDBM_TALKGROUP_ID", tier.Messenger)))
					{
						return false;
					}

					// The argument order is destination then source, the reverse of the matching
					// upgrade call in the case to 0116.
					TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
					TierSupport.gobjLocalTier.Menu.BackwardsCompatiblityDb115To114(destProvider);

					break;

				#endregion
				#region 0116-0114

				case "TM9300.0114->TM9300.0116":
				case "TP9300.0114->TP9300.0116":

					// Converts GPS report triggers, updates the menu for 114 to 115, and resets
					// scan labels the called method finds invalid, which may report through the
					// messenger.
					TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
					TierSupport.gobjLocalTier.Menu.BackwardsCompatiblityDb114To115(destProvider);
					TierSupport.gobjLocalTier.ScanLabels.BackwardsCompatibilityResetScanLabelsIfInvalid(destProvider, tier.Messenger);
					break;

				#endregion
				#region 0116-0117

				case "TM9300.0117->TM9300.0116":
				case "TP9300.0117->TP9300.0116":

					// Going back to 0116 only needs the silence function to be unassigned; the
					// reverse direction has nothing to do.
					if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_Silence))
					{
						return false;
					}

					break;

				case "TM9300.0116->TM9300.0117":
				case "TP9300.0116->TP9300.0117":
					break;

				#endregion
				#region 0117-0118

				case "TM9300.0118->TM9300.0117":
				case "TP9300.0118->TP9300.0117":

					// Uses the trunked variant of the key check for the data interface function;
					// the downgrade to 0122 checks the same function with the conventional or P25
					// variant.
					if (!(TierSupport.gobjLocalTier.KeySettings.ValidateMptOrDmrTrunkedFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_DATA_Interface)))
					{
						return false;
					}

					break;

				case "TM9300.0117->TM9300.0118":
				case "TP9300.0117->TP9300.0118":
					// Upgrade to 0118 sets up network records for the crypto parameters item,
					// passing true where the other calls to this method pass false.
					TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_CRYPTO_PARAMETERS, "DSDBM_DMR_CRYPTO_NETWORK_ID", true);
					break;

				#endregion
				#region 0118-0121

				case "TM9300.0121->TM9300.0118":
				case "TP9300.0121->TP9300.0118":

					if (!(TierSupport.gobjLocalTier.KeySettings.ValidateMptOrDmrTrunkedFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_Justify)))
					{
						return false;
					}

					// After the key check passes the menu is rebuilt here, and it is rebuilt again
					// after the switch.
					TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
					break;

				case "TM9300.0118->TM9300.0121":
				case "TP9300.0118->TP9300.0121":
					break;

				#endregion
				#region 0121-0122

				case "TM9300.0122->TM9300.0121":
				case "TP9300.0122->TP9300.0121":
					break;

				case "TM9300.0121->TM9300.0122":
				case "TP9300.0121->TP9300.0122":
					// Upgrade to 0122 assigns OTAP profile ids in the destination; the downgrade
					// has nothing to do.
					TierSupport.gobjLocalTier.Otap.BackwardsCompatibilitySetProfileIds(destProvider);
					break;

				#endregion
				#region 0122-0125

				case "TM9300.0125->TM9300.0122":
				case "TP9300.0125->TP9300.0122":

					// Db124ToDb123 acts as a check here: it reads only the source and its false
					// aborts the downgrade, while the upgrade calls Db123ToDb124 with both
					// providers.
					if ((!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_SPECS_RADIO_BAND")) ||
					   (!TierSupport.gobjLocalTier.KeySettings.ValidateConventionalOrP25FunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_DATA_Interface)) ||
					   (!TierSupport.gobjLocalTier.DmrEncryption.Db124ToDb123(sourceProvider, tier.Messenger)))
					{
						return false;
					}

					break;

				case "TM9300.0122->TM9300.0125":
				case "TP9300.0122->TP9300.0125":
					TierSupport.gobjLocalTier.DmrEncryption.Db123ToDb124(sourceProvider, destProvider);
					break;

				#endregion
				#region 0125-0129

				case "TM9300.0129->TM9300.0125":
				case "TP9300.0129->TP9300.0125":

					// break is reached only when the profile check and all four inner checks pass;
					// any failure falls through to return false. The inner checks are joined by
					// &&, so they stop at the first failure.
					if (TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateDmrProfileForBackwardCompatibility(tier, sourceProvider))
					{
						if (TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.uicmau_aid_lightcombase, uicmau_audibleIndicatorIdList_t.uicmau_aid_time_of_day, uicmau_audibleIndicatorIdList_t.uicmau_aid_time_of_day_12h) && TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityEnsureVoiceAnnunciationDisabled(sourceProvider, tier.Messenger) && TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MPT_LSK_ACCESS_MENU") && TierSupport.gobjLocalTier.Menu.ValidateMenuItemNotAssigned(tier.CurrentProvider, tier.Messenger, uichwm_menuActionId_t.uichwm_secondary_security_code))
						{
							break;
						}
					}

					return false;

				case "TM9300.0125->TM9300.0129":
					// Both prefixes set the SDM format on network profiles, but only the second
					// prefix also makes selector operation the same across networks.
					TierSupport.gobjLocalTier.DmrConventionalProfiles.SetGartenoSdmFormatForNetworkProfilesOnBackwardsCompatibility(sourceProvider, destProvider, TierSupport.gobjLocalTier.Gps);
					break;

				case "TP9300.0125->TP9300.0129":
					TierSupport.gobjLocalTier.DmrConventionalProfiles.SetGartenoSdmFormatForNetworkProfilesOnBackwardsCompatibility(sourceProvider, destProvider, TierSupport.gobjLocalTier.Gps);
					TierSupport.gobjLocalTier.TrunkedSelectors.MakeSelectorOperationTheSameAcrossNetworksOnBackwardsCompatibility(destProvider);
					break;

				#endregion
				#region 0129-0133

				case "TM9300.0133->TM9300.0129":
				case "TP9300.0133->TP9300.0129":

					// Four checks stopping at the first failure: GPS format enum values, the short
					// dialling type left at its default, TCP/IP serial ports, and a key check for
					// the mains preset call function.
					if ((!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_GPS_FORMAT")) ||
					   (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureValuesAreDefault(sourceProvider, tier.Messenger, "DSDBM_COMMON_SHORT_DIALLING_TYPE")) ||
					   (!TierSupport.gobjLocalTier.SerialPortSettings.ValidateBackwardsCompatibilityForTcpIpPorts(sourceProvider, tier.Messenger)) ||
					   (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.FUNC_Standard_Mains_Preset_Call)))
					{
						return false;
					}

					break;

				// The two upgrades to 0133 run the same steps, except that the second prefix also
				// resets the power-on mode field between the OTAP and voice annunciation steps.
				case "TM9300.0129->TM9300.0133":
					TierSupport.gobjLocalTier.Otap.BackwardsCompatibilityUpdateEntityIds(destProvider);
					TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityUpgradePersistFlags(destProvider);
					TierSupport.gobjLocalTier.BackwardsCompatibility.ResetField(destProvider, dsdbm_items_main.DSDBM_DMR_DATA_PARAMS, "DSDBM_DMR_STUN_REQUIRES_AUTH");
					TierSupport.gobjLocalTier.PASpeaker.FixSpeakerLabelOnBackwardsCompatibility(destProvider);
					break;

				case "TP9300.0129->TP9300.0133":
					TierSupport.gobjLocalTier.Otap.BackwardsCompatibilityUpdateEntityIds(destProvider);
					TierSupport.gobjLocalTier.Startup.ResetPowerOnModeField(destProvider);
					TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityUpgradePersistFlags(destProvider);
					TierSupport.gobjLocalTier.BackwardsCompatibility.ResetField(destProvider, dsdbm_items_main.DSDBM_DMR_DATA_PARAMS, "DSDBM_DMR_STUN_REQUIRES_AUTH");
					TierSupport.gobjLocalTier.PASpeaker.FixSpeakerLabelOnBackwardsCompatibility(destProvider);
					break;

				#endregion
				#region 0133-0134

				case "TM9300.0134->TM9300.0133":
				case "TP9300.0134->TP9300.0133":

					// The hunt list size is checked first; the clock format is copied only when it
					// passes.
					if (!TierSupport.gobjLocalTier.HuntingParameters.BackwardsCompatibilityCheckHuntListSize(sourceProvider, tier.Messenger))
					{
						return false;
					}

					// The formats are copied in opposite directions: this downgrade copies time
					// format into clock format, and the upgrade copies clock format into time
					// format.
					TierSupport.gobjLocalTier.Clock.CopyFromTimeFormatToClockFormat(sourceProvider, destProvider);
					break;

				case "TM9300.0133->TM9300.0134":
				case "TP9300.0133->TP9300.0134":
					TierSupport.gobjLocalTier.Clock.CopyFromClockFormatToTimeFormat(sourceProvider, destProvider);
					break;

				#endregion
				#region 0134-0135

				case "TM9300.0135->TM9300.0134":
				case "TP9300.0135->TP9300.0134":

					// The downgrade validates the whole key configuration through the tier; the
					// upgrade instead clears function key actions the called method treats as
					// unsupported and makes the RAP link type valid.
					if (!TierSupport.gobjLocalTier.KeySettings.BackwardsCompatibilityValidateKeyConfiguration(tier))
					{
						return false;
					}

					break;

				case "TM9300.0134->TM9300.0135":
				case "TP9300.0134->TP9300.0135":

					TierSupport.gobjLocalTier.KeySettings.BackwardsCompatibilityClearUnsupportedFunctionKeyActions(destProvider);
					TierSupport.gobjLocalTier.SerialPortSettings.BackwardsCompatibilityEnsureRapLinkTypeValid(destProvider);
					break;

				#endregion
				#region 0135-0136

				case "TM9300.0136->TM9300.0135":
				case "TP9300.0136->TP9300.0135":
					// Only the standards compliance enum values must be supported going back to
					// 0135.
					if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"))
					{
						return false;
					}

					break;

				case "TM9300.0135->TM9300.0136":
				case "TP9300.0135->TP9300.0136":
					break;
				#endregion
				#region 0136-0137
				case "TM9300.0137->TM9300.0136":
				case "TP9300.0137->TP9300.0136":
					// We need to lose this one, for some reason we have two of the PP6 = Prime
					if ((!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckHiddenFieldWithinPreviousDbRange(
					   sourceProvider,
					   destProvider,
					   dsdbm_items_main.DSDBM_MPT_PRIME_EMERGENCY_ADDRESSES,
					   "DSDBM_MPT_PRIME_EMERGENCY_IDENT",
					   "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT",
					   tier.Messenger)) ||
					   (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MPT_QUICK_ACCESS_MENU")) ||
					   (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_SPECS_RADIO_BAND")))
					{
						return false;
					}
					break;

				case "TM9300.0136->TM9300.0137":
				case "TP9300.0136->TP9300.0137":
					break;
				#endregion
			}

			// Runs after every case that reaches break, including the pairs with no work and any
			// pair with no case.
			TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
			// When the flag is false the method returns after the menu rebuild, so a series of
			// calls that sets it only on its final step regenerates the tables just once.
			if (lastBackwardsCompatibilityCall)
			{
				// Reset string tables if DB version older than 0x39
				if (dbRelease >= 0x39)
				{
					// 0x39 is 57, so with a dbRelease of 77 or above these three items are rebuilt
					// from the destination; releases below 57 regenerate them from the fixed list
					// passed to RegenStringTables.
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
					TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
				}
				else
				{
					// Else, regenerate them the old-fashioned way
					T8200.modCommonBackwardsCompatiblity.RegenStringTables(destProvider, new int[] { 0x52, 0x51, 90 });
				}

				// This always needs to be done as there's no way to tell if the register settings had changed
				T8200.modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider);
			}
			return true;
		}

		#endregion
		#region DB117-DB77

		/// <summary>
		/// Upgrade from the oldest release, run for both prefixes. It writes a long fixed series of
		/// conversions into destProvider, reads sourceProvider where old values are needed, and
		/// returns false only if TruncateZoneSubscriptions fails; the steps done before that stay
		/// applied.
		/// </summary>
		private static bool BackwardsCompatibility0to77(Itier tier, Iprovider sourceProvider, Iprovider destProvider)
		{
			// Refactored to look at a different mechanism for populating the fields which are not handled by the
			// field copy mechanism

			// Test for SMC07071 - Where the nuisance delete parameter is not copied across.
			// Create a copy of the source db field DeletePriorityChannels

			IdbField sourceField = sourceProvider.Items["TRUNKING_LIST_MEMBER"].Fields["DeletePriorityChannels"];
			// The old DeletePriorityChannels value is copied into both nuisance fields record by
			// record; the loop bound comes only from the source record count.
			IdbField destField1 = destProvider.Items["TRUNKING_LIST_MEMBER"].Fields["NuisanceDeletePriorityChannels"];
			IdbField destField2 = destProvider.Items["TRUNKING_LIST_MEMBER"].Fields["NuisanceDeletePriority2Channels"];

			for (int recordNum = 1; recordNum <= sourceField.RecordCount; recordNum++)
			{
				destField1.set_ValueLong(recordNum, sourceField.get_ValueLong(recordNum));
				destField2.set_ValueLong(recordNum, sourceField.get_ValueLong(recordNum));
			}
			// Each tone table vector is brought to 16 entries and its remap table regenerated.
			CorrectT99ElementCounts(destProvider, 16);

			// These two removals act on tier.CurrentProvider, not destProvider.
			T8200.modCommonBackwardsCompatiblity.RemovePublicAddressFromKeySettings(tier.CurrentProvider);
			T8200.modCommonBackwardsCompatiblity.RemovePublicAddressFromProgIO(tier.CurrentProvider);

			TierSupport.gobjLocalTier.AlphaLabelUtil.SyncroniseGlobalListPointerCount(destProvider);
			TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(sourceProvider, destProvider);

			TierSupport.gobjLocalTier.SerialPortSettings.FixInvalidGpsPortAssignment(tier.Messenger, sourceProvider, destProvider);

			// Only portable databases get the 16-way selector fields copied and a selector record
			// added; the same portable test guards the selector correction further down.
			if (XpaCore.CommonGlobals.IsPortable(destProvider))
			{
				T8200.modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsOldToNew(sourceProvider, destProvider);
				TierSupport.gobjLocalTier.TrunkedSelectors.BackWardsCompatibilityAddRecord(destProvider);
			}
			// this field was moved from key_settings to mpt_diagnostics in DMR XXX
			destProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_TTO").set_ValueLong(1, sourceProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_6").get_ValueLong(1));
			// add a new DMR zone
			TierSupport.gobjLocalTier.DmrZones.BackwardsCompatibilityAddZerothRecord(destProvider);
			// 0021, add a new global DMR workgroup
			TierSupport.gobjLocalTier.DmrWorkgroups.BackwardsCompatibilityAddZerothRecord(destProvider);
			TierSupport.gobjLocalTier.TrunkedUserInterface.EnablePttCallFieldsOnBackwardsCompatibility(destProvider);

			T8200.modCommonBackwardsCompatiblity.AccommodateBirdieKillerFieldRenaming(sourceProvider, destProvider);

			TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destProvider);
			TierSupport.gobjLocalTier.LoneWorker.BackwardsCompatibilityDb51ToDB52(destProvider);

			// Subscriptions with a zone or workgroup in the wrong network are repaired before zone
			// subscriptions with no group assignments are removed.
			TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityRepairSubscriptionsWithZoneOrWorkgroupInTheWrongNetwork(destProvider, tier.Messenger);
			TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityRemoveSubscribedZoneSubscriptionsThatHaveNoGroupAssignments(destProvider, tier.Messenger);

			TierSupport.gobjLocalTier.ProgrammableIO.RemoveSendChannelPresetCall(destProvider);

			// SR:455027 - 0021 truncate DMR_ZONE_SUBSCRIPTIONS like DMR_WORKGROUPS; fields SubscribeGroup1, SubscribeGroup2 and LinkGroup so they have a max of 32 zone numbers
			if (!TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.TruncateZoneSubscriptions(destProvider))
			{
				return false;
			}

			// 0021, remove the PTT directed switch DMR option - now done as a post convert sweep, rather than at cfg level
			TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveSrcTapConfig4(destProvider);
			// 0021, auto switch off selectors until trunked network is not chosen
			TierSupport.gobjLocalTier.Startup.DisableSelectorsAsStartupWhenTrunked(destProvider);
			// 0021 correct workgroup subscriptions, as the trunking list is often invalid
			TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityCorrectForWorkgroupUi(tier, sourceProvider, destProvider);
			// trunked selectors interop to zero subscriptions
			if (XpaCore.CommonGlobals.IsPortable(destProvider))
			{
				TierSupport.gobjLocalTier.TrunkedSelectors.BackwardsCompatibilityCorrectForWorkgroupUI(sourceProvider, destProvider);
			}
			TierSupport.gobjLocalTier.TrunkedUserInterface.BackwardsCompatibilityForMptIdleDisplay(tier);
			TierSupport.gobjLocalTier.TrunkedUserInterface.EnforcePTTLastCallRestrictions(destProvider);
			TierSupport.gobjLocalTier.DataParams.TruncatePresetSdmsInRaw(destProvider, tier.Messenger, TierSupport.gobjLocalTier.TrunkedNetworks);

			// make sure rebuild mdc1200 call lists after backwards compatibility
			TierSupport.gobjLocalTier.MDC1200.RebuildAniListsOnBackwardsCompatibility(destProvider);

			TierSupport.gobjLocalTier.Networks.PopulateEmptyChannelProfileLabels(destProvider);
			TierSupport.gobjLocalTier.RadioSpecifications.MigrateSerialNumberToRadioAssembly(sourceProvider, destProvider);
			// Network records are set up for five DMR items, each with its own network id field
			// and with false as the last argument.
			TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_NETWORK_IDENTITY, "DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID", false);
			TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_NIC, "DSDBM_DMR_NIC_NETWORK_ID", false);
			TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_CHANNELS, "DSDBM_DMR_CHANNELS_NETWORK_ID", false);
			TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_NETWORK_PARAMS, "DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID", false);
			TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_DMR_DATA_PARAMS, "DSDBM_DMR_DATA_PARAMS_NETWORK_ID", false);

			// clear unused dsdbm_items_mpt_call items before 0096
			destProvider.get_Item(dsdbm_items_main.DSDBM_MPT_CALL).EmptyItem(false);

			// make sure that transitioning from older key settings this is maintained
			TierSupport.gobjLocalTier.ProgrammableIO.ResetThsdActions(destProvider, tier.Messenger);

			TierSupport.gobjLocalTier.SerialPortSettings.BackwardsCompatibilityUpToVersion75RenameField(sourceProvider, destProvider);

			// Reached only when TruncateZoneSubscriptions succeeded.
			return true;
		}




		/// <summary>
		/// Walks every record of the DTMF key settings item, counting from 1. For each record the
		/// frequency list and both bound lists are padded or trimmed to newCount using each field's
		/// default list. The remap table is then rebuilt from the frequency list, which is
		/// corrected first.
		/// </summary>
		private static void CorrectT99ElementCounts(Iprovider provider, int newCount)
		{
			IdbItem t99Item = provider.Items[dsdbm_items_main.DSDBM_KEY_SETTINGS_DTMF];
			for (int t99Num = 1; t99Num <= t99Item.RecordCount; t99Num++)
			{
				CorrectFieldCount(t99Item.Fields["T99TableFreq"].get_ValueNumList(t99Num), newCount, t99Item.Fields["T99TableFreq"].DefaultValueNumList);
				CorrectFieldCount(t99Item.Fields["T99ToneSetLowerBound"].get_ValueNumList(t99Num), newCount, t99Item.Fields["T99ToneSetLowerBound"].DefaultValueNumList);
				CorrectFieldCount(t99Item.Fields["T99ToneSetUpperBound"].get_ValueNumList(t99Num), newCount, t99Item.Fields["T99ToneSetUpperBound"].DefaultValueNumList);
				GenerateRemapTable(t99Item.Fields["T99TableFreq"].get_ValueNumList(t99Num), t99Item.Fields["T99ToneSetRemapTable"].get_ValueNumList(t99Num));
			}
		}

		/// <summary>
		/// Pads or trims the vector to expectedVectorCount entries and then sets its capacity to
		/// the same number. For padding, defaultValue needs at least expectedVectorCount entries,
		/// since the last index read is expectedVectorCount minus 1.
		/// </summary>
		private static void CorrectFieldCount(VLong fieldToCorrect, int expectedVectorCount, VLong defaultValue)
		{
			// Padding reads the default value at index Count, so growing a vector from 3
			// entries adds the defaults at indexes 3, 4 and so on. Starting from an empty vector
			// reads index 0.
			while (fieldToCorrect.Count < expectedVectorCount)
			{
				// SR:456642 - 0021 - use sequential default values
				fieldToCorrect.Add(defaultValue[fieldToCorrect.Count]);
			}
			// Trimming works from the end: 20 entries with an expected count of 16 removes indexes
			// 19, 18, 17 and 16, and an expected count of 0 empties the vector.
			while (fieldToCorrect.Count > expectedVectorCount)
			{
				// Deleting items from the end of the vector should not damage any of the other values stored within it
				fieldToCorrect.Remove(fieldToCorrect.Count - 1);
			}
			fieldToCorrect.Capacity = expectedVectorCount;
		}

		/// <summary>
		/// Builds a table listing frequency positions in ascending order of frequency, each
		/// position plus one. Example, if FindMatches reports positions from zero: frequencies 300,
		/// 100, 200 sort to 100, 200, 300, whose positions are 1, 2 and 0, so the table becomes 2,
		/// 3, 1.
		/// </summary>
		private static void GenerateRemapTable(VLong t99TableFreq, VLong t99ToneSetRemapTable)
		{
			// The sorted copy only sets the visiting order; t99TableFreq itself is left as it is
			// and searched for each value.
			VLong tempTable = new VLong();
			tempTable.Sorted = true;
			t99TableFreq.CopyTo(tempTable);

			// The remap table is emptied and sized to the number of sorted values before it is
			// filled.
			t99ToneSetRemapTable.Empty();
			t99ToneSetRemapTable.Capacity = tempTable.Count;

			for (int recordNo = 0; recordNo <= tempTable.Count - 1; recordNo++)
			{
				int[] results = null;
				// A value with no match adds nothing, which leaves the table shorter than the
				// sorted copy.
				if (t99TableFreq.FindMatches(tempTable[recordNo], out results))
				{
					// Have to use for loop + break here because Foreach throws collection has changed errors
					for (int matchCount = 0; matchCount <= results.Length - 1; matchCount++)
					{
						// We don't want duplicates
						int val = results[matchCount] + 1;
						// For a frequency that occurs more than once, the first match position not
						// yet in the table is taken and the loop stops. When the sorted copy keeps
						// the repeats, each visit of the same value gets a different position.
						if (!t99ToneSetRemapTable.Contains(val))
						{
							t99ToneSetRemapTable.Add(val);
							break;
						}
					}
				}
			}
		}
		#endregion

		#endregion

		#endregion
	}

	#endregion

}
