/*
 * Converts one stored field value into its UI form by routing on the field's MappingID to a
 * per-feature converter in the sibling modules. Before routing, a programmable tier gets its
 * shared programmable IO definitions initialised from the tier passed in. Most converters receive
 * the provider, a derived "ItemID.FieldName" key and the record number; a few work on the whole
 * provider or tier instead. The boolean result tells the caller whether the MappingID was
 * recognised.
 */
using System;
using Microsoft.VisualBasic;
using Types;
using XpaCore;

namespace Tiers.T8100
{
	static class modTransformToUI
	{

		/// <summary>
		/// Created by the first call that comes from a programmable tier and then kept; later calls
		/// initialise this same instance again rather than building a new one.
		/// </summary>
		private static clsProgrammableIODefinitions static_TransformToUI_objProgIODefinitions;
		/// <summary>
		/// Returns true both when a converter ran and when the MappingID is in the no-op set below.
		/// Any other MappingID returns false, so callers can tell unhandled mappings apart without
		/// an exception.
		/// </summary>
		public static bool TransformToUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
		{
			int MappingId = 0;
			string DerivedFieldID = String.Empty;

			if (CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName))
			{
				if (static_TransformToUI_objProgIODefinitions == null)
				{
					static_TransformToUI_objProgIODefinitions = new clsProgrammableIODefinitions();
				}
				// Runs on every call for a programmable tier, not just the first, so the
				// definitions follow whichever tier is passed in.
				static_TransformToUI_objProgIODefinitions.InitialiseProgrammableIODefinitions(tier);
			}			

			MappingId = field.MappingID;	
			// Builds the key the converters use to find the field: ItemID 29 and FieldName
			// "SelcallID" give "29.SelcallID".
			DerivedFieldID = field.ItemID.ToString() + '.' + field.FieldName;

			switch (MappingId)
			{
				case 501:
					modChannels.GetTxFrequency(provider, DerivedFieldID, recordNumber);
					break;
				case 502:
					modChannels.GetRxFrequency(provider, DerivedFieldID, recordNumber);
					break;
				case 509:
					modData.GetXonXoff(provider, DerivedFieldID, recordNumber);
					break;
				case 512:
					modNetworks.GetSystemID(provider, DerivedFieldID, recordNumber);
                    // After the system ID is converted, the network ID name field for the same
                    // record is refreshed as well.
                    modNetworks.SetNetworkIdNameFieldValue(provider, recordNumber);
					break;
				case 514:
					modChannels.GetChannelNetworkID(provider, DerivedFieldID, recordNumber);
					break;
				case 516:
					modSelcallToneSets.GetToneSet(provider, DerivedFieldID, recordNumber);
					break;
				case 517:
					modSelcallToneSets.GetCustomFrequencies(provider, DerivedFieldID, recordNumber);
					break;
                case 518:
                    // Like several other cases here, this converter takes neither the field key
                    // nor the record number and works from the provider as a whole.
                    modPTT.GetGeneratePTT(provider);
                    break;
				case 520:
					modSelcallSetup.GetSelcallFormat(provider, DerivedFieldID, recordNumber);
					break;
				case 521:
					modSelcallSetup.GetSelcallTone(provider, DerivedFieldID, recordNumber);
					break;
				case 524:
					modFixedFormatBursts.GetUnfilteredGridData(tier, provider);
					break;
				case 525:
					modChannels.GetPresetSelcallIndex(provider, DerivedFieldID, recordNumber);
					break;
				case 527:
					modControlStatus.GetGenerateControlStatus(provider, DerivedFieldID, recordNumber);
					break;
				case 528:
					modControlStatus.GetControlStatusValue(provider, DerivedFieldID, recordNumber);
					break;
				case 530:
					modProgIO.GetActionParameters(provider, DerivedFieldID, recordNumber);
					break;
				case 533:
					// Two calls in this order, pin names first and then the digital IO settings,
					// both driven by tier and provider rather than a single record.
					modProgIO.GetDigitalIOPinNames(tier, provider);
					modProgIO.GetDigitalIO(tier, provider);
					break;
				case 535:
					modFreeFormat.GetFreeFormatSequence(provider, recordNumber);
					break;
				case 540:
					modSpecifications.GetBand(provider, DerivedFieldID, recordNumber);
					break;
				case 541:
					modPersonalityOptions.GetGenerateMicGain(provider);
					break;
				case 542:
					// No converter is used here; the long value of 29.SelcallID for the same
					// record is copied straight into this field.
					field.set_ValueLong(recordNumber, provider.get_Field("29.SelcallID").get_ValueLong(recordNumber));
					break;
				case 545:
					modAudibleIndicators.GetAlertDuration(provider, recordNumber);
					break;
				case 546:
					modAudibleIndicators.GetAlertType(provider, recordNumber);
					break;
				case 547:
					modNetworks.GetNetworkSignallingID(provider, DerivedFieldID, recordNumber);
					break;
				case 548:
					modAudibleIndicators.GenerateRecCallAudInd(provider);
					break;
				case 552:
					modNetworks.GetSignallingOnPTTRelease(provider, DerivedFieldID, recordNumber);
					break;
				case 554:
					modGPS.GetGPSPosOnPTT(provider, DerivedFieldID, recordNumber);
					break;
				case 563:
					modData.GetDataIdentity(provider, DerivedFieldID, recordNumber);
					break;
				case 567:
					modChannels.GetCompanding(provider, recordNumber);
					break;
				case 568:
					modUIPreferences.GetPATimer(provider);
					break;
				case 574:
					modDTMF.GetChannelPreset(provider, DerivedFieldID, recordNumber);
					break;
				case 576:
					modType99.GetToneFrequencies(provider, DerivedFieldID, recordNumber);
					break;
				case 579:
					modNetworks.GetTxCyclingBegin(provider, DerivedFieldID, recordNumber);
					break;
				case 580:
					modNetworks.GetTxCyclingEnd(provider, DerivedFieldID, recordNumber);
					break;
				case 581:
					modData.GetCCDICallerID(provider, DerivedFieldID, recordNumber);
					break;
				case 582:
					modNetworks.GetAutoOverBeep(provider, DerivedFieldID, recordNumber);
					break;
				// These MappingIDs are recognised but need no conversion here, so they reach the
				// final return true.
				case 513:
				case 515:
				case 522:
				case 523:
				case 529:
				case 532:
				case 538:
				case 578:
				case 583:
					break;
				default:
					// DEV NOTE: This function does not handle EVERY possible MappingID. For example, is
					// it not concerned with mappings that are used simply for setting field values (e.g- 
					// PTT_RELEASE_EXCLUSION).	We therefore exit rather than throwing an exception for 
					// Case Else.
					return false;
			}

			return true;
		}

	}
}
