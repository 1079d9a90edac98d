/*
 * Copies a field edited in the UI back into the tier's stored data, choosing the work by the
 * field's MappingID. Most IDs call one handler on gobjLocalTier, passing the tier, the provider,
 * the field or its "ItemID.FieldName" key, and the record number. TransformToUI handles the same
 * IDs in the other direction, though an ID can have work on one side only. The method returns true
 * for every ID it lists, even those with no work, and false for any other.
 */
using System;
using XpaCore;
using TierSupport;
using Tiers.T8100;

namespace Tiers.T8200
{
	internal static class modTransformFromUI
	{
		public static bool TransformFromUI(Types.Itier tier, Types.Iprovider provider, Types.IdbField field, int recordNumber)
		{
			// Selects the case below; IDs left out of the list, such as 608, 623 or 667, go to
			// default.
			int mappingID = field.MappingID;
            // Key passed to handlers that look a field up by name; item 1119 with field ZoneID
            // gives "1119.ZoneID".
            string fieldId = field.ItemID + "." + field.FieldName;

				switch (mappingID)
				{
					case 600: //Option Switches (UI T)
						gobjLocalTier.ProgIO.MapPinModeFromUI(tier, recordNumber);
						break;
					case 601: //Group 1 Receive Channel Index (UI T2)
						// Record 1 is skipped for group 1 only; groups 2 and 3 (602, 607) update
						// every record, record 1 included.
						if (recordNumber != 1)
							gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, field, recordNumber);
						break;
					case 602: //Group 2 Receive Channel Index (UI T2)
						gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, field, recordNumber);
						break;
					case 603: //Normally closed Channels (UI U)
                        // Listed IDs with no work, like this one, still end at return true, so the
                        // caller sees them as handled.
                        break;
					case 604: //Channel Frequency  (UI U)
						// A frequency edit regenerates the frequencies and then the SYNC sequence
						// across the provider; neither call is given the record number.
						gobjLocalTier.TDMA.SetChannelFrequencies(provider);
						gobjLocalTier.TDMA.SetSYNCSequence(provider);
						break;
					case 605: //Unit ID (UI U)
						break;
					case 606: //Channel ID  (UI V)
						// The only case whose return value comes from its handler rather than
						// being a fixed true.
						return gobjLocalTier.ZoneChannels.SetFilteredChannels(tier, provider);
					case 607: //Group 3 Receive Channel Index (UI T2)
						gobjLocalTier.ScanGroups.SetChannelIndex(tier, provider, field, recordNumber);
						break;
					case 609: //pins 23 to 34 (UI X3)
						gobjLocalTier.ProgIO.SetActionParameters(tier, provider, fieldId, recordNumber);
						break;
					case 610: //GPS (UI W2)
                        gobjLocalTier.GPS.SetResponseChannels(tier, provider, fieldId, recordNumber);
						break;
					case 611: //Scan Groups Name (UI T) 
						// ScanGroups handlers here receive the field object itself, while the
						// matching getters in TransformToUI get only the fieldId string.
						gobjLocalTier.ScanGroups.SetGroupID(provider, field, recordNumber);
						break;
					case 612: //Zone Channels Channel # (UI V) 
						break;
					case 613: //Telephone Autodial Call (UI AB2)
						break;
					case 614: //Fixed Format Call (UI AB2)
						break;
					case 615: //Signalling Type  (UI U)
						break;
					case 616: //Channel Sequencing (UI AB)
						gobjLocalTier.SelcallNetworkPresets.SetChannelSequencePointers(tier, field, recordNumber);
						break;
					case 617: //3-Way Selectors Transmit Zone ID, Scan group ID & Network(UI(S, T2) 
						gobjLocalTier.ThreeWaySelector.Set3WaySelectorValues(tier, fieldId, recordNumber);
						break;
					case 618: //Signalling on PTT Press (UI AB)
						gobjLocalTier.Networks.SetSignallingOnPttPress(tier, fieldId, recordNumber);
						break;
					case 619: //DTMF Tones (UIB)
						// Sequence edits become tones here; TransformToUI does the reverse with
						// ConvertTonesToSequence.
						gobjLocalTier.DTMF.ConvertSequenceToTones(tier, fieldId, recordNumber);
						break;
					case 620: //SEQ Identity
						break;
					case 621: //SIBT (UI AB2)
						gobjLocalTier.Networks.SIBTEnabledFromUI(tier, recordNumber);
						break;
					case 622: //SIBTFrequency
						gobjLocalTier.Networks.SIBTFrequencyFromUI(tier, recordNumber);
						break;
					case 624:
						gobjLocalTier.AudibleIndicators.SetCadence(tier, fieldId, recordNumber);
						break;
					case 626:
						gobjLocalTier.Statuses.SetControlStatusValue(tier, fieldId, recordNumber);
						break;
					case 627: //Sync Sequences (UI U)
						gobjLocalTier.TrunkedNetwork.SetSYNCSequence(provider, recordNumber);
						break;
					case 628: //Digital
						break;
					case 629: //Trunking Mode
						break;
					case 630: //Non Aplicable Channels
						// Trunked channel block IDs 630, 651, 653, 654, 675 and 676 each have a
						// matching Get call in TransformToUI for the same record.
						gobjLocalTier.TrunkedChannelBlocks.SetNonApplicableChannels(provider, recordNumber);
						break;
					case 631: //ANNData
						break;
					case 632:
						gobjLocalTier.Compliance.ConvertFccSwitchToStandardsCombo(provider, recordNumber);
						break;
					case 633: //phone numbers (UI AB2)
						gobjLocalTier.SelcallChannelPresets.MapCallDiallingSequencesFromUI(tier);
						break;
					case 634:
                        gobjLocalTier.ProgIO.SetBCDEvents(tier);
						break;
					case 635:
						break;
					case 636: //External Alerts
						gobjLocalTier.ExternalAlerts.SetAlerts(tier, fieldId, recordNumber);
						break;
					case 637: //External Alert Bits
						gobjLocalTier.ExternalAlerts.SetExternalAlerts(tier);
						break;
					case 638:
						break;
					case 639://Status Data
						gobjLocalTier.SelcallNetworkPresets.MapStatusBurstFromUI(tier, recordNumber);
						break;
					case 640://Security PIN 
						gobjLocalTier.UI.SetSecurityPIN(provider);
						break;
					case 641:
						gobjLocalTier.SelcallUtils.MapFormatsFromUI(tier);
						break;
					case 642: 
						gobjLocalTier.UI.SetUIPrefsAudibleMode(provider, fieldId, recordNumber);
						break;
					case 643:
						break;
					case 644:
						break;
					case 645:
						break;
					case 646:
						break;
					case 650:
						break;
					case 651:
						gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockFields(provider, recordNumber);
						break;
					case 652:
						break;
					case 653:
						gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockStartFrequencies(provider, recordNumber);
						break;
					case 654:
						gobjLocalTier.TrunkedChannelBlocks.SetChannelBlockSpacing(provider, recordNumber);
						break;
					case 655:
						break;
					case 656:
						break;
					case 657:
						break;
					case 658:
						break;
					case 659:
						break;
					case 660:
						break;
					case 661:
						break;
					case 662:
						break;
					case 663:
						break;
					case 664:
						// ID 664 has work only in this direction; TransformToUI leaves it alone.
						gobjLocalTier.FleetParameters.SetPrimeEmergencyAddressNumber(provider, fieldId, recordNumber);
						break;
					case 665:
						gobjLocalTier.FleetParameters.SetPrimeEmergencyAddressIdent(provider, fieldId, recordNumber);
						break;
					case 666:
						break;
					case 668:
						gobjLocalTier.ProgIO.SetAudioIO(provider);
						break;
					case 669:
						break;
					case 670:
						// Filtered groups are rebuilt only here; in TransformToUI this ID has no
						// work.
						gobjLocalTier.ScanGroups.SetFilteredGroups(tier);
						break;
					case 671:
						gobjLocalTier.TrunkedNetwork.SetTLMinutesAndSeconds(provider, recordNumber);
						break;
					case 672:
						break;
					case 673:
						break;
					case 674:
						break;
					case 675:
						gobjLocalTier.TrunkedChannelBlocks.SetCompanding(provider, recordNumber);
						break;
					case 676:
						gobjLocalTier.TrunkedChannelBlocks.SetHuntChannels(provider, recordNumber);
						break;
					case 677:
						// TransformToUI reads this ID back through FleetIdentity.GetFleetPrefix,
						// not through MPT.
						gobjLocalTier.MPT.SetFleetNumberPrefix(provider, fieldId, recordNumber);
						break;
					case 678:
						gobjLocalTier.MPT.SetFleetIndividualNumber(provider, fieldId, recordNumber);
						break;
					case 679:
						gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(provider, fieldId, recordNumber);
						break;
					case 680:
						gobjLocalTier.MPT.SetFleetGroupNumber(provider, fieldId, recordNumber);
						break;
					case 681:
						gobjLocalTier.MPT.SetFleetHighGroupNumber(provider, fieldId, recordNumber);
						break;
					case 682:
						gobjLocalTier.RadioUnitId.SetOwnGroupNumber(provider, fieldId, recordNumber);
						break;
					case 683:
						gobjLocalTier.RadioUnitId.SetOwnGroupPrefix(provider, fieldId, recordNumber);
						break;
					case 684:
						gobjLocalTier.RadioUnitId.SetOwnGroupIdent(provider, fieldId, recordNumber);
						break;
					case 686:
						// Handled by the shared modPhoenixCommon helper rather than gobjLocalTier;
						// TransformToUI calls its CopyTierToUI partner.
						modPhoenixCommon.CopyTierFromUI(provider, fieldId, recordNumber);
						break;
					case 687:
						gobjLocalTier.RadioUnitId.SetANNFields(tier, fieldId, recordNumber);
						break;
					case 688:
						gobjLocalTier.RadioUnitId.SetRadioUnitID(provider, fieldId, recordNumber);
						break;
					case 689:
						gobjLocalTier.ANNInterfleet.SetIFANNPrefix(provider, fieldId, recordNumber);
						break;
					case 690:
						gobjLocalTier.ANNInterfleet.SetIFANNFleet(provider, fieldId, recordNumber);
						break;
					case 691:
						break;
					case 692: //Scan Group Number (UI T2)
						gobjLocalTier.ScanGroups.SetGroupNumber(tier, fieldId, recordNumber);
						break;
					case 694:
						// Startup channel or group mapping is given only the tier; TransformToUI
						// calls MapStartupChannelOrGroupToUi for the reverse.
						gobjLocalTier.Startup.MapStartupChannelOrGroupFromUi(tier);
						break;
					case 695:
						break;
					case 696:
						break;
					case 697:
						gobjLocalTier.DataParams.SetSYNDSequence(provider, recordNumber);
						break;
					case 698:
						break;
					// Returning false, not throwing, is how an unknown mapping ID is reported;
					// this method has no try block, so a handler's exception reaches the caller
					// unwrapped, unlike in TransformToUI.
					default:
						return false;
				}

			return true;
		}
	}
}
