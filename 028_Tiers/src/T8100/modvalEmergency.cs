/*
 * Emergency settings are validated here, each check reading other records through the tier's
 * current provider before accepting a new value. Each validator takes the tier, the field
 * identifier and usually the proposed value and record number, and returns false to reject the
 * change. Several checks warn or ask the user through the tier's messenger before deciding.
 * Turning emergency off and recalculating the repeat interval also write derived values back into
 * the provider's fields.
 */
using Microsoft.VisualBasic;
using System;
using Types;
using Garteno.DataSchema;
namespace Tiers.T8100
{
    public static class modvalEmergency
    {
        #region ValidateEmCyclingType
        /// <summary>
        /// Acts only when the proposed cycling type is 1; any other value is accepted without
        /// prompts, and the method returns true unless the user answers No to the confirmation.
        /// </summary>
        public static Boolean ValidateEmCyclingType(Itier objTier, String strUIID, Object vntValue, int lngRecordNr)
        {
            int lngCurrentNetworkID = 0;
            String strMsg = "";
            Boolean fOkay = true;
            Iprovider objProvider = objTier.CurrentProvider;
            // The current network number is read from record 1 and used as the record index into
            // the EmergencyEnabled field.
            lngCurrentNetworkID = (int)objProvider.Fields["CurrentNetworkNr"].get_ValueLong(1);
            int lngValue = Convert.ToInt32(vntValue);
            if (lngValue == 1)
            {
                // Signalling type is read at the edited record, while the emergency flag below is
                // read at the current network's record.
                if (objProvider.Fields["SignallingType"].get_ValueLong(lngRecordNr) != (int)cpcvnw_networkType_t.cpcvnwSelcall_t)
                {
                    // This branch only informs the user and never rejects the value.
                    if (objProvider.Fields["EmergencyEnabled"].get_ValueLong(lngCurrentNetworkID) == 1)
                    {
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkDoesNotUseSelcallSignallingThereforeEmergencyCyclingCannotBeResetRemotelyConsiderUs;
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information);
                    }
                }
                else
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.SettingTheCyclingTypeToContinuousWillResultInAnInfiniteNumberOfTransmissionsIfNoAcknowledgementIsRec;
                    // Declining the Yes/No prompt rejects the value before any state changes.
                    if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                    {
                        return false;
                    }

                }
                
            }
            return fOkay;
 
        }
        #endregion

        #region ValidateEmergencyEnabled
        /// <summary>
        /// Only switching emergency off (value 0) is checked; enabling passes straight through and
        /// returns true.
        /// </summary>
        public static Boolean ValidateEmergencyEnabled(Itier objTier, String strUIID, Object vntValue, int lngRecordNr)
        {
            String strChannelID = String.Empty;
            int lngCounter = 0;
            int lngCurrentNetworkID = 0;
            int lngNetworkID = 0;
            int lngCounter2 = 0;
            String strMsg = String.Empty;
            Boolean fOkay = true;
            Iprovider objProvider = objTier.CurrentProvider;
            if (Convert.ToInt32(vntValue) == 0)
            {
                // This is the network being disabled; other records' dedicated channels are
                // matched against it.
                lngCurrentNetworkID = (int)objProvider.Fields["NetworkID"].get_ValueLong(lngRecordNr);
                for (lngCounter = 1; lngCounter <= objProvider.Fields["EmChannelType"].RecordCount; lngCounter++)
                {
                    // The edited record is skipped, and only records that have emergency enabled
                    // with channel type 1 are considered.
                    if (lngCounter != lngRecordNr
                        && objProvider.Fields["EmergencyEnabled"].get_ValueLong(lngCounter) == 1
                        && objProvider.Fields["EmChannelType"].get_ValueLong(lngCounter) == 1)
                    {
                        lngNetworkID = (int)objProvider.Fields["NetworkID"].get_ValueLong(lngCounter);
                        // Channel IDs are compared as strings produced from the long values, so
                        // equal numbers always match.
                        strChannelID = Convert.ToString(objProvider.Fields["EmChannel"].get_ValueLong(lngCounter));
                        for (lngCounter2 = 1; lngCounter2 <= objProvider.Fields["ChannelID_t9k"].RecordCount; lngCounter2++)
                        {
                            // A hit means another record's emergency channel lives on the network
                            // being disabled, so disabling it is refused.
                            if (strChannelID == Convert.ToString(objProvider.Fields["ChannelID_t9k"].get_ValueLong(lngCounter2))
                                && objProvider.Fields["ChannelNetworkID_t9k"].get_ValueLong(lngCounter2) == lngCurrentNetworkID)
                            {
                                strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotTurnOffEmergencyForThisNetworkBecauseItContainsChannel_WhichIsBeingUsedAsAnEmergencyDed;
                                String label = objTier.CurrentProvider.Items[5].Fields["ChannelLabel"].get_ValueString(lngCounter2);
                                long chNum = objTier.CurrentProvider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngCounter2);
                                // The message tokens are the channel number, the channel label and
                                // the network of the record that references the channel.
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, chNum.ToString(), label, lngNetworkID.ToString());
                                return false;
                            }
                        }
                    }
                }
                // The reset runs only after no conflict was found, so a rejection leaves the
                // record's emergency fields unchanged.
                objProvider.Fields["SIBTTxCyclingEnabled_t9k"].set_ValueLong(lngRecordNr, 0);
                objProvider.Fields["EmChannelType"].set_ValueLong(lngRecordNr, 0);
                objProvider.Fields["EmChannel"].set_ValueLong(lngRecordNr, 0);
                objProvider.Fields["EmCalloutType"].set_ValueLong(lngRecordNr, 0);
                // The cycling type is reset to 2, not 0, unlike the other cleared fields.
                objProvider.Fields["EmCyclingType"].set_ValueLong(lngRecordNr, 2);                                   
            }
            return fOkay;
 
        }
        #endregion

        #region ValidateRepeatInterval
        /// <summary>
        /// Accepts values of at least 5000 that are whole multiples of 1000. For example, 4000
        /// fails the minimum, 5500 fails the step (5500 % 1000 = 500) and 6000 passes.
        /// </summary>
        public static Boolean ValidateRepeatInterval(Itier objTier, String strUIID, int lngValue)
        {
            Boolean fOkay = false;
            String strCaption = String.Empty;
            String strMsg = String.Empty;
            fOkay = true;
         
            // The minimum is tested first, so a value that breaks both rules only reports the
            // minimum.
            if (lngValue < 5000)
            {
                fOkay = false;
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBeGreaterThan_Tk1_;
                strCaption = objTier.Messenger.GetFieldLabel(strUIID);
                // The limit is passed as text to fill the second token of the message, and the
                // field's display label fills the first.
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strCaption, Convert.ToString((short)5000));
            }
            else if ((lngValue % 1000) != 0)
            {
                fOkay = false;
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustHaveAStepOf_Tk1_;
                strCaption = objTier.Messenger.GetFieldLabel(strUIID);
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strCaption, Convert.ToString((short)1000));
            }    
            return fOkay;
       
        }
        #endregion

        #region ValidateRepeatInterval1
        /// <summary>
        /// Rather than checking a value, this recalculates the field named by UIID from the
        /// signalling timings and always returns true. The result is three gaps plus one tone, with
        /// a floor of 200.
        /// </summary>
        public static Boolean ValidateRepeatInterval1(Itier objTier, String UIID, int RecordNr)
        {
            int lngGap = 0;
            int lngTone = 0;
            int lngCounter = 0;
            int lngValue = 0;
            int lngSystemID = 0;
            Iprovider objProvider = objTier.CurrentProvider;

            // This ID selects the matching signalling-system record for either Selcall or DTMF
            // below.
            lngSystemID = objProvider.Fields["NetworkSignallingID"].get_ValueLong(RecordNr);
            switch (objProvider.Fields["SignallingType"].get_ValueLong(RecordNr))
            {
                case (int)cpcvnw_networkType_t.cpcvnwSelcall_t:
                    // The loop stops at the first record whose system ID matches, and lngCounter
                    // is then used as the record index for the timing fields.
                    for (lngCounter = 1; lngCounter <= objProvider.Fields["SignalSystemId_t9k"].RecordCount; lngCounter++)
                    {
                        if (objProvider.Fields["SignalSystemId_t9k"].get_ValueLong(lngCounter) == lngSystemID)
                        {
                            break;
                        }
                    }
                    lngGap = (int)objProvider.Fields["GapPeriod"].get_ValueLong(lngCounter);
                    lngTone = (int)objProvider.Fields["TonePeriod"].get_ValueLong(lngCounter);
                    // Selcall stores the tone period as a code, which is mapped to a value here.
                    // For example, code 3 becomes 40. Codes outside 1 to 7 are kept as they are.
                    switch (lngTone)
                    {
                        case 1:
                            lngTone = 20;
                            break;
                        case 2:
                            lngTone = 33;
                            break;
                        case 3:
                            lngTone = 40;
                            break;
                        case 4:
                            lngTone = 50;
                            break;
                        case 5:
                            lngTone = 60;
                            break;
                        case 6:
                            lngTone = 70;
                            break;
                        case 7:
                            lngTone = 100;
                            break;
                    }
                    break;

                case (int)cpcvnw_networkType_t.cpcvnwDTMF_t:
                    for (lngCounter = 1; lngCounter <= objProvider.Fields["DTMFNetworkSigSystemID"].RecordCount; lngCounter++)
                    {
                        if (objProvider.Fields["DTMFNetworkSigSystemID"].get_ValueLong(lngCounter) == lngSystemID)
                        {
                            break;
                        }
                    }
                    lngGap = (int)objProvider.Fields["DTMFIntertoneGap"].get_ValueLong(lngCounter);
                    // DTMF timings are used directly, with no code mapping.
                    lngTone = (int)objProvider.Fields["DTMFStandardTonePeriod"].get_ValueLong(lngCounter);
                    break;

                // For these signalling types, and for any type not listed, gap and tone stay 0, so
                // the result becomes the 200 floor.
                case (int)cpcvnw_networkType_t.cpcvnwInGate_t:
                    break;

                case (int)cpcvnw_networkType_t.cpcvnwCallSign_t:
                    break;

                case (int)cpcvnw_networkType_t.cpcvnwCaptiveGate_t:
                    break;
            }

            // Worked example: a Selcall gap of 40 with tone code 3 gives 3*40+40 = 160, which is
            // raised to 200.
            lngValue = ((3 * lngGap) + lngTone);
            if (lngValue < 200)
            {
                lngValue = 200;
            }            
            // The computed value is written into the provider even though the method is named as a
            // validator.
            objProvider.Fields[UIID].set_ValueLong(RecordNr, lngValue);

            return true;
        }
        #endregion

        #region ValidateChannelID
        /// <summary>
        /// Rejects the edit when the channel at RecordNr is used as an emergency dedicated channel.
        /// Otherwise it returns true without changing anything.
        /// </summary>
        public static Boolean ValidateChannelID(Itier objTier, String UIID, object Value, int RecordNr)
        {
            String strMsg = String.Empty;
            int lngChannelID = 0;
            int RecordNr1 = 0;
            IdbItem objEmergencyItem = null;
            IdbItem objChannelItem = null;

            Iprovider objProvider = objTier.CurrentProvider;
            objEmergencyItem = objProvider.Items[21];
            objChannelItem = objProvider.Items[53];

            // The channel ID comes from the edited record and is compared against the tracker
            // values in the channel item.
            lngChannelID = (int)objProvider.Fields["ChannelID_t9k"].get_ValueLong(RecordNr);
            for (RecordNr1 = 1; RecordNr1 <= objEmergencyItem.RecordCount; RecordNr1++)
            {
                // The emergency and channel items are read at the same record index RecordNr1, and
                // all three conditions must hold for a rejection.
                if ((objEmergencyItem.Fields["EmergencyEnabled"].get_ValueLong(RecordNr1) == 1)
                && (objChannelItem.Fields["ChannelType"].get_ValueLong(RecordNr1) == 1) 
                &(objChannelItem.Fields["ChannelIDTracker"].get_ValueLong(RecordNr1) == lngChannelID))
                {                  
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotChangeTheNetworkThisChannelBelongsToBecauseItIsBeingUsedAsAnEmergencyDedicatedChannel;
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                        return false;                    
                }
            }
            return true;
        }
        #endregion

        #region ValidateEmChannel
        /// <summary>
        /// Checks a proposed emergency channel ID against the channel list. An empty value, or an
        /// ID matching no channel, is accepted without prompts.
        /// </summary>
        public static Boolean ValidateEmChannel(Itier objTier, String UIID, object Value, int RecordNr)
        {
            Boolean fOkay = false;
            int lngCounter = 0;
            int lngChannelID = 0;
            String strMsg = String.Empty;
            fOkay = true;
            if (string.IsNullOrEmpty(Convert.ToString(Value))) { return fOkay; }


            Iprovider objProvider = objTier.CurrentProvider;
            for (lngCounter = 1; lngCounter <= objProvider.Fields["5.ChannelIDTracker"].RecordCount; lngCounter++)
            {
                lngChannelID = (int)objProvider.Fields["5.ChannelIDTracker"].get_ValueLong(lngCounter);
                // Only the first channel whose tracker ID equals the proposed value is examined,
                // because every outcome after a match either breaks or returns.
                if (lngChannelID == Convert.ToInt32(Value))
                {
                    // A Tx power of 0 triggers a confirmation prompt. Answering Yes continues to
                    // the network check below rather than accepting at once.
                    if (objProvider.Fields["TxPower_t9k"].get_ValueLong(lngCounter) == 0)
                    {
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel;
                        if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                        {
                            return false;
                        }
                    }
                    // The channel's network is compared with the network of the edited emergency
                    // record. A match accepts the value with no further prompt.
                    if (objProvider.Fields["5.ChannelNetworkIdUI"].get_ValueLong(lngCounter) == objProvider.Fields["NetworkID"].get_ValueLong(RecordNr))
                    { break; }
                    else
                    {
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN;
                        // For a channel on a different network, any answer other than No accepts
                        // it, and No rejects the value.
                        if (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) != MsgBoxResult.No)
                        {
                            break;
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
            }
            return fOkay;
        }
        #endregion

    }
}
