/*
 * Sends a field changed in the UI to the handler that writes it back to the stored data, chosen by
 * the field's MappingID. TransformFromUI builds an item key from the field's ItemID and FieldName.
 * It then calls the handler in a per-ID switch, passing the key, the field object or only the
 * provider, and reports whether the ID was recognised. Handlers live in other static modules,
 * among them modSelcallSetup and modSelcallToneSets.
 */
using System.Windows.Forms;
using XpaCore;
using ComVectorLib1;
using TerminalSupportSoftwareResources;
using GartenoPublicInterface = Garteno.XpaPublicInterface;
using Types;
using Garteno.DataSchema;

namespace Tiers.T8100
{
    /// <summary>
    /// Has no state. Its one method is a dispatch table from mapping ID to handler call.
    /// </summary>
    static class modTransformFromUI
    {
        // ===================================================================== *
        // Description:    Main transform driver for mapping from UI
        // Arguments/Returns:   true if the mapping ID was handled
        // Picture:  
        // Business rules: 
        // Called from: CommonTasks, OnSetEvent 
        // Calls:  
        // Algorithm: 
        // ===================================================================== *
        public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            // Any ID without a case, including 0, falls to the default and returns false.
            int intMappingID = field.MappingID;
            // For example, ItemID 29 and FieldName "DerivedTxFormat" give "29.DerivedTxFormat",
            // the form that SetSelcallFormat switches on. SetSelcallTone receives the field object
            // instead and matches on FieldName alone.
            string itemKey = field.ItemID + "." + field.FieldName;

            switch (intMappingID)
            {
                case 501:
                    // The channel handlers for 501 and 502 receive the field object rather than
                    // the item key.
                    modChannels.SetTxFrequency(provider, field, recordNumber);
                    break;
                case 502:
                    modChannels.SetRxFrequency(provider, field, recordNumber);
                    break;
                case 509:
                    modData.SetXonXoff(provider, itemKey, recordNumber);
                    break;
                case 512:
                    modNetworks.SetSystemID(provider, itemKey, recordNumber);
                    break;
                case 513:
                    modChannels.SetIsBirdieChannel(provider, field, recordNumber);
                    break;
                case 514:
                    modChannels.SetChannelNetworkID(provider, field, recordNumber);
                    break;
                case 516:
                    modSelcallToneSets.SetToneSet(provider, itemKey, recordNumber);
                    break;
                case 517:
                    modSelcallToneSets.SetCustomFrequencies(provider, itemKey, recordNumber);
                    break;
                case 518:
                    // Some handlers take only the provider and receive no record number.
                    modPTT.SetGeneratePTT(provider);
                    break;
                case 520:
                    modSelcallSetup.SetSelcallFormat(provider, itemKey, recordNumber);
                    break;
                case 521:
                    // Receives the field object, not itemKey, because SetSelcallTone reads the
                    // edited text from it and switches on its FieldName.
                    modSelcallSetup.SetSelcallTone (provider, field, recordNumber);
                    break;
                case 524:
                   modFixedFormatBursts.SortFixedFormatPresets(provider);
                    break;
                case 525:
                    modChannels.SetPresetSelcallIndex(provider, field, recordNumber);
                    break;
                case 528:
                   modControlStatus.SetControlStatusValue(provider, itemKey, recordNumber);
                    break;
                case 529:
                    modControlStatus.SetGenerateControlStatus(provider, itemKey, recordNumber);
                    break;
                case 530:
                    // The two programmable IO handlers are the only ones also given the tier.
                    modProgIO.SetActionParameters(tier, provider, itemKey, recordNumber);
                    break;
                case 533:
                    modProgIO.SetDigitalIO(tier, provider);
                    break;
                case 535:
                    // new free format signalling record
                    modFreeFormat.SetFreeFormatFields(provider, recordNumber);
                    break;
                case 540:
                    modSpecifications.SetBand(provider, itemKey, recordNumber);
                    break;
                case 541:
                    modPersonalityOptions.SetGenerateMicGain(provider);
                    break;
                case 542:
                    // Handled inline. The field's value is copied unchanged into "29.SelcallID"
                    // for the same record number.
                    provider.get_Field("29.SelcallID").set_ValueLong(recordNumber, field.get_ValueLong(recordNumber));
                    break;
                case 545:
                    modAudibleIndicators.SetAlertDuration(provider, recordNumber);
                    break;
               case 546:
                    modAudibleIndicators.SetAlertType(provider, recordNumber);
                    break;
                case 547:
                    modNetworks.SetNetworkSignallingID(provider, itemKey, recordNumber);
                    break;
                case 552:
                   modNetworks.SetSignallingOnPTTRelease(provider, itemKey, recordNumber);
                    break;
                case 554:
                     modGPS.SetGPSPosOnPTT(provider, itemKey, recordNumber);
                    break;
                case 563:
                    modData.SetDataIdentity(provider, itemKey, recordNumber);
                    break;
                case 567:
                    modChannels.SetCompanding(provider,  recordNumber);
                    break;
                case 568:
                    modUIPreferences.SetPATimer(provider);
                    break;
                case 574:
                    modDTMF.SetChannelPreset(provider, itemKey, recordNumber);
                    break;
                case 576:
                    modType99.SetToneFrequencies(provider, recordNumber);
                    break;
                case 579:
                    modNetworks.SetTxCyclingBegin( provider,  itemKey,  recordNumber);
                    break;
                case 580:
                    modNetworks.SetTxCyclingEnd(provider,  itemKey,  recordNumber);
                    break;
                case 581:
                    modData.SetCCDICallerID(provider, itemKey, recordNumber);
                    break;
                case 582:
                    modNetworks.SetAutoOverBeep(provider, itemKey, recordNumber);
                    break;
                case 583:
                    modData.CopyCallerIDEncode(provider, itemKey, recordNumber);
                    break;
                // These IDs are recognised but need no work here, and unlike an unknown ID they
                // still return true.
                case 515:
                case 527:
                case 532:
                case 538:
                case 548:
                case 578:
                    break;
                default:
                    return false;
            }

            // Every handled case, including the no-op ones, breaks out of the switch to reach this
            // line.
            return true;
        }
    }
}
