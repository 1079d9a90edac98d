/*
 * Prepares stored tier data for display in the UI by the field's MappingID, the reverse of
 * TransformFromUI. Each listed ID either calls a getter or builder on gobjLocalTier or
 * modPhoenixCommon, or does nothing; every listed ID returns true and any other returns false.
 * Unlike TransformFromUI, the whole dispatch sits in a try block, so a failure in any handler
 * comes back as a new exception naming the mapping ID. The two lists differ: some IDs, such as
 * 612, 613, 643 or 691, do work here but none when mapping from the UI.
 */
using System;
using XpaCore;
using Tiers;
using TierSupport;
using Tiers.T8100;
using Types;

namespace Tiers.T8200
{
	internal static class modTransformToUI
	{
		public static bool TransformToUI(Types.Itier tier, Types.Iprovider provider, Types.IdbField field, int recordNumber)
		{
			int mappingID = field.MappingID;
            string fieldId = field.ItemID + "." + field.FieldName;
            // Used only by the 603 case.
            IdbField f;

			try
			{
				switch (mappingID)
				{
					case 600: //Option Switches (UI T)
						gobjLocalTier.ProgIO.MapPinModeToUI(tier, recordNumber);
						break;
					// The three receive channel indexes share one getter, which takes the field
					// key and provider; unlike the setter side, it is given no tier and has no
					// record-1 exception.
					case 601: //Group 1 Receive Channel Index (UI T2)
					case 602: //Group 2 Receive Channel Index (UI T2)
					case 607: //Group 3 Receive Channel Index (UI T2)
						gobjLocalTier.ScanGroups.GetChannelIndex8200(provider, fieldId, recordNumber);
						break;
                    case 603: //Normally closed Channels (UI U)
                        // This is a union field, so we need some special processing here.
                        // To avoid populating the grid with junk, the data must always be
                        // (re)transformed from the UI, so the following validation works.
                        if (fieldId == "1119.ZoneID")
                        {
                            // Only item 1119's ZoneID gets the check; other fields mapped to 603
                            // pass through unchanged.
                            f = provider.get_Field(fieldId);
                            // A stored -1 is rewritten to 1 in the provider's field before
                            // display; any other value, say 0 or 4, is left as it is.
                            if (f.get_ValueLong(recordNumber) == -1)
                                f.set_ValueLong(recordNumber, 1);
                        }
						break;                          
					case 604:
						break;
					case 605:
						break;
					case 606:
						break;
					case 609: //pins 23 to 34 (UI X3)
						gobjLocalTier.ProgIO.GetActionParameters(provider, fieldId, recordNumber);
						break;
					case 610: //GPS (UI W2)
						gobjLocalTier.GPS.GetResponseChannels(provider, fieldId, recordNumber);
						break;
					case 611: //Scan Groups Name (UI T) 
						gobjLocalTier.ScanGroups.GetGroupID(provider, fieldId, recordNumber);
						break;
					case 612: //Zone Channels Channel # (UI V) 
						gobjLocalTier.ZoneChannels.GetChannelID(provider, fieldId, recordNumber);
						break;
					case 613: //Telephone Autodial TxSequence (UI AB2)
						// Builds the filtered preset call list from the whole tier; this ID has no
						// work when mapping from the UI, and 614 below is the same.
						gobjLocalTier.SelcallNetworkPresets.ConstructFilteredPresetCalls(tier);
						break;
					case 614: //Fixed Format Call (UI AB2)
						gobjLocalTier.SelcallChannelPresets.ConstructFilteredFixedFormatCalls(tier);
						break;
					case 615: //Signalling Type  (UI U)
						break;
					case 616: //Channel Sequencing (UI AB)
						gobjLocalTier.SelcallNetworkPresets.GetChannelSequence(tier, fieldId, recordNumber);
						break;
					case 617: //3-Way Selectors Transmit Zone ID, Scan group ID & Network(UI(S, T2) 
						// 3-way selector values are read per record by field key; the setter side
						// takes the same arguments.
						gobjLocalTier.ThreeWaySelector.Get3WaySelectorValues(tier, fieldId, recordNumber);
						break;
					case 618: //Signalling on PTT Press (UI AB)
						gobjLocalTier.Networks.GetSignallingOnPttPress(tier, fieldId, recordNumber);
						break;
					case 619:
						gobjLocalTier.DTMF.ConvertTonesToSequence(tier, fieldId, recordNumber);
						break;
					case 620: //SEQ Identity
						break;
					case 621: //SIBT (UI AB2)
						gobjLocalTier.Networks.SIBTEnabledToUI(tier, recordNumber);
						break;
					case 622: //SIBTFrequency
						gobjLocalTier.Networks.SIBTFrequencyToUI(tier, recordNumber);
						break;
					case 624:
						gobjLocalTier.AudibleIndicators.GetCadence(tier, fieldId, recordNumber);
						break;
					case 626:
						gobjLocalTier.Statuses.GetControlStatusValue(tier, fieldId, recordNumber);
						break;
					case 627: //Sync Sequences (UI U)
						gobjLocalTier.TrunkedNetwork.GetSYNCSequence(provider, recordNumber);
						break;
					case 628: //Digital
						break;
					case 629: //Trunking Mode
						break;
					case 630: //Non Aplicable Channels
						gobjLocalTier.TrunkedChannelBlocks.GetNonApplicableChannels(provider, recordNumber);
						break;
					case 631: //ANNData
						break;
					case 632:
						gobjLocalTier.Compliance.ConvertStandardsComboToFccSwitch(provider, recordNumber);
						break;
					case 633: //phone numbers (UI AB2)
						gobjLocalTier.SelcallChannelPresets.MapCallDiallingSequencesToUI(tier);
						break;
					case 634: 
						// Regenerates BCD events first, then the programmable I/O data, both from
						// the tier; TransformFromUI only calls SetBCDEvents for this ID.
						gobjLocalTier.ProgIO.GenerateBCDEvents(tier);
						gobjLocalTier.ProgIO.GenerateProgIOData(tier);
						break;
					case 635:
						break;
					case 636: //External Alerts
						gobjLocalTier.ExternalAlerts.GetAlerts(tier, fieldId, recordNumber);
						break;
					case 637: //External Alert Bits
						gobjLocalTier.ExternalAlerts.GetExternalAlerts(tier);
						break;
					case 638:
						break;
					case 639:  //Status Data
						gobjLocalTier.SelcallNetworkPresets.MapStatusBurstToUI(tier, recordNumber);
						break;
					case 640://Security PIN
						gobjLocalTier.UI.GetSecurityPIN(provider);
						break;
					case 641:
						gobjLocalTier.SelcallUtils.MapFormatsToUI(tier);
						break;
					case 642:
						gobjLocalTier.UI.GetUIPrefsAudibleMode(provider, fieldId, recordNumber);
						break;
					case 643:
						// ANI list labels (643, 650, 660) are produced only in this direction;
						// each of these handlers gets both the tier and the provider.
						gobjLocalTier.MDCAniList.GetChannelProfileANIListLabel(tier, provider, fieldId, recordNumber);
						break;
					case 644:
						break;
					case 645:
						break;
					case 646:
						// ID 646 also has work only on this side.
						gobjLocalTier.Selectors.GetSelectorZoneID(tier, fieldId, recordNumber);
						break;
					case 650:
						gobjLocalTier.MDCAniList.GetANIListLabel(tier, provider, fieldId, recordNumber);
						break;
					case 651:
						gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockFields(provider, recordNumber);
						break;
					case 652:
						break;
					case 653:
						gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockStartFrequencies(provider, recordNumber);
						break;
					case 654:
						gobjLocalTier.TrunkedChannelBlocks.GetChannelBlockSpacing(provider, recordNumber);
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
						gobjLocalTier.MDCAniList.GetANIIDLabel(tier, provider, fieldId, recordNumber);
						break;
					case 661:
						break;
					case 662:
						break;
					case 663:
						break;
					case 664:
						break;
					case 665:
						// Unlike its setter, this getter takes no field key, only the provider and
						// record; 664, its neighbour, has no work here.
						gobjLocalTier.FleetParameters.GetPrimeEmergencyAddressIdent(provider, recordNumber);
						break;
					case 666:
						break;
					case 668:
						// The only handler here given tier.Messenger along with the field key.
						gobjLocalTier.ProgIO.GetAudioIO(provider, fieldId, recordNumber, tier.Messenger);
						break;
					case 669:
						break;
					// No work here; TransformFromUI rebuilds the filtered groups for this ID.
					case 670: //Note: code in Data Schema, filters when one entry
						break;
					case 671:
						gobjLocalTier.TrunkedNetwork.GetTLMinutesAndSeconds(provider, recordNumber);
						break;
					case 672:
						break;
					case 673:
						break;
					case 674:
						break;
					case 675:
						gobjLocalTier.TrunkedChannelBlocks.GetCompanding(provider, recordNumber);
						break;
					case 676:
						gobjLocalTier.TrunkedChannelBlocks.GetHuntChannels(provider, recordNumber);
						break;
					case 677:
						// Reads the fleet prefix through FleetIdentity, while TransformFromUI
						// writes ID 677 through MPT.
						gobjLocalTier.FleetIdentity.GetFleetPrefix(provider, fieldId, recordNumber);
						break;
					case 678:
						gobjLocalTier.MPT.GetFleetIndividualNumber(provider, fieldId, recordNumber);
						break;
					case 679:
						// Converts 1327 to 1343 here, the opposite of TransformFromUI's conversion
						// for the same ID.
						gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(provider, fieldId, recordNumber);
						break;
					case 680:
						gobjLocalTier.MPT.GetFleetGroupNumber(provider, fieldId, recordNumber);
						break;
					case 681:
						gobjLocalTier.MPT.GetFleetHighGroupNumber(provider, fieldId, recordNumber);
						break;
					case 682:
						gobjLocalTier.RadioUnitId.GetOwnGroupNumber(provider, fieldId, recordNumber);
						break;
					case 683:
						gobjLocalTier.RadioUnitId.GetOwnGroupPrefix(provider, fieldId, recordNumber);
						break;
					case 684:
						gobjLocalTier.RadioUnitId.GetOwnGroupIdent(provider, fieldId, recordNumber);
						break;
					case 686:
						modPhoenixCommon.CopyTierToUI(provider, fieldId, recordNumber);
						break;
					case 687:
						gobjLocalTier.RadioUnitId.GetANNFields(tier, fieldId, recordNumber);
						break;
					case 688:
						gobjLocalTier.RadioUnitId.GetRadioUnitID(provider, fieldId, recordNumber);
						break;
					case 689:
						gobjLocalTier.ANNInterfleet.GetIFANNPrefix(provider, fieldId, recordNumber);
						break;
					case 690:
						// Takes the tier here, where TransformFromUI's SetIFANNFleet takes the
						// provider.
						gobjLocalTier.ANNInterfleet.GetIFANNFleet(tier, fieldId, recordNumber);
						break;
					case 691: //Zone Channels Channel Sequence Number (UI AB2) 
                        gobjLocalTier.ZoneChannels.GetChannelNumber(tier, fieldId, recordNumber);
						break;
					case 692:
						gobjLocalTier.ScanGroups.GetGroupNumber(tier, fieldId, recordNumber);
						break;
					case 694:
						gobjLocalTier.Startup.MapStartupChannelOrGroupToUi(tier);
						break;
					case 695:
						// A Set call on the to-UI side; TransformFromUI does nothing for 695.
						gobjLocalTier.Networks.SetEmergencyMaximumCyclingTime(tier, recordNumber);
						break;
					case 696:
						break;
					case 697:
						gobjLocalTier.DataParams.GetSYNDSequence(provider, recordNumber);
						break;
					case 698:
						break;
					default:
						// Unknown IDs return false before leaving the try block, so they are
						// reported without an exception.
						return false;
				}
			}
			catch (Exception e)
			{
				// Every exception from the cases above, whatever its type, becomes a plain
				// Exception whose message reads "TransformToUI[612]: Failed with", a new line,
				// then the original's ToString text with its stack trace; the original is not
				// attached as InnerException.
				throw new Exception("TransformToUI[" + mappingID + "]: Failed with " + Environment.NewLine + e.ToString());
			}

			return true;
		}
	}
}
