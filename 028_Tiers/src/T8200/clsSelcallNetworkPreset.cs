using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using TierSupport;
using ComVectorLib1;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using XpaCore;

namespace Tiers.T8200
{
    /// <summary>
    /// Class to implement functions for Free Format Selcall sequences 
    /// </summary>
    internal class clsSelcallNetworkPreset
    {
        #region Constants
        private const int CUSTOM_MODE = 0;
        private const int kAnyChanSigSysId = -1;

        private const int ITEM_CHANNEL = 5;
        private const int ITEM_NETWORK = 21;
        private const int ITEM_SELCALL = 29;
        private const int ITEM_FREE_FORM_SEQUENCES = 49;
        private const int ITEM_ALPHA_LABEL = 73;
        private const int ITEM_PRESET_CALL_MAIN = 1075;
        private const int ITEM_PRESET_CALL_SUB = 1076;
        private const int ITEM_ANI_MAIN = 1077;
        private const int ITEM_ANI_SUB = 1078;
        private const int ITEM_AUTOACK_MAIN = 1079;
        private const int ITEM_AUTOACK_SUB = 1080;
        private const int ITEM_EMERGENCY_MAIN = 1081;
        private const int ITEM_EMERGENCY_SUB = 1082;
        private const int ITEM_VALUE_TRACKER = 1115;
        private const int ITEM_CHANNEL_SEQUENCES = 1123;
        #endregion Constants

        #region Public Methods

        #region Refresh Methods
        /// <summary>
        /// Function to update the UI with the selected preset calls from a signalling system upon selection of a new
        /// signalling system.
        /// </summary>
        /// <param name="objTier">
        public bool UpdateFilteredPresetCalls(Itier objTier, int lngNewSigSysId, int lngOverrideCurrentSigSysId = -1)
        {
            int lngCurrentSigSys = 0;
            Iprovider iProvider = objTier.CurrentProvider;

            bool isUpdatingUIOnFieldChange = iProvider.UpdateUIOnFieldChange;

            try
            {
                // Don't update UI as we have to run each through a per view validation
                iProvider.UpdateUIOnFieldChange = false;

                // We need to get the base signalling def of the signalling record selected
                if (lngOverrideCurrentSigSysId == -1)
                {
                    // CURRENTSELCALLNUMBER is a selcall record number. It is then mapped to that
                    // record's signalling system ID.
                    lngCurrentSigSys = iProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
            
                    lngCurrentSigSys = iProvider.Items[ITEM_SELCALL].Fields["SignalSystemId"].get_ValueLong(lngCurrentSigSys);

                    // If the sub view already holds rows, their signalling system is the one being
                    // displayed and takes precedence over the selcall record.
                    if (iProvider.Items[ITEM_PRESET_CALL_SUB].RecordCount != 0)
                    {
                        lngCurrentSigSys = iProvider.Items[ITEM_PRESET_CALL_SUB].Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].get_ValueLong(1);
                    }
                }
                else
                {
                    // We are already in the process of changing the Network ID, so use the overriding Sig Sys.
                    lngCurrentSigSys = lngOverrideCurrentSigSysId;
                }

                // Edits in the sub views are written back for the old system before the sub views
                // are rebuilt. Reversing this order would lose them.
                if (lngNewSigSysId != CUSTOM_MODE)
                {
                    //create the main selcall views
                    RefreshMainViews(objTier, lngCurrentSigSys);
                }
                else
                {
                    // Refresh the sub views for custom seq generation
                    lngNewSigSysId = lngCurrentSigSys;
                }
                
                RefreshSubViews(objTier, lngNewSigSysId);
            }
            finally
            {
                iProvider.UpdateUIOnFieldChange = isUpdatingUIOnFieldChange;
            }

            //refresh both main and sub grids
            objTier.Messenger.RefreshGridByUIID("SelcallPresetCallLabel");
            objTier.Messenger.RefreshGridByUIID("SelcallANIRptBurst");
            objTier.Messenger.RefreshGridByUIID("SelcallAutoAckRptBurst");
            objTier.Messenger.RefreshGridByUIID("SelcallEmergencyRptBurst");
            return true;

        }
        #endregion Refresh Methods

        #region Generate Methods
        /// <summary>
        /// Function to generate views from Item[FreeFormSequences] to be displayed in MDI grid(s).
        /// </summary>
        /// <param name="objTier">
        public void ConstructFilteredPresetCalls(Itier objTier)
        {
            //nothing to construct as there are no records
            if (objTier.CurrentProvider.Items[ITEM_SELCALL].RecordCount == 0)
            {
                return;
            }

            // Construct views
            Iprovider objProvider = objTier.CurrentProvider;

            int intTemp = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
            
            // A current selcall number below 1 is treated as the first record.
            if (intTemp < 1)
            {
                intTemp = 1;
            }

            // The filter here uses SelcallID, while other methods use SignalSystemId.
            // GenerateSubViews filters the sub views by this value.
            int signallingSystemId = objProvider.Items[ITEM_SELCALL].Fields["SelcallID"].get_ValueLong(intTemp);

            // Knowing the Signalling System Id, filter all Preset Calls from Sequences database containing signalling ID.
            IdbItem objItem20 = objProvider.Items[ITEM_ALPHA_LABEL];
            IdbItem objItem49 = objProvider.Items[ITEM_FREE_FORM_SEQUENCES];

            for (int lngRow = 1; lngRow <= objItem49.RecordCount; lngRow++)
            {
                //update the preset call names as these can be updated in the tone dictionary
                objItem49.Fields["DSDBM_FREE_FORM_LABEL"].set_ValueString(lngRow, objItem20.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(objItem49.Fields["DSDBM_FREE_FORM_LABEL_REF"].get_ValueLong(lngRow) + 1));
            }

            GenerateMainViews(objTier, objItem49);

            // Construct ANI, Auto Ack and Emergency Views
            // This is done by a filter on the SigSysId
            GenerateSubViews(objTier, signallingSystemId);

        }
        #endregion Generate Methods

        #region Set Methods
        /// <summary>
        /// Function to load a set of recently modified Preset Calls when a particular Signalling system is selected. This
        /// function does not generate sequences from bursts, as this is done only at change time.
        /// </summary>
        /// <param name="objTier">
        public void SetFilteredPresetCalls(Itier objTier)
        {
            Iprovider iprovider = objTier.CurrentProvider;

            if (iprovider.Items[ITEM_SELCALL].RecordCount == 0)
            {
                return;
            }

            int intCurrentRecord = iprovider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
            int lngSigSysId = iprovider.Items[ITEM_SELCALL].Fields["SignalSystemId"].get_ValueLong(intCurrentRecord);

            // Sub view edits are folded into the main views first, then RefreshTable rebuilds
            // Item49 from the main views. Both steps are needed for the edits to reach Item49.
            RefreshMainViews(objTier, lngSigSysId);

            RefreshTable(objTier);
        }

        /// <summary>
        /// Initializes the labels of preset calls currently in existence in the system, matching them with what is re recorded
        /// in Item[Selcall Rec].
        /// Since there is a possibility that a Sigsysid could reference more than 1 preset call, it is necessary to sort
        /// by Sigsysid and as a secondary key by RefItemId, count the number of records that have the same Sigsysid and assign
        /// previous/next record pointers appropriately for presets that have the same Sigsysid
        /// </summary>
        /// <param name="objTier"></param>
        public void PopulatePresetCallLabels(Itier objTier)
        {
            //all timed cvns have to have a label            
            Iprovider iProvider = objTier.CurrentProvider;
            bool blnAtEndOfGroup = false;

            IdbItem objItemFrWk = iProvider.Items[ITEM_FREE_FORM_SEQUENCES];
            IdbItem objItemAlpha = iProvider.Items[ITEM_ALPHA_LABEL];
            IdbItem objItemSelcall = iProvider.Items[ITEM_SELCALL];

            // An alpha record number converts to its ID by subtracting 1. Record 1 has ID 0, and
            // record 7 has ID 6. Every prev/next link and the selcall pointer below store IDs, not
            // record numbers.
            const int ALPHA_ID_OFFSET = 1;                  //To keep in line with IDs in the radio, first record's ID must be 0.
            const int NO_MATCH = -1;

            // Initialize all the presets calls on a signalling system to 0. Completed list of presets for a system
            // is updated before each presentation.
            for (int lngRow = 1; lngRow <= objItemSelcall.RecordCount; lngRow++)
            {
                objItemSelcall.Fields["DSDBM_SELCALL_PRESET_CALL_POINTER"].set_ValueLong(lngRow, 0);
            }

            // Iterate through the preset calls
            int intCurrSigSysRec = NO_MATCH;        //Signalling system record.
            int intPreviousRecord = NO_MATCH;       //Alphalabel: previous record (pertaining to Signalling system)
            int intCurrentRecord;                   //Alphalabel current record in loop.
            int lngCurrSigSys = 1;                  //Current signalling system, used for enumeration of alpha ids in activex.

            for (int lngRow = 1; lngRow <= objItemFrWk.RecordCount; lngRow++)
            {
                //Use values from Item49 rather than from the GUI as it works the same and is consistent across methods.
                cpcvnw_callSequenceType_t enmCallSequenceType = (cpcvnw_callSequenceType_t) objItemFrWk.Fields["FreeFormSeqID"].get_ValueLong(lngRow);
                int lngNumber = objItemFrWk.Fields["FreeFormSigSysID"].get_ValueLong(lngRow);

                //only make alphalabels for preset calls
                if ((int)enmCallSequenceType >= (int)cpcvnw_callSequenceType_t.kRxPresetCall1 & (int)enmCallSequenceType <= (int)cpcvnw_callSequenceType_t.kRxPresetCall100)
                {
                    intCurrentRecord = objItemAlpha.AddRecord();

                    if (intPreviousRecord == NO_MATCH)
                    {
                        intPreviousRecord = intCurrentRecord;   //if there is no conflict on ref sig system for preset call, initialise
                    }

                    //Check if Signalling System is new. If so, reset pointers.
                    if (lngNumber != lngCurrSigSys)
                    {
                        intCurrSigSysRec = NO_MATCH;
                        //reset for a new higher level in the tree, so need to reset the level to match
                        intPreviousRecord = intCurrentRecord;   //If system Id changed, reset to first record.
                    }

                    //This call will fail if there are duplicate selcall sequence entries for this particular system.
                    if (intPreviousRecord == intCurrentRecord)
                    {
                        // The signalling system ID is used directly as the record number in the
                        // selcall item. This assumes system IDs equal selcall record positions.
                        objItemSelcall.Fields["DSDBM_SELCALL_PRESET_CALL_POINTER"].set_ValueLong(lngNumber, intCurrentRecord - ALPHA_ID_OFFSET);
                    }
                    
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(intCurrentRecord, objItemFrWk.Fields["DSDBM_FREE_FORM_LABEL"].get_ValueString(lngRow));
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(intCurrentRecord, intCurrentRecord - ALPHA_ID_OFFSET);
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(intCurrentRecord, 4);
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(intCurrentRecord, lngRow - 1);

                    blnAtEndOfGroup = false;

                    //Build cyclic tree for multiple Alphalabels pertaining to single signalling record structure.
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(intCurrentRecord, intCurrentRecord - ALPHA_ID_OFFSET);      //Cyclic tree, first record's prev record is itself.
                    objItemAlpha.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(intCurrentRecord, intCurrentRecord - ALPHA_ID_OFFSET);      //Cyclic tree, last record's next record is first.

                    //Check if not first record in context of sigsys, if not re-establish cyclic tree.
                    if (intCurrSigSysRec != NO_MATCH)
                    {
                        objItemAlpha.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(intCurrentRecord, intCurrSigSysRec - ALPHA_ID_OFFSET);
                        objItemAlpha.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(intCurrSigSysRec, intCurrentRecord - ALPHA_ID_OFFSET);
                    }

                    //If at the end of the item, then construct the tree link from the last record of the item
                    if (lngRow == objItemFrWk.RecordCount)
                    {
                        blnAtEndOfGroup = true;
                    }

                    //If this is last record of the system (i.e. next record has different sig id)
                    if (objItemFrWk.Fields["FreeFormSigSysID"].get_ValueLong(lngRow + 1) != lngNumber)
                    {
                        blnAtEndOfGroup = true;
                    }

                    //If this is last record of the preset call system (i.e. next record is not a preset call type)
                    if (objItemFrWk.Fields["FreeFormSeqID"].get_ValueLong(lngRow + 1) > (int) cpcvnw_callSequenceType_t.kRxPresetCall100)
                    {
                        blnAtEndOfGroup = true;
                    }

                    if (blnAtEndOfGroup)
                    {
                        objItemAlpha.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(intPreviousRecord, intCurrentRecord - ALPHA_ID_OFFSET);
                        objItemAlpha.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(intCurrentRecord, intPreviousRecord - ALPHA_ID_OFFSET);
                    }
                    
                    // The free-form row keeps the zero-based alpha ID of its label.
                    // ConstructFilteredPresetCalls and CopyPresetCallToView add 1 to find the
                    // record again.
                    objItemFrWk.Fields["DSDBM_FREE_FORM_LABEL_REF"].set_ValueLong(lngRow, intCurrentRecord - ALPHA_ID_OFFSET);
                    intCurrSigSysRec = intCurrentRecord;
                    lngCurrSigSys = lngNumber;
                }
            }
        }

        /// <summary>
        /// Check that the Label for a network preset call is unique within the label items for the network. 
        /// Within the Serving Radio node of the architecture the Preset Calls label items are:
        /// Item[Free Form Selcall],Item[Free Form MDC1200], Item[Free Form DTMF] and Item[Free Form Message]
        /// </summary>
        /// <returns>
        public bool ValidatePresetLabel(Itier objTier, string strLabel, int lngRec)
        {
            // Uniqueness is checked only within the preset call sub view, which holds the presets
            // of one network. The same label may appear on another network.
            if (!gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items[ITEM_PRESET_CALL_SUB], "DSDBM_SELCALL_FREE_FORM_LABEL", strLabel, lngRec))
            {
                string strMessage = Resources.TheLabelForANetworkPresetCallMustBeUnique_Tk0_WithinTheLabelsForPresetCallsForThatNetwork_Tk0_Please;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, "\r\n");
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validate the burst that is about to be entered.
        /// </summary>
        /// <param name="RepeatTone">The repeat tone to check against; when empty it is read from the current selcall record</param>
        /// <returns>False if invalid</returns>
        public bool ValidateFreeFormatBurst(Itier objTier, string strUIID, ref object varValue, int lngRecordNr, string RepeatTone = "")
        {
            string strMessage = string.Empty;
            string strTone =  string.Empty;
            string strStatusCheck = string.Empty;

            // Validate the User Input to ensure that the Status burst is correct
            if (CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, "SELCALLANISTATUS") || CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, "SELCALLAUTOACKSTATUS"))
            {
                // The status control-value check runs first, on the raw entry, before any V/Q
                // normalisation or zero padding below.
                if (!ValidateStatusBurst(objTier, varValue))
                {
                    return false;
                }
            }

            // Validate that there are none of the repeater tones inside the selcall burst sequence.
            Iprovider iProvider = objTier.CurrentProvider;
            int intCurrentSelcall = iProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

            if (!string.IsNullOrEmpty(RepeatTone))
            {
                strTone = RepeatTone;
            }
            else
            {   
                // Get the tone from the hardware.
                strTone = Microsoft.VisualBasic.Conversion.Hex(iProvider.get_Field("RepeatTone").get_ValueLong(intCurrentSelcall));
            }

            // This test applies to every field routed here, gaps included. A gap value whose
            // digits contain the repeat tone's hex text is also rejected.
            if (Strings.InStr(Convert.ToString(varValue), strTone, CompareMethod.Binary) > 0)
            {
                strMessage = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strTone);
                return false;
            }

            if (CommonGlobals.ContainsIgnoreCaseInvariant(strUIID, "STATUS"))
            {
                strStatusCheck = Convert.ToString(varValue);
                // Change the VV, QQ to V, Q as this makes the calculations for size easier
                if (Strings.StrComp(strStatusCheck, "VV", CompareMethod.Binary) == 0)
                {
                    varValue = "V";
                    strStatusCheck = Convert.ToString(varValue);
                }
                else if (Strings.StrComp(strStatusCheck, "QQ", CompareMethod.Binary) == 0)
                {
                    varValue = "Q";
                    strStatusCheck = Convert.ToString(varValue);
                }

                // First check value outside of range and change accordingly
                if (Strings.InStr(iProvider.get_Field("TxFormat_t9k").get_ValueString(intCurrentSelcall), "SS", CompareMethod.Binary) > 0)
                {
                    // With two S positions, a single digit is padded to two. For example, "5"
                    // becomes "05". V and Q stay single, since they fill the whole status field.
                    if (!string.IsNullOrEmpty(strStatusCheck) & (Strings.StrComp(strStatusCheck, "V", CompareMethod.Binary) != 0 & Strings.StrComp(strStatusCheck, "VV", CompareMethod.Binary) != 0 & Strings.StrComp(strStatusCheck, "Q", CompareMethod.Binary) != 0 & Strings.StrComp(strStatusCheck, "QQ", CompareMethod.Binary) != 0) & strStatusCheck.Length == 1)
                    {
                        varValue = "0" + Convert.ToString(varValue);
                        strStatusCheck = Convert.ToString(varValue);
                    }
                }
                else if (Strings.InStr(iProvider.get_Field("TxFormat_t9k").get_ValueString(intCurrentSelcall), "S", CompareMethod.Binary) > 0)
                {
                    // With one S position, the numeric value must be 0..15. For example, 16 is
                    // rejected, while V and Q are accepted. Convert.ToInt32 expects decimal text
                    // here.
                    if (Strings.StrComp(strStatusCheck, "V", CompareMethod.Binary) != 0 & Strings.StrComp(strStatusCheck, "Q", CompareMethod.Binary) != 0 && !string.IsNullOrEmpty(strStatusCheck) && (!Information.IsNumeric(varValue) || Convert.ToInt32(varValue) > 15))
                    {
                        strMessage = Resources.ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015VOrQ;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
                else if (!string.IsNullOrEmpty(Convert.ToString(varValue)))
                {
                    strMessage = Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst;
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                    return false;
                }

                // Check that the V or Q is possible within the status string
                if (strStatusCheck.Length == 2)
                {
                    if (Strings.InStr(strStatusCheck, "V", CompareMethod.Binary) != 0)
                    {
                        strMessage = Resources.YouHaveAVWithAnotherCharacterInTheStatusBurstIfAVIsDefinedItCanBeTheOnlyCharacterInThisField;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }

                    if (Strings.InStr(strStatusCheck, "Q", CompareMethod.Binary) != 0)
                    {
                        strMessage = Resources.YouHaveAQWithAnotherCharacterInTheStatusBurstIfAQIsDefinedItCanBeTheOnlyCharacterInThisField;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            // Check for duplicate sequences
            string strSeqTemp = GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, strUIID, ref varValue, false);

            if (iProvider.get_Field(gobjLocalTier.SelcallUtils.GetSequenceFieldId(strUIID)).FindString(strSeqTemp, CVSearchDirection.searchForward) != -1)
            {
                strMessage = Resources.SelcallSequencesOfAParticularTypeMustBeUniqueWithinTheSelcallSystemPleaseEnterAUniqueSequence;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            // The derived sequence field is updated here, so the grid shows the new sequence
            // before the row is committed.
            iProvider.get_Field(gobjLocalTier.SelcallUtils.GetSequenceFieldId(strUIID)).set_ValueString(lngRecordNr, strSeqTemp);
            return true;
        }

        /// <summary>
        /// update all the sequence dependent fields, both strings and pointers to sequences
        /// </summary>
        public bool ValidateSequences(Itier objTier)
        {
            // Validation stops at the first invalid record of any sub view. Later items are not
            // checked.
            int[] _ITEMS_WITH_PRESETS = { ITEM_PRESET_CALL_SUB, ITEM_ANI_SUB, ITEM_AUTOACK_SUB, ITEM_EMERGENCY_SUB };
            
            // Check sequence burst sizes for each preset, ani, autoack and emergency
            foreach (int itemId in _ITEMS_WITH_PRESETS)
            {
                IdbItem item = objTier.CurrentProvider.Items[itemId];

                if (item.RecordCount != 0)
                {
                    for (int lngRec = 1; lngRec <= item.RecordCount; lngRec++)
                    {
                        if (!ValidateCurrentSequence(objTier, item, lngRec))
                        {
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Gets the sequence and sets this in the passed field name for the passed rec in Item49
        /// </summary>
        public void GetChannelSequence(Itier objTier, string strDerivedFieldID, int lngRecordNr)
        {
            int Pointer = 0;
            string CallPointerID = string.Empty;
            string FreeSequence = string.Empty;
            string WorkSequence = string.Empty;
            Iprovider Provider = objTier.CurrentProvider;

            // Channel and signalling pointers are stored zero-based. +1 turns them into 1-based
            // record numbers, so network 0 is record 1.
            int NetworkID = Provider.Items[ITEM_CHANNEL].Fields["ChannelNetworkId"].get_ValueLong(lngRecordNr) + 1;    //+1 due to old enumeration starting at 0      
            IdbItem Item13 = Provider.Items[ITEM_NETWORK];

            cpcvnw_networkType_t SignalType = (cpcvnw_networkType_t)Item13.Fields["SignallingType"].get_ValueLong(NetworkID);

            int signallingItem = Item13.Fields["SignallingPointer"].get_ValueLong(NetworkID) + 1;   //+1 due to old enumeration starting at 0        

            switch (strDerivedFieldID)
            {
                case "5.DSDBM_CHANNEL_ANI_SEQUENCE":
                    CallPointerID = "DSDBM_CHANNEL_ANI_CALL_POINTER";
                    break;

                case "5.DSDBM_CHANNEL_AUTO_ACK_SEQUENCE":
                    // Auto acknowledge references exist only on free-format networks. For other
                    // types the pointer is left unset and, for DTMF and MDC1200, the derived field
                    // is not written.
                    if (SignalType == cpcvnw_networkType_t.kFreeFormat)
                    {
                        CallPointerID = "DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER";
                    }
                    else
                    {
                        CallPointerID = null;
                    }
                    break;

                case "5.DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                    CallPointerID = "DSDBM_CHANNEL_EMERGENCY_CALL_POINTER";
                    break;
            }

            if (!string.IsNullOrEmpty(CallPointerID))
            {
                // A stored pointer of 0 becomes 1. The DTMF and MDC1200 branches treat 1 as "no
                // sequence" and write an empty string.
                Pointer = Provider.Items[ITEM_CHANNEL].Fields[CallPointerID].get_ValueLong(lngRecordNr) + 1; //+1 due to old enumeration starting at 0      
            }

            // For each different network type, what do we have?
            switch (SignalType)
            {
                case cpcvnw_networkType_t.kFreeFormat:
                    // Get the sequences
                    WorkSequence = Provider.Items[ITEM_SELCALL].Fields["DerivedTxFormat"].get_ValueString(signallingItem);
                    // For free format, a pointer of 0 or 1 lands on the base record or nothing,
                    // and GetFreeFormatSequence49 returns an empty string for both.
                    Provider.get_Field(strDerivedFieldID).set_ValueString(lngRecordNr, GetFreeFormatSequence49(objTier, Provider.Items[ITEM_FREE_FORM_SEQUENCES], Pointer, WorkSequence));                    
                    break;

                case cpcvnw_networkType_t.kDTMFNetwork:
                    if (!string.IsNullOrEmpty(CallPointerID))
                    {
                        if (Pointer > 1)
                        {
                            FreeSequence = gobjLocalTier.SelcallUtils.NumarrayToString(Provider.get_Field("66.DTMFNetworkPresetSequence").get_ValueNumList(Pointer));
                            // already adjusted for the DTMF #, * tones
                            FreeSequence = FreeSequence.Replace("E", "#");
                            FreeSequence = FreeSequence.Replace("F", "*");
                        }
                        else
                        {
                            FreeSequence = string.Empty;
                        }
                        Provider.get_Field(strDerivedFieldID).set_ValueString(lngRecordNr, FreeSequence);
                    }
                    break;

                case cpcvnw_networkType_t.kMDC1200Network:
                    if (!string.IsNullOrEmpty(CallPointerID))
                    {
                        if (Pointer > 1)
                        {
                            // An MDC1200 sequence is shown as the preset value followed by the
                            // radio ID, each as 4 hex digits. For example, 0x12 and 0x3A4 give
                            // "001203A4".
                            FreeSequence = XpaCore.CommonGlobals.ConvertNumericToHex(Provider.get_Field("147.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").get_ValueLong(Pointer), true).PadLeft(4, '0');
                            
                            int radioId = Provider.get_Field("147.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").get_ValueLong(Pointer);

                            string workSequence = XpaCore.CommonGlobals.ConvertNumericToHex(Provider.get_Field("146.DSDBM_MDC1200_RADIO_ID").get_ValueLong(radioId), true).PadLeft(4, '0');
                            FreeSequence += workSequence;
                        }
                        else
                        {
                            FreeSequence = string.Empty;
                        }
                        Provider.get_Field(strDerivedFieldID).set_ValueString(lngRecordNr, FreeSequence);
                    }
                    break;

                case cpcvnw_networkType_t.kPresetNetwork:
                    break;
            }
        }
        #endregion Set Methods

        #region Free Format Specific Methods
        /// <summary>
        /// Goes through all the burst and adds them up to make a free format sequence block from an item being GUI updated at the moment.
        /// This is used for the free format selcalls and not the TBSS implementations.
        /// </summary>
        public string GetFreeFormatSequenceFromBursts(Itier objTier, int lngRecordNr, string strUIID)
        {
            object varObject = "";
            return GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, strUIID, ref varObject, false);
        }
        
        /// <summary>
        /// Goes through all the bursts in the selcall record of the item being updated atm (GUI) and generates the Sequence field from this
        /// </summary>
        public string GetFreeFormatSequenceFromBursts(Itier objTier, int lngRecordNr, string strUIID, ref object varValue, bool blnSkipGroupFormat)
        {
            string strBurstString = string.Empty;
            Iprovider iprovider = objTier.CurrentProvider;
            string freeFormatSeq = string.Empty;

            const string DEFAULT_GROUP_TONE_STRING = "G";
            const string STATUS_BURST = "DSDBM_SELCALL_FREE_FORM_STATUS_BURST";

            // Get which Item the data resides in according to the UIID
            int lngItem = gobjLocalTier.SelcallUtils.GetFreeFormItemId(strUIID);

            IdbItem item = iprovider.Items[lngItem];

            int intCurrentSelcall = iprovider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

            // The order here is the on-air order of the sequence: repeat burst, burst 1, burst 2,
            // burst 3, then status. GAPn is appended after the burst at index n-1, so there is no
            // gap after the status burst.
            string[] burstNames = { "DSDBM_SELCALL_FREE_FORM_RPT_BURST", "DSDBM_SELCALL_FREE_FORM_BURST1", "DSDBM_SELCALL_FREE_FORM_BURST2", "DSDBM_SELCALL_FREE_FORM_BURST3", STATUS_BURST };

            for (int burst = 0; burst < burstNames.Length; burst++)
            {
                string burstName = burstNames[burst];

                // The field being edited is read from varValue, not from the item, because the new
                // value has not been stored yet. All other fields come from the stored record.
                if (CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, item.Fields[burstName].UIID))
                {
                    // The varValue is made up of the new value that is passed in to this function. This is the new burst value
                    strBurstString = System.Convert.ToString(varValue);

                    // In bursts other than status, the system's group tone is rewritten as "G", so
                    // sequences compare equal however the group tone is entered. Callers that
                    // already hold G markers pass blnSkipGroupFormat = true.
                    if (!blnSkipGroupFormat && burstName != STATUS_BURST)
                    {
                        // Replace the group tone with the group marker
                        string groupTone = CommonGlobals.ConvertToneToString(iprovider.get_Field("GroupTone").get_ValueLong(intCurrentSelcall));

                        strBurstString = Strings.Replace(strBurstString, groupTone, DEFAULT_GROUP_TONE_STRING, 1, -1, CompareMethod.Binary);
                        // The rewritten burst is passed back through varValue, so the caller
                        // stores the G-marked form.
                        varValue = strBurstString;
                    }
                }
                else
                {
                    // Otherwise just take what is already in the Item49 database and put into a concatenated string
                    strBurstString = item.Fields[burstName].get_ValueString(lngRecordNr);
                }

                if (Strings.StrComp(strBurstString, string.Empty, CompareMethod.Binary) != 0)
                {
                    freeFormatSeq += strBurstString;
                }

                // This is the part that will make up the delays shown on the UI
                if (burst < burstNames.Length - 1)
                {
                    string gapName = "DSDBM_SELCALL_FREE_FORM_GAP" + System.Convert.ToString(burst + 1);

                    int intGapLen;

                    if (CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, item.Fields[gapName].UIID))
                    {
                        // When a gap field is being edited, varValue holds the new gap length and
                        // must be numeric. Convert.ToInt32 throws on non-numeric text.
                        intGapLen = Convert.ToInt32(varValue);
                    }
                    else
                    {
                        intGapLen = item.Fields[gapName].get_ValueLong(lngRecordNr);
                    }

                    // Worked example: repeat burst "1", GAP1 2, burst 1 "2345", GAP2 0, burst 2 ""
                    // gives "1--2345". Gaps are dash counts, and an empty burst adds nothing.
                    freeFormatSeq += new string('-', intGapLen);
                }
            }

            return freeFormatSeq;
        }

        /// <summary>
        /// Function to set the Call Pointers in the Item[SELCALL Generation] Item class. The lngRec parameter
        /// is the record in Item[SELCALL Generation] that is zero based
        /// </summary>
        /// <param name="lngItemNr">
        public void SetChannelSequencePointers(Itier objTier, IdbField objField, int lngRec)
        {
            int networkId = 0;
            Iprovider iProvider = objTier.CurrentProvider;

            IdbItem item5 = iProvider.Items[ITEM_CHANNEL];

            // Get Network type of the selcall channel
            int intChanSigSys = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRec, ITEM_CHANNEL, ref networkId);
            int recNr = -1;
            
            // A negative signalling system ID means the channel has no network. In that case the
            // pointers are left as they are.
            if (intChanSigSys >= 0)
            {
                // Updates equivalent sequence pointer in item 18 to point to new value in Item 104
                switch (objField.FieldName)
                {
                    case "DSDBM_CHANNEL_ANI_SEQUENCE":
                        switch ((cpcvnw_networkType_t)networkId)
                        {
                            case cpcvnw_networkType_t.kFreeFormat:
                                // Do a search/find for the call sequence in Item[49]
                                recNr = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier, item5.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(lngRec), intChanSigSys, (int)cpcvnw_callSequenceType_t.kFwdAniSequence);
                                break;

                            case cpcvnw_networkType_t.kDTMFNetwork:
                                recNr = gobjLocalTier.DTMF.FindDTMFNetworkSequence(objTier, item5.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].get_ValueString(lngRec), intChanSigSys, (int)cpcvnw_callSequenceType_t.kFwdAniSequence);
                                break;

                            case cpcvnw_networkType_t.kMDC1200Network:
                                recNr = gobjLocalTier.MDC1200.FindMDC1200NetworkSequence(objTier, iProvider.get_Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(intChanSigSys), intChanSigSys, (int)cpcvnw_callSequenceType_t.kFwdAniSequence);
                                break;
                        }

                        // Any lookup that finds nothing, -1, stores pointer 0, which
                        // GetChannelSequence treats as "no sequence".
                        if (recNr != -1)
                        {
                            item5.Fields["DSDBM_CHANNEL_ANI_CALL_POINTER"].set_ValueLong(lngRec, recNr);
                        }
                        else
                        {
                            item5.Fields["DSDBM_CHANNEL_ANI_CALL_POINTER"].set_ValueLong(lngRec, 0);
                        }

                        break;

                    // Auto acknowledge is searched only on free-format networks. On other types
                    // recNr stays -1 and the pointer is reset to 0.
                    case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE":
                        if (networkId == (int)cpcvnw_networkType_t.kFreeFormat)
                        {
                            recNr = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier, item5.Fields["DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"].get_ValueString(lngRec), intChanSigSys, (int)cpcvnw_callSequenceType_t.kAutoAckSequence);
                        }

                        if (recNr != -1) // i.e. a freeformat network
                        {
                            item5.Fields["DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER"].set_ValueLong(lngRec, recNr);
                        }
                        else
                        {
                            item5.Fields["DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER"].set_ValueLong(lngRec, 0);
                        }
                        break;

                    case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                        switch ((cpcvnw_networkType_t)networkId)
                        {
                            case cpcvnw_networkType_t.kFreeFormat:
                                recNr = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier, item5.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(lngRec), intChanSigSys, (int)cpcvnw_callSequenceType_t.kEmergencySequence);
                                break;

                            case cpcvnw_networkType_t.kDTMFNetwork:
                                recNr = gobjLocalTier.DTMF.FindDTMFNetworkSequence(objTier, item5.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].get_ValueString(lngRec), intChanSigSys, (int)cpcvnw_callSequenceType_t.kEmergencySequence);
                                break;

                            case cpcvnw_networkType_t.kMDC1200Network:
                                recNr = gobjLocalTier.MDC1200.FindMDC1200NetworkSequence(objTier, iProvider.get_Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").get_ValueString(intChanSigSys), intChanSigSys, (int)cpcvnw_callSequenceType_t.kEmergencySequence);
                                break;

                            case cpcvnw_networkType_t.kPresetNetwork:
                                break;
                        }

                        if (recNr != -1)
                        {
                            item5.Fields["DSDBM_CHANNEL_EMERGENCY_CALL_POINTER"].set_ValueLong(lngRec, recNr);
                        }
                        else
                        {
                            item5.Fields["DSDBM_CHANNEL_EMERGENCY_CALL_POINTER"].set_ValueLong(lngRec, 0);
                        }
                        break;
                }
            }
        }
        #endregion Free Format Specific Methods

        #region PresetCall
        /// <summary>
        /// Function to return a list of the preset call labels given the signalling system id
        /// </summary>
        /// <param name="objTier">
        public void GetSequencesComboItems(Itier objTier, Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            cpcvnw_callSequenceType_t enmStart = 0, enmEnd = 0;
            cpcvnw_callSequenceType_t enmTemp = 0;
            List<string> lstSequenceTypes = new List<string>();

            // Get the Signalling type to work out the which signalling systems to pick
            int ChnSigSysID = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRecordNr, ITEM_CHANNEL);

            // Get the database items that are required for this
            xComboItems.Clear();
            // The list always starts with an empty entry, so a channel can be set to "no
            // sequence". A channel without a signalling system gets only that entry.
            xComboItems.Add(string.Empty);

            if (ChnSigSysID <= 0)
            {
                return;
            }

            switch (UIID)
            {
                case "DSDBM_CHANNEL_ANI_SEQUENCE":
                    enmStart = cpcvnw_callSequenceType_t.kFwdAniSequence;
                    enmEnd = cpcvnw_callSequenceType_t.kRptAniSequence;
                    break;

                case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE":
                    enmStart = cpcvnw_callSequenceType_t.kAutoAckSequence;
                    enmEnd = cpcvnw_callSequenceType_t.kExternalSequence8;
                    break;

                case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                    enmStart = cpcvnw_callSequenceType_t.kEmergencySequence;
                    enmEnd = cpcvnw_callSequenceType_t.kExternalEmergencySequence1;
                    break;
            }

            IdbItem allItems = Provider.Items[ITEM_FREE_FORM_SEQUENCES];

            // First do a check for the Sigsysid, then filter those by the sequence type range
            for (int rec = 1; rec <= allItems.RecordCount; rec++)
            {
                if (allItems.Fields["FreeFormSigSysID"].get_ValueLong(rec) == ChnSigSysID)
                {
                    enmTemp = (cpcvnw_callSequenceType_t)allItems.Fields["FreeFormSeqID"].get_ValueLong(rec);

                    // Filter the found Preset with the List of Enums
                    if ((int)enmTemp >= (int)enmStart & (int)enmTemp <= (int)enmEnd)
                    {
                        lstSequenceTypes.Add(allItems.Fields["FreeFormSequence"].get_ValueString(rec));
                    }
                }
            }

            if (System.Linq.Enumerable.Any<string>(lstSequenceTypes))
            {
                xComboItems[0] = string.Empty;
                xComboItems.AddRange(lstSequenceTypes);
            }
        }

        /// <summary>
        /// Function to set the Call Pointers in the Item[SELCALL Generation] Item class. The lngRec parameter
        /// is the record in Item[SELCALL Generation] that is zero based
        /// </summary>
        public void UpdateChannelSequence(Itier objTier, string strUIID, int lngRec, string strOrigSeq)
        {
            string itemName = string.Empty;
            int[] lngMatch = null;

            // An empty original sequence would match every channel without a reference and
            // overwrite it, so nothing is done.
            if (string.IsNullOrEmpty(strOrigSeq))
            {
                return;
            }

            const string SEQ_NAME_SHORT = "DSDBM_SELCALL_FREE_SEQUENCE";

            switch (strUIID.ToUpperInvariant())
            {
                case "SELCALLANIRPTBURST":
                case "SELCALLANIGAP1":
                case "SELCALLANIBURST1":
                case "SELCALLANIGAP2":
                case "SELCALLANIBURST2":
                case "SELCALLANIGAP3":
                case "SELCALLANIBURST3":
                case "SELCALLANIGAP4":
                case "SELCALLANISTATUS":
                    itemName = "DSDBM_CHANNEL_ANI_SEQUENCE";
                    break;

                case "SELCALLAUTOACKRPTBURST":
                case "SELCALLAUTOACKGAP1":
                case "SELCALLAUTOACKBURST1":
                case "SELCALLAUTOACKGAP2":
                case "SELCALLAUTOACKBURST2":
                case "SELCALLAUTOACKGAP3":
                case "SELCALLAUTOACKBURST3":
                case "SELCALLAUTOACKGAP4":
                case "SELCALLAUTOACKSTATUS":
                    itemName = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE";
                    break;

                case "SELCALLEMERGENCYRPTBURST":
                case "SELCALLEMERGENCYGAP1":
                case "SELCALLEMERGENCYBURST1":
                case "SELCALLEMERGENCYGAP2":
                case "SELCALLEMERGENCYBURST2":
                case "SELCALLEMERGENCYGAP3":
                case "SELCALLEMERGENCYBURST3":
                case "SELCALLEMERGENCYGAP4":
                case "SELCALLEMERGENCYSTATUS":
                    itemName = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
                    break;
            }

            // Error checking
            if (string.IsNullOrEmpty(itemName))
            {
                return;
            }

            Iprovider iProvider = objTier.CurrentProvider;

            // The new text comes from the free-form view record that was just edited. It replaces
            // every channel reference still holding the old text.
            string strSequence = iProvider.Items[gobjLocalTier.SelcallUtils.GetFreeFormItemId(strUIID)].Fields[SEQ_NAME_SHORT].get_ValueString(lngRec);

            // Update the sequence in the channel sequences item.
            IdbItem itemChannelSequences = iProvider.Items[ITEM_CHANNEL_SEQUENCES];

            // Both the channel sequences item and the channel item hold copies of the sequence
            // text. Both must be updated, or the two disagree.
            if (itemChannelSequences.FindMatchesString(itemName, strOrigSeq, ref lngMatch))
            {
                itemChannelSequences.UpdateRecordsString(itemName, lngMatch, strSequence);
            }

            // Update the sequence in Item5 (Channel).
            IdbItem item5 = iProvider.Items[ITEM_CHANNEL];

            if (item5.FindMatchesString(itemName, strOrigSeq, ref lngMatch))
            {
                item5.UpdateRecordsString(itemName, lngMatch, strSequence);
            }
        }

        /// <summary>
        /// Function to delete the sequences displayed in the main data grids.
        /// </summary>
        public bool DeleteSequence(Itier objTier, int lngItemNr, int lngRecordNr, bool blnSuppress = false, int lngOverrideChanSigSys = kAnyChanSigSysId)
        {
            string itemName = string.Empty;
            int[] lngMatch49 = null;
            int[] lngMatch5 = null;
            const string FIELDNAME = "DSDBM_SELCALL_FREE_SEQUENCE";
            
            switch (lngItemNr)
            {
                case ITEM_ANI_MAIN:
                case ITEM_ANI_SUB:
                    itemName = "DSDBM_CHANNEL_ANI_SEQUENCE";
                    break;

                case ITEM_AUTOACK_MAIN:
                case ITEM_AUTOACK_SUB:
                    itemName = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE";
                    break;

                case ITEM_EMERGENCY_MAIN:
                case ITEM_EMERGENCY_SUB:
                    itemName = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
                    break;
            }

            // Get the sequence from item[selcall ff sequence].
            Iprovider iProvider = objTier.CurrentProvider;
            string sequenceName = iProvider.Items[lngItemNr].Fields[FIELDNAME].get_ValueString(lngRecordNr);

            // An empty sequence is referenced by nothing, so there is nothing to clear.
            if (Strings.StrComp(sequenceName, string.Empty, CompareMethod.Binary) != 0)
            {
                bool redundantSeq = iProvider.Items[ITEM_CHANNEL_SEQUENCES].FindMatchesString(itemName, sequenceName, ref lngMatch49);
                bool dependantSeq = iProvider.Items[ITEM_CHANNEL].FindMatchesString(itemName, sequenceName, ref lngMatch5);

                if (redundantSeq || dependantSeq)
                {
                    // The question is asked only when channels refer to the sequence. Callers
                    // deleting a whole network pass blnSuppress so that no prompt appears.
                    if (!blnSuppress)
                    {
                        string msg = Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR;

                        if (objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) != MsgBoxResult.Yes)
                        {
                            return false;
                        }
                    }
                }

                // References are cleared by writing an empty string over every matching channel
                // entry.
                sequenceName = string.Empty;
                
                if (redundantSeq)
                {
                    // With lngOverrideChanSigSys set, the channel's own system is not looked up.
                    // The override is used for every match instead.
                    UpdateMatchingSequences(objTier, iProvider.Items[ITEM_CHANNEL_SEQUENCES], lngMatch49, itemName, sequenceName, lngOverrideChanSigSys, ITEM_CHANNEL_SEQUENCES);
                }

                if (dependantSeq)
                {
                    UpdateMatchingSequences(objTier, iProvider.Items[ITEM_CHANNEL], lngMatch5, itemName, sequenceName, lngOverrideChanSigSys, ITEM_CHANNEL);
                }
            }
            return true;
        }

        /// <summary>
        /// Function to delete the record in Item[FreeFormSequences] when the Network Record is removed
        /// </summary>
        /// <param name="blnNetworkStatus">
        public void DeletePresetsForNetwork(Itier objTier, int lngNetworkRec, bool blnDeleteSequences, int oldSignallingId)
        {
            int[] lngMatch = null;
            int Item = 0;
            int Item2 = 0;
            int lngRec = 0;
            int lngRec2 = 0;

            // A signalling ID of 0 is the custom mode value and has no preset rows to remove.
            if (oldSignallingId == 0)
            {
                return;
            }

            Iprovider Provider = objTier.CurrentProvider;

            if (Provider.Items[ITEM_FREE_FORM_SEQUENCES].FindMatchesLong("FreeFormSigSysId", oldSignallingId, ref lngMatch))            // Find all the ItemIds in the FreeFormSequences that relate to the
            {
                // FreeFormSigSys ID of the network being deleted
                // Loop backwards, so that if deletion the loss of pointer information does not affect the
                // deletion remit of the function

                foreach (int lngWorkRec in System.Linq.Enumerable.Reverse<int>(lngMatch))
                {
                    cpcvnw_callSequenceType_t enmCallSequenceType = (cpcvnw_callSequenceType_t)Provider.Items[ITEM_FREE_FORM_SEQUENCES].Fields["FreeFormSeqID"].get_ValueLong(lngWorkRec);
                    lngRec = -1;
                    lngRec2 = -1;

                    if ((int)enmCallSequenceType >= (int)cpcvnw_callSequenceType_t.kFwdAniSequence && (int)enmCallSequenceType <= (int)cpcvnw_callSequenceType_t.kRptAniSequence)
                    {
                        Item = ITEM_ANI_MAIN;
                        Item2 = ITEM_ANI_SUB;
                    }
                    else if ((int)enmCallSequenceType >= (int)cpcvnw_callSequenceType_t.kAutoAckSequence && (int)enmCallSequenceType <= (int)cpcvnw_callSequenceType_t.kExternalSequence8)
                    {
                        Item = ITEM_AUTOACK_MAIN;
                        Item2 = ITEM_AUTOACK_SUB;
                    }
                    else if ((int)enmCallSequenceType >= (int)cpcvnw_callSequenceType_t.kEmergencySequence && (int)enmCallSequenceType <= (int)cpcvnw_callSequenceType_t.kExternalEmergencySequence1)
                    {
                        Item = ITEM_EMERGENCY_MAIN;
                        Item2 = ITEM_EMERGENCY_SUB;
                    }
                    else
                    {
                        Item = ITEM_PRESET_CALL_MAIN;
                        Item2 = ITEM_PRESET_CALL_SUB;
                    }

                    // Preset calls are not searched in the views here. Only ANI, auto acknowledge
                    // and emergency rows have channel references to clear through DeleteSequence.
                    if (Item != ITEM_PRESET_CALL_MAIN)
                    {
                        lngRec = FindSequenceInView(Provider.Items[Item], "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", oldSignallingId, Provider.Items[ITEM_FREE_FORM_SEQUENCES].Fields["FreeFormSequence"].get_ValueString(lngWorkRec));
                        lngRec2 = FindSequenceInView(Provider.Items[Item2], "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", oldSignallingId, Provider.Items[ITEM_FREE_FORM_SEQUENCES].Fields["FreeFormSequence"].get_ValueString(lngWorkRec));
                        if (lngRec != -1)
                        {
                            DeleteSequence(objTier, Item, lngRec, true, oldSignallingId);
                        }
                        if (lngRec2 != -1)
                        {
                            DeleteSequence(objTier, Item2, lngRec2, true, oldSignallingId);
                        }
                    }

                    if (blnDeleteSequences)
                    {
                        // delete the seqs
                        Provider.Items[ITEM_FREE_FORM_SEQUENCES].DeleteRecord(lngWorkRec);
                        if (lngRec != -1)
                        {
                            Provider.Items[Item].DeleteRecord(lngRec);
                        }
                        if (lngRec2 != -1)
                        {
                            Provider.Items[Item2].DeleteRecord(lngRec2);
                        }
                    }
                }
            }
        }
        #endregion PresetCall

        #region Misc Class
        /// <summary>
        /// Checks the selcall record for all sequences that contain the given tone and updates the burst accordingly
        /// </summary>
        public void UpdateCurrentSequencesForToneSwap(Itier objTier, string strUIID, string strOldTone, string strTone)
        {
            string[,] oldTones = null;
            // the tone id field that has been changed, this dictates the tones to be swapped around
            switch (strUIID)
            {
                // Each row pairs the text to find with its replacement. For a group tone change, G
                // markers become the old tone's hex digit, and the new tone's digit becomes G.
                // Other tone fields swap the new tone's digit back to the old one.
                case "GroupTone":
                    oldTones = new string[2, 2];
                        oldTones[0, 0] = "G";
                        oldTones[0, 1] = Conversion.Hex(strOldTone);
                        oldTones[1, 0] = Conversion.Hex(strTone);
                        oldTones[1, 1] = "G";
                    break;

                default:
                    oldTones = new string[1, 2];
                        oldTones[0, 0] = Conversion.Hex(strTone);                       //New
                        oldTones[0, 1] = Conversion.Hex(strOldTone);                    //Old
                    break;
            }

            string[] burstNames = { "DSDBM_SELCALL_FREE_FORM_RPT_BURST", "DSDBM_SELCALL_FREE_FORM_BURST1", "DSDBM_SELCALL_FREE_FORM_BURST2", "DSDBM_SELCALL_FREE_FORM_BURST3" };

            Iprovider iProvider = objTier.CurrentProvider;

            for (int lngItem = 0; lngItem <= 3; lngItem++)
            {
                // The four sub views sit at 1076, 1078, 1080 and 1082, so stepping the sub item
                // number by two visits preset call, ANI, auto acknowledge and emergency in that
                // order. Each main view is the sub item number minus one.
                IdbItem item49 = iProvider.Items[ITEM_PRESET_CALL_SUB + (2 * lngItem)];

                for (int rec = 1; rec <= item49.RecordCount; rec++)
                {
                    bool modified = false;
                    string seq49 = item49.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(rec);

                    // check to see if the tone exists in the squence
                    for (int x = 0; x <= oldTones.GetUpperBound(0); x++)
                    {
                        if (Strings.InStr(1, seq49, oldTones[x, 0], CompareMethod.Binary) != 0)
                        {
                            // the tone is found now make the swaps accordingly
                            foreach (string burstName in burstNames)
                            {
                                string burst = item49.Fields[burstName].get_ValueString(rec);

                                if (Strings.InStr(1, burst, oldTones[x, 0], CompareMethod.Binary) != 0)
                                {
                                    modified = true;
                                    item49.Fields[burstName].set_ValueString(rec, Strings.Replace(burst, oldTones[x, 0], oldTones[x, 1], 1, -1, CompareMethod.Binary));
                                }
                            }
                        }
                    }

                    if (modified)
                    {
                        // The sequence is rebuilt with group formatting skipped, so the G markers
                        // just written into the bursts are kept as they are.
                        object temp = item49.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].get_ValueString(rec);
                        // regenerate the sequence
                        item49.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].set_ValueString(rec, GetFreeFormatSequenceFromBursts(objTier, rec, item49.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].UIID, ref temp, true));
                    }
                }
            }

            int sigSysId = iProvider.Items[ITEM_SELCALL].Fields["SignalSystemId"].get_ValueLong(iProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));

            // The edited sub views are folded back into the main views before Item49 is rebuilt
            // from them.
            RefreshMainViews(objTier, sigSysId);

            RefreshTable(objTier);
        }

        /// <summary>
        /// Updates the status burst record for a specified signalling system if the tx format has changed
        /// </summary>
        public void UpdateStatusBurstForTxFormatChange(Itier objTier, object vntOldValue, object vntNewValue, int lngSigSys)
        {
            // Free format selcalls only -- not updated for custom ones!
            int lstrOldStatusCount = CommonGlobals.CharCount(Convert.ToString(vntOldValue), "S");
            int lstrNewStatusCount = CommonGlobals.CharCount(Convert.ToString(vntNewValue), "S");

            string[] strBurstGap = { "DSDBM_SELCALL_FREE_FORM_GAP1", "DSDBM_SELCALL_FREE_FORM_GAP2", "DSDBM_SELCALL_FREE_FORM_GAP3", "DSDBM_SELCALL_FREE_FORM_GAP4" };

            // if the S counts are the same then do nothing
            if (lstrOldStatusCount == lstrNewStatusCount)
            {
                return;
            }

            Iprovider iprovider = objTier.CurrentProvider;

            // Loop through the four types of free format types and upadte status burst accordingly
            for (int x = 0; x <= 3; x++)
            {
                IdbItem item49 = iprovider.Items[ITEM_PRESET_CALL_SUB + 2 * x];

                for (int lngRec = 1; lngRec <= item49.RecordCount; lngRec++)
                {
                    string strOldseq = item49.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(lngRec);

                    // Get the current status value
                    string StatusBurst = item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(lngRec);

                    switch (lstrNewStatusCount)
                    {
                        // Tx format has had the S burst removed, so remove the status from the selcall
                        case 0:
                            StatusBurst = string.Empty;
                            break;

                        case 1:
                            // Tx format has 1 S in it which means that the status value must be no more than 0x0f
                            if (!string.IsNullOrEmpty(StatusBurst))
                            {
                                if (Strings.StrComp(StatusBurst, "V", CompareMethod.Binary) != 0 & Strings.StrComp(StatusBurst, "Q", CompareMethod.Binary) != 0)
                                {
                                    // Leading zeros are dropped before the range test, so "05"
                                    // becomes "5". An all-zero entry such as "00" becomes "0"
                                    // instead of empty.
                                    StatusBurst = StatusBurst.TrimStart('0');

                                    if (StatusBurst.Length == 0)
                                    {
                                        StatusBurst = "0";
                                    }

                                    // A value above 15 cannot fit a single S, so it is cleared
                                    // rather than truncated.
                                    if (Convert.ToInt32(StatusBurst) > 15)
                                    {
                                        StatusBurst = string.Empty;
                                    }
                                }
                            }
                            else
                            {
                                StatusBurst = string.Empty;
                            }
                            break;

                        case 2:
                            // Tx format has 2 S's in it so the status value must be two consecutive numbers
                            // If the current status is only 1 number then an extra zero is added to the start of the status value
                            if (Strings.StrComp(StatusBurst, "V", CompareMethod.Binary) != 0 & Strings.StrComp(StatusBurst, "Q", CompareMethod.Binary) != 0 && StatusBurst.Length == 1)
                            {
                                // When the format gains a second S, a single digit is padded. For
                                // example, "7" becomes "07".
                                StatusBurst = "0" + StatusBurst;
                            }
                            break;
                    }

                    item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].set_ValueString(lngRec, StatusBurst);                    
                    object temp = item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(lngRec);
                    string strSeq = GetFreeFormatSequenceFromBursts(objTier, lngRec, item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].UIID, ref temp, false);

                    // This routine checks to see if there are unneccessary 'space' characters(sequence ends with -) in the sequence and if so, the relevant gap
                    // is cleared.
                    while (Strings.Right(strSeq, 1) == "-")
                    {
                        foreach (string burstGap in System.Linq.Enumerable.Reverse<string>(strBurstGap))
                        {
                            if (item49.Fields[burstGap].get_ValueLong(lngRec) != 0)
                            {
                                item49.Fields[burstGap].set_ValueLong(lngRec, 0);
                                break;
                            }
                        }

                        temp = item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(lngRec);
                        strSeq = GetFreeFormatSequenceFromBursts(objTier, lngRec, item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].UIID, ref temp, false);
                    }

                    item49.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].set_ValueString(lngRec, strSeq);

                    // Channels that referenced the old sequence text are rewritten to the new
                    // text, so their references still match after the status change.
                    UpdateChannelSequence(objTier, item49.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].UIID, lngRec, strOldseq);
                }
            }

            // Refresh all pages
            RefreshMainViews(objTier, lngSigSys);

            RefreshTable(objTier);
        }

        /// <summary>
        /// Remove all the preset calls for the selected network from all items that require the preset to 
        /// be either removed or re-selected. This is a loopback mechnism as items will call this event
        /// as a requirement from backups.
        /// </summary>
        public void DeleteNetworkPresets(Itier objTier, int lngSigSysId)
        {
            Iprovider Provider = objTier.CurrentProvider;

            // Only the four sub views (1076, 1078, 1080, 1082) are emptied. The main views and
            // Item49 keep their rows.
            for (int lngItem = ITEM_PRESET_CALL_SUB; lngItem <= ITEM_EMERGENCY_SUB; lngItem += 2)
            {
                Provider.Items[lngItem].EmptyItem(true);
            }
        }
        #endregion Misc Class
        
        #endregion Public Methods

        #region Private Methods
        #region Validation

        /// <summary>
        /// Function to check whether the current sequence is valid. Makes sure that a receiver
        /// identity is entered.
        /// </summary>
        /// <param name="objItem">
        private bool ValidateCurrentSequence(Itier objTier, IdbItem objItem, int lngRecord)
        {            
            bool blnContinue;
            string strPrompt = string.Empty;

            if (objItem == null)
            {
                return false;
            }

            string itemDescription = objItem.Description;

            blnContinue = true;

            Iprovider iProvider = objTier.CurrentProvider;

            string sequence = objItem.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(lngRecord);
            string burstRLBeep = objItem.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].get_ValueString(lngRecord);
            string burst1 = objItem.Fields["DSDBM_SELCALL_FREE_FORM_BURST1"].get_ValueString(lngRecord);
            string burst2 = objItem.Fields["DSDBM_SELCALL_FREE_FORM_BURST2"].get_ValueString(lngRecord);
            string burst3 = objItem.Fields["DSDBM_SELCALL_FREE_FORM_BURST3"].get_ValueString(lngRecord);

            // Check if completed row is ok to add.  if it's not - tell user
            if (!string.IsNullOrEmpty(burstRLBeep) & (string.IsNullOrEmpty(burst1) & string.IsNullOrEmpty(burst2) & string.IsNullOrEmpty(burst3)))
            {
                // If the RL/Beep Repeat box contains data, this value can instead be substituted for the missing 1st Burst.
                strPrompt = Resources.Tk0_Record_Tk1__Tk2_AtLeastOneReceiverIdentityBurstMustBeSetDoYouWantToUseThisRepeaterBurstAsAReceiv;

                if (objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.YesNo | MsgBoxStyle.Information, itemDescription, lngRecord.ToString(), "\r\n") == MsgBoxResult.Yes)
                {
                    objItem.Fields["DSDBM_SELCALL_FREE_FORM_BURST1"].set_ValueString(lngRecord, burstRLBeep);
                    objItem.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].set_ValueString(lngRecord, string.Empty);
                    
                    // Check Gap1 value for removal.
                    int lngGap1 = objItem.Fields["DSDBM_SELCALL_FREE_FORM_GAP1"].get_ValueLong(lngRecord);
                    
                    // With the repeat burst gone, the old first gap would become a leading gap. It
                    // is moved into GAP2, between burst 1 and burst 2, unless GAP2 already has a
                    // value.
                    if (lngGap1 != 0)
                    {
                        objItem.Fields["DSDBM_SELCALL_FREE_FORM_GAP1"].set_ValueLong(lngRecord, 0);

                        // Update gap0 accordingly. Target if empty. i.e. Where 1st gap was between start tone and burst.
                        if (objItem.Fields["DSDBM_SELCALL_FREE_FORM_GAP2"].get_ValueLong(lngRecord) == 0)
                        {
                            objItem.Fields["DSDBM_SELCALL_FREE_FORM_GAP2"].set_ValueLong(lngRecord, lngGap1);
                        }
                    }

                    // Need to recompute sequence to reflect changes.
                    burst1 = burstRLBeep;
                    // The sequence is rebuilt from the updated fields. The remaining checks,
                    // start/end gap, length and G grouping, then see the moved burst.
                    sequence = GetFreeFormatSequenceFromBursts(objTier, lngRecord, objItem.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].UIID);
                }
                else
                {
                    // Cancelled - Set flag
                    blnContinue = false;
                }
            }

            // Check that there is atleast 1 burst available for checking to see if the network is going to work
            if (blnContinue && (string.IsNullOrEmpty(burst1) & string.IsNullOrEmpty(burst2) & string.IsNullOrEmpty(burst3)))
            {
                strPrompt = Resources.Tk0_Record_Tk1__Tk2_AtLeastOneReceiverIdentityBurstMustBeSet;
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, itemDescription, lngRecord.ToString(), "\r\n");
                
                // Cancelled - Set flag
                blnContinue = false;
            }

            // Check that sequence does not start with a gap or end with a gap.
            if (blnContinue && Strings.Left(sequence, 1) == "-")
            {
                strPrompt = Resources.Tk0_Record_Tk1__Tk2_TheSequenceCannotStartWithAGap;
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, itemDescription, lngRecord.ToString(), "\r\n");

                // Cancelled - Set flag
                blnContinue = false;
            }

            if (blnContinue && Strings.Right(sequence, 1) == "-")
            {
                strPrompt = Resources.Tk0_Record_Tk1__Tk2_TheSequenceCannotEndWithAGap;
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, itemDescription, lngRecord.ToString(), "\r\n");

                // Cancelled - Set flag
                blnContinue = false;
            }

            // Check if sequence is greater than 60 characters.
            if (blnContinue && sequence.Length > 60)
            {
                strPrompt = Resources.Tk0_Record_Tk1__Tk2_TheSequenceIsTooLongItMustBeNoMoreThan60Characters;
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, itemDescription, lngRecord.ToString(), "\r\n");

                // Cancelled - Set flag
                blnContinue = false;
            }

            // Check to see if there is a group format conflict
            if (blnContinue)
            {
                int intCurrentSelcall = iProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

                // We can't have extended G tone references if the format is fixed, so we'll check
                // that we don't have any left over.
                if (iProvider.get_Field("GroupFormat").get_ValueLong(intCurrentSelcall) == 0)
                {
                    if (Strings.InStr(sequence, "G", CompareMethod.Binary) > 0)
                    {
                        // Check that the G tones that exist, are in the correct grouping
                        string SequenceTemp = sequence.Replace('-', ' ');

                        while (!string.IsNullOrEmpty(SequenceTemp))
                        {
                            string strCheckG = string.Empty;
                            int lngCheckG = Strings.InStr(SequenceTemp, " ", CompareMethod.Binary);

                            if (lngCheckG > 0)
                            {
                                strCheckG = Strings.Left(SequenceTemp, lngCheckG - 1);
                                SequenceTemp = Strings.Trim(Strings.Mid(SequenceTemp, lngCheckG));
                            }
                            else
                            {
                                strCheckG = SequenceTemp;
                                SequenceTemp = string.Empty;
                            }

                            // Check G count.
                            if (CommonGlobals.CharCount(strCheckG, "G") > 0)
                            {
                                // Within one burst, any G tones must form a single trailing run.
                                // For "12GG", the G count 2 equals 4 - 3 + 1 = 2, so it passes.
                                // "1G2G" has 2 Gs against 4 - 2 + 1 = 3 and is reported.
                                if (CommonGlobals.CharCount(strCheckG, "G") != strCheckG.Length - Strings.InStr(strCheckG, "G", CompareMethod.Binary) + 1)
                                {
                                    strPrompt = Resources.Tk0_Record_Tk1__Tk2_ThisBurst_Tk3_HasAnInvalidGToneSequenceAndShouldFollowTheSigtecGroupFormatByPlac;
                                    objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Information, itemDescription, lngRecord.ToString(), "\r\n", sequence);
                                    // This check only informs the user. It does not clear
                                    // blnContinue, so validation continues with the burst length
                                    // check.
                                    break;
                                }
                            }
                        }
                    }
                }
            }

            // Check to see if the sequence has less than 12 tones in a row
            if (blnContinue)
            {
                blnContinue = FreeFormSequenceBurstLengthsValid(objTier, sequence, lngRecord);
            }

            return blnContinue;
        }
        #endregion Validation

        #region Copy Methods
        private void CopySequenceToView(Itier objTier, IdbItem objRhs, int lngRhs, IdbItem objLhs, int lngLhs, string strTxFormat)
        {
            string strFreeFormField = string.Empty;

            // Get the field to copy the call sequence enum to
            int lngItem = objLhs.ItemID;
            // This returns 0 for any item other than the four main views. Only main views are
            // expected as objLhs here.
            int lngEnumStart = GetEnumStartVal(lngItem);

            switch (lngItem)
            {
                // Assign the variable for the new Id
                case ITEM_PRESET_CALL_MAIN:
                    strFreeFormField = "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID";
                    break;

                case ITEM_ANI_MAIN:
                    strFreeFormField = "DSDBM_SELCALL_ANI_ID";
                    break;

                case ITEM_AUTOACK_MAIN:
                    strFreeFormField = "DSDBM_SELCALL_AUTOACK_ID";
                    break;

                case ITEM_EMERGENCY_MAIN:
                    strFreeFormField = "DSDBM_SELCALL_EMERGENCY_ID";
                    break;
            }

            clsSelcallUtils utils = gobjLocalTier.SelcallUtils;

            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormSigSysID"].get_ValueLong(lngRhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].set_ValueString(lngLhs, utils.NumarrayToString(objRhs.Fields["FreeFormBurstB"].get_ValueNumList(lngRhs)));
            // Need to set the UI burst value for the derived field in item49
            objRhs.Fields["FreeFormBurstB_UI"].set_ValueString(lngRhs, objLhs.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].get_ValueString(lngLhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP1"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormGap1"].get_ValueLong(lngRhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST1"].set_ValueString(lngLhs, utils.NumarrayToString(objRhs.Fields["FreeFormBurstR1"].get_ValueNumList(lngRhs)));
            objRhs.Fields["FreeFormBurstR1_UI"].set_ValueString(lngRhs, objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST1"].get_ValueString(lngLhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP2"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormGap2"].get_ValueLong(lngRhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST2"].set_ValueString(lngLhs, utils.NumarrayToString(objRhs.Fields["FreeFormBurstR2"].get_ValueNumList(lngRhs)));
            objRhs.Fields["FreeFormBurstR2_UI"].set_ValueString(lngRhs, objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST2"].get_ValueString(lngLhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP3"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormGap3"].get_ValueLong(lngRhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST3"].set_ValueString(lngLhs, utils.NumarrayToString(objRhs.Fields["FreeFormBurstR3"].get_ValueNumList(lngRhs)));
            objRhs.Fields["FreeFormBurstR3_UI"].set_ValueString(lngRhs, objLhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST3"].get_ValueString(lngLhs));
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP4"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormGap4"].get_ValueLong(lngRhs));
            string strtemp = utils.NumarrayToString(objRhs.Fields["FreeFormStatus"].get_ValueNumList(lngRhs));
            // The status burst shown depends on the Tx format of the signalling system, so a row
            // copied without the right strTxFormat displays its status differently.
            strtemp = utils.FixStatusForDisplay(strtemp, strTxFormat);
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].set_ValueString(lngLhs, strtemp);
            objRhs.Fields["FreeFormStatus_UI"].set_ValueString(lngRhs, strtemp);

            // Only some views carry an activate-monitor column. Writing it unconditionally would
            // fail on the others.
            if (objLhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR"))
            {
                objLhs.Fields["DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR"].set_ValueLong(lngLhs, objRhs.Fields["FreeFormActivateMonitor"].get_ValueLong(lngRhs));
            }

            // Temp, for writing back into the selcall dictionary.
            objLhs.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].set_ValueString(lngLhs, objRhs.Fields["FreeFormSequence"].get_ValueString(lngRhs));
            
            int temp = objRhs.Fields["FreeFormSeqID"].get_ValueLong(lngRhs);
            // The view ID is the 1-based position within its enum range. For example, an Item49
            // row with FreeFormSeqID = kFwdAniSequence + 2 gets DSDBM_SELCALL_ANI_ID 3.
            // CopyPresetCallsFromView reverses this from row order.
            objLhs.Fields[strFreeFormField].set_ValueLong(lngLhs, temp - lngEnumStart + 1);    // adjustment.
        }

        private void CopyPresetCallToView(IdbItem objRhs, int lngRhs, IdbItem objLhs, int lngLhs, Itier objTier, string strTxFormat)
        {
            CopySequenceToView(objTier, objRhs, lngRhs, objLhs, lngLhs, strTxFormat);

            // No need to convert from zero based, as the first element is empty, which is needed for initialising new records
            objLhs.Fields["DSDBM_SELCALL_FREE_FORM_LABEL"].set_ValueString(lngLhs, objTier.CurrentProvider.Items[ITEM_ALPHA_LABEL].Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(objRhs.Fields["DSDBM_FREE_FORM_LABEL_REF"].get_ValueLong(lngRhs) + 1));
        }

        /// <summary>
        /// Function to copy a bunch of preset calls from the Free Format View into the FreeFormSequences item ready for disk write
        /// </summary>
        /// <param name="objRhs">
        private void CopyPresetCallsFromView(IdbItem objRhs, IdbItem objLhs, Itier objTier, string strIdField)
        {
            int lngWorkSigSysId = -1;
            int lngCount = 0;
            //loop through the current values and generate a filtered list of sequence types

            for (int lngRow = 1; lngRow <= objRhs.RecordCount; lngRow++)
            {
                int lngNewRec = objLhs.AddRecord();
                int lngSigSys = objRhs.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].get_ValueLong(lngRow);
                objLhs.Fields["FreeFormSigSysID"].set_ValueLong(lngNewRec, lngSigSys);

                // When we get a new value for a Sig Sys, we reset the count
                if (lngSigSys != lngWorkSigSysId)
                {
                    // The counter restarts at the first enum value of the view whenever the
                    // signalling system changes. This works only because the rows arrive grouped
                    // by system. For example, two ANI rows for system 3 get kFwdAniSequence and
                    // kFwdAniSequence + 1.
                    lngCount = GetEnumStartVal(Convert.ToInt32(objRhs.ItemID));
                }

                // The enum value is taken from the running counter, not read from the view. The
                // row order therefore decides each sequence's type on disk.
                cpcvnw_callSequenceType_t enmCallSeqType = (cpcvnw_callSequenceType_t)lngCount;
                lngCount++;

                objLhs.Fields["FreeFormSeqID"].set_ValueLong(lngNewRec, (int)enmCallSeqType);
                objLhs.Fields["FreeFormBurstB_UI"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_RPT_BURST"].get_ValueString(lngRow));
                objLhs.Fields["FreeFormGap1"].set_ValueLong(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP1"].get_ValueLong(lngRow));
                objLhs.Fields["FreeFormBurstR1_UI"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST1"].get_ValueString(lngRow));
                objLhs.Fields["FreeFormGap2"].set_ValueLong(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP2"].get_ValueLong(lngRow));
                objLhs.Fields["FreeFormBurstR2_UI"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST2"].get_ValueString(lngRow));
                objLhs.Fields["FreeFormGap3"].set_ValueLong(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP3"].get_ValueLong(lngRow));
                objLhs.Fields["FreeFormBurstR3_UI"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_BURST3"].get_ValueString(lngRow));
                objLhs.Fields["FreeFormGap4"].set_ValueLong(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_GAP4"].get_ValueLong(lngRow));
                objLhs.Fields["FreeFormStatus_UI"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(lngRow));

                if (objRhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR"))
                {
                    objLhs.Fields["FreeFormActivateMonitor"].set_ValueLong(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR"].get_ValueLong(lngRow));
                }
                else
                {
                    objLhs.Fields["FreeFormActivateMonitor"].set_ValueLong(lngNewRec, 0);
                }

                if (objRhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_LABEL"))
                {
                    objLhs.Fields["DSDBM_FREE_FORM_LABEL"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_FORM_LABEL"].get_ValueString(lngRow));
                }

                // Set Idfield
                if (objRhs.Fields.Exists(strIdField))
                {
                    objLhs.Fields["DSDBM_SELCALL_NETWORK_CALL_ID"].set_ValueLong(lngNewRec, objRhs.Fields[strIdField].get_ValueLong(lngRow));
                }

                // Temp, for writing back into the selcall dictionary.
                objLhs.Fields["FreeFormSequence"].set_ValueString(lngNewRec, objRhs.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(lngRow));

                // Updated global variables
                lngWorkSigSysId = lngSigSys;
            }
        }
        #endregion Copy Methods

        /// <summary>
        /// Gets the Item Seqence Id start value corrseponding to the view. Used to ensure the correct sequence id is obtained from Item49 at all times.
        /// </summary>
        private int GetEnumStartVal(int lngItemId)
        {
            // Assign the variable for the new Id
            int intSwitch = lngItemId;

            switch (intSwitch)
            {
                case ITEM_PRESET_CALL_MAIN:
                    return (int)cpcvnw_callSequenceType_t.kRxPresetCall1;

                case ITEM_ANI_MAIN:
                    return (int)cpcvnw_callSequenceType_t.kFwdAniSequence;

                case ITEM_AUTOACK_MAIN:
                    return (int)cpcvnw_callSequenceType_t.kAutoAckSequence;

                case ITEM_EMERGENCY_MAIN:
                    return (int)cpcvnw_callSequenceType_t.kEmergencySequence;

                default:
                    return 0;
            }
        }

        #region Generate Methods
        /// <summary>
        /// Function to extract the preset calls out of FreeFormSequences into their appropriate views. Also constructs the Label reference with Item[Tone Type]. This function
        /// only generates data that requires a horroble amount of manipulation on some fields. No validation is required, as validation is done on WM_CHANGE
        /// </summary>
        /// <param name="objTier">
        /// <param name="objItem49">
        private void GenerateMainViews(Itier objTier, IdbItem objItem49)
        {
            bool blnIsPreset = false;
            string strTxFormat = string.Empty;

            Iprovider Provider = objTier.CurrentProvider;

            // ALL SLOTS ARE EMPTY
            for (int lngRec = ITEM_PRESET_CALL_MAIN; lngRec <= ITEM_EMERGENCY_SUB; lngRec++)
            {
                Provider.Items[lngRec].EmptyItem(true);
            }

            int lngWorkSigSysId = -1;

            for (int lngRow = 1; lngRow <= objItem49.RecordCount; lngRow++)
            {
                // Get a new status burst if there is a change in the signalling system id
                int lngSigSys = objItem49.Fields["FreeFormSigSysID"].get_ValueLong(lngRow);

                // The Tx format is looked up once per run of rows with the same signalling system,
                // which again relies on Item49 being sorted by system.
                if (lngSigSys != lngWorkSigSysId)
                {
                    lngWorkSigSysId = lngSigSys;

                    IdbItem item29 = Provider.Items[ITEM_SELCALL];

                    for (int lngRow1 = 1; lngRow1 <= item29.RecordCount; lngRow1++)
                    {
                        if (item29.Fields["SelcallID"].get_ValueLong(lngRow1) == lngSigSys)
                        {
                            strTxFormat = item29.Fields["DerivedTxFormat"].get_ValueString(lngRow1);
                            break;
                        }
                    }
                }

                cpcvnw_callSequenceType_t enmCallSequenceType = (cpcvnw_callSequenceType_t)objItem49.Fields["FreeFormSeqID"].get_ValueLong(lngRow);
                // The derived sequence in Item49 is rebuilt from its bursts before copying, so the
                // views receive a sequence that matches their bursts.
                objItem49.Fields["FreeFormSequence"].set_ValueString(lngRow, GetFreeFormatSequence49(objTier, objItem49, lngRow, strTxFormat));
                int intItemNr = ItemNumberForSequenceId(enmCallSequenceType, ref blnIsPreset);

                // Sequence IDs outside all four ranges, such as the base record, return -1 and are
                // not copied to any view.
                if (intItemNr != -1)
                {
                    IdbItem objItem = Provider.Items[intItemNr];

                    if (blnIsPreset)
                    {
                        int intWorkRec = objItem.AddRecord();
                        CopyPresetCallToView(objItem49, lngRow, objItem, intWorkRec, objTier, strTxFormat);
                    }
                    else
                    {
                        int intWorkRec = objItem.AddRecord();
                        CopySequenceToView(objTier, objItem49, lngRow, objItem, intWorkRec, strTxFormat);
                    }
                }
            }
        }

        /// <summary>
        /// Function to pull the filter the preset calls out of the main view grids into sub grids for ANI, Auto Ack and Emergency for the GUI.
        /// This function assigns the burst and gap information to each item based on the current signalling system that has been selected.
        /// </summary>
        /// <param name="objTier">
        /// <param name="lngCurrentSigSys">
        private void GenerateSubViews(Itier objTier, int lngCurrentSigSys)
        {
            Iprovider Provider = objTier.CurrentProvider;

            for (int lngItem = 0; lngItem <= 3; lngItem++)
            {
                // Main and sub views come in pairs: the main view is 1075 + 2n and its sub view is
                // the next number. With n = 0..3 this covers preset call, ANI, auto acknowledge
                // and emergency. Renumbering these constants breaks this arithmetic.
                IdbItem objCopyItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem];
                IdbItem objFilterItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem + 1];
                objCopyItem.CopyToItemByFilterLong(objFilterItem, "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurrentSigSys);
            }
        }
        #endregion Generate Methods

        #region Refresh Methods
        /// <summary>
        /// Function to move the reloaded information from FreeFormSequence back into the
        /// Item49 Database Table Set
        /// </summary>
        /// <param name="objTier">
        /// <param name="lngCurrentSigSys">
        private void RefreshMainViews(Itier objTier, int lngCurrentSigSys)
        {
            string[] idField = { "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID", "DSDBM_SELCALL_ANI_ID", "DSDBM_SELCALL_AUTOACK_ID", "DSDBM_SELCALL_EMERGENCY_ID" };
            Iprovider Provider = objTier.CurrentProvider;

            for (int lngItem = 0; lngItem <= 3; lngItem++)
            {
                // Same main/sub pairing as GenerateSubViews: n = 1 gives main 1077 (ANI) and sub
                // 1078.
                IdbItem objCopyItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem];
                IdbItem objFilterItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem + 1];
                // Sorting the edited sub view by its ID field first means the rows are copied back
                // into the main view in the order the user numbered them. RefreshTable later
                // assigns sequence enum values in that order.
                objFilterItem.SortValuesByField(new string[] { idField[lngItem] });
                objTier.Messenger.RefreshGridByUIID(System.Convert.ToString(idField[lngItem]));

                // The main view must drop its rows for this signalling system before the sub view
                // is copied back. Otherwise every edited row would appear twice and be written
                // twice into Item49.
                objCopyItem.EmptyItemByFilterLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurrentSigSys, true);
                objFilterItem.CopyToItem(objCopyItem);
            }
        }

        /// <summary>
        /// Function to move the reloaded information from FreeFormSequence back into the
        /// Four (selected by UIID field) Item49 Database Table Sets for the sub grids
        /// </summary>
        private void RefreshSubViews(Itier objTier, int lngSigSysId)
        {
            string[] idField = { "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID", "DSDBM_SELCALL_ANI_ID", "DSDBM_SELCALL_AUTOACK_ID", "DSDBM_SELCALL_EMERGENCY_ID" };

            Iprovider Provider = objTier.CurrentProvider;

            for (int lngItem = 0; lngItem <= 3; lngItem++)
            {
                IdbItem objFilterItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem + 1];
                // The sub view is emptied first because CopyToItemByFilterLong appends. Without
                // this, rows from the previously selected signalling system would stay in the
                // grid.
                objFilterItem.EmptyItem(true);

                IdbItem objCopyItem = Provider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem];
                objCopyItem.CopyToItemByFilterLong(objFilterItem, "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSysId);

                IdbField fldIds = objFilterItem.Fields[idField[lngItem]];

                // IDs are renumbered 1..n within the filtered view, so the grid always shows a
                // gapless sequence. For example, three ANI rows get IDs 1, 2 and 3, whatever their
                // IDs were in the main view.
                for (int lngRow = 1; lngRow <= fldIds.RecordCount; lngRow++)
                {
                    fldIds.set_ValueLong(lngRow, lngRow);
                }
            }
        }

        /// <summary>
        /// This function moves the sub item data back into the main scratchpad item49 in preparation for validation
        /// and writing to the Sigtec Database
        /// </summary>
        /// <param name="objTier">
        private void RefreshTable(Itier objTier)
        {
            Iprovider iProvider = objTier.CurrentProvider;
            IdbItem objItem49 = iProvider.Items[ITEM_FREE_FORM_SEQUENCES];

            // Get rid of any old data
            iProvider.ClearItemValues(objItem49.ItemID, true);

            // Add a base record with an id of 0, so that when records are added, all Ids start with 1, therefore 
            // all record are writable
            int lngRec = objItem49.AddRecord();
            objItem49.Fields["FreeFormSeqID"].set_ValueLong(lngRec, 0);

            string[] idField = { "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID", "DSDBM_SELCALL_ANI_ID", "DSDBM_SELCALL_AUTOACK_ID", "DSDBM_SELCALL_EMERGENCY_ID" };

            for (int lngItem = 0; lngItem <= 3; lngItem++)
            {
                IdbItem objCopyItem = iProvider.Items[ITEM_PRESET_CALL_MAIN + 2 * lngItem];
                CopyPresetCallsFromView(objCopyItem, objItem49, objTier, idField[lngItem]);
            }

            // Sorting is required for setting the pointers effectively
            objItem49.SortValuesByField(new string[] { "FreeFormSigSysID", "FreeFormSeqID" });
        }

        /// <summary>
        /// Update all the items that store a call sequence with the new value. 
        /// </summary>
        private void UpdateMatchingSequences(Itier objTier, IdbItem objItem, int[] lngMatch, string strFieldName, string strSequence, int lngOverrideChanSigSys = kAnyChanSigSysId, int lngItemNr = ITEM_CHANNEL)
        {
            bool sequenceValid = false;
            Iprovider iProvider = objTier.CurrentProvider;

            int intCurrentSelcall = iProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

            intCurrentSelcall = iProvider.Items[ITEM_SELCALL].Fields["SignalSystemId"].get_ValueLong(intCurrentSelcall);

            // For each Matching Sequence, check if the Channel's Sig Sys ID matches the current one that's being edited.
            foreach (int intMatch in lngMatch)
            {
                if (lngOverrideChanSigSys != kAnyChanSigSysId)
                {
                    // When the override is used, a match is written if the current system equals
                    // the override. An empty replacement is always written, so deletions clear
                    // every matching reference.
                    sequenceValid = intCurrentSelcall == lngOverrideChanSigSys | string.IsNullOrEmpty(strSequence);
                }
                else
                {
                    // Without an override, only channels on the signalling system currently being
                    // edited are changed. The same sequence text on another system is left alone.
                    sequenceValid = intCurrentSelcall == gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, intMatch, lngItemNr);
                }

                if (sequenceValid)
                {
                    objItem.Fields[strFieldName].set_ValueString(intMatch, strSequence);
                }
            }
        }

        /// <summary>
        /// Checks the passed view item to see whether an identical sequence exists
        /// </summary>
        private int FindSequenceInView(IdbItem objItem, string strSigSysField, int lngSigSysId, string strSequence)
        {
            for (int rec = 1; rec <= objItem.RecordCount; rec++)
            {
                // A match needs both the signalling system and the exact sequence text. The same
                // text on another system is not found.
                if (objItem.Fields[strSigSysField].get_ValueLong(rec) == lngSigSysId
                    & objItem.Fields["DSDBM_SELCALL_FREE_SEQUENCE"].get_ValueString(rec) == strSequence)
                {
                    return rec;
                }
            }

            return -1;
        }
        #endregion Refresh Methods

        #region Misc Methods
        /// <summary>
        /// Function to classify a particular enumeration into what item it needs to be stored in.
        /// </summary>
        /// <param name="eSequenceId">
        /// <param name="blnIsPreset">
        private int ItemNumberForSequenceId(cpcvnw_callSequenceType_t eSequenceId, ref bool blnIsPreset)
        {
            int intItemNr = 0;

            // Check P/L on the Enumeration
            if ((int)eSequenceId >= (int)cpcvnw_callSequenceType_t.kFwdAniSequence & (int)eSequenceId <= (int)cpcvnw_callSequenceType_t.kRptAniSequence)
            {
                intItemNr = ITEM_ANI_MAIN;
                blnIsPreset = false;
            }
            else if ((int)eSequenceId >= (int)cpcvnw_callSequenceType_t.kAutoAckSequence & (int)eSequenceId <= (int)cpcvnw_callSequenceType_t.kExternalSequence8)
            {
                intItemNr = ITEM_AUTOACK_MAIN;
                blnIsPreset = false;
            }
            else if ((int)eSequenceId >= (int)cpcvnw_callSequenceType_t.kEmergencySequence & (int)eSequenceId <= (int)cpcvnw_callSequenceType_t.kExternalEmergencySequence1)
            {
                intItemNr = ITEM_EMERGENCY_MAIN;
                blnIsPreset = false;
            }
            else if ((int)eSequenceId >= (int)cpcvnw_callSequenceType_t.kRxPresetCall1 & (int)eSequenceId <= (int)cpcvnw_callSequenceType_t.kRxPresetCall100)
            {
                intItemNr = ITEM_PRESET_CALL_MAIN;
                blnIsPreset = true;
            }
            else
            {
                intItemNr = -1;
                blnIsPreset = false;
            }

            return intItemNr;
        }

        /// <summary>
        /// Function to build the free format sequence of a record in Item49 from its bursts, gaps and status burst
        /// </summary>
        private string GetFreeFormatSequence49(Itier objTier, IdbItem objItem49, int lngRow, string strTxFormat)
        {
            // This is the same order as GetFreeFormatSequenceFromBursts, read from the raw Item49
            // fields. Both builders must keep this order, or duplicate checks and channel
            // references stop matching.
            string[] strBdArry = { "FreeFormBurstB", "FreeFormGap1", "FreeFormBurstR1", "FreeFormGap2", "FreeFormBurstR2", "FreeFormGap3", "FreeFormBurstR3", "FreeFormGap4", "FreeFormStatus" };
            string strFreeSequence = string.Empty;

            // Rows beyond the item, such as a pointer past the end, also yield an empty sequence.
            if (objItem49.RecordCount < lngRow)
            {
                return string.Empty;
            }

            // Row 1 is the template row, so don't spend all day reading base values!
            if (lngRow <= 1)
            {
                // Row 1 is the base record added by RefreshTable, so it always yields an empty
                // sequence.
                return string.Empty;
            }

            foreach (string strBd in strBdArry)
            {
                string strEntry;

                // Field names containing "Gap" hold dash counts. Every other field is a tone
                // number list converted to text, and status is also reformatted for the Tx format.
                if (Strings.InStr(1, strBd, "Gap", CompareMethod.Binary) == 0)
                {
                    strEntry = gobjLocalTier.SelcallUtils.NumarrayToString(objItem49.Fields[strBd].get_ValueNumList(lngRow));

                    if (Strings.InStr(1, strBd, "Status", CompareMethod.Binary) != 0)
                    {
                        strEntry = gobjLocalTier.SelcallUtils.FixStatusForDisplay(strEntry, strTxFormat);
                    }

                    strFreeSequence += strEntry;
                }
                else
                {
                    strFreeSequence += new string('-', objItem49.Fields[strBd].get_ValueLong(lngRow));
                }
            }

            return strFreeSequence;
        }

        /// <summary>
        /// Checks to see if a 0 (hex) has been entered into the Status Burst: this is only permitted if the user
        /// has not overridden the value of the ValueTracker Item 1115, in which case 0 is allowed (UnknownChoice)
        /// </summary>
        /// <param name="objTier">
        /// <param name="vntValue">
        private bool ValidateStatusBurst(Itier objTier, object vntValue)
        {
            // Validate that the letter V or Q is not used, before conversion from hex.
            if (!CommonGlobals.IsNumeric(vntValue))
            {
                // V and Q are not numeric and cannot collide with a control status value, so they
                // pass this check.
                return true;
            }

            // User has already entered hex value by this point.
            if (objTier.CurrentProvider.Items[ITEM_VALUE_TRACKER].CountMatchesLong("ValueTracker", Convert.ToInt32(vntValue)) != 0)
            {
                string strPrompt = Resources.TheStatusValue_Tk0_IsDisallowedAsItIsInUseAsAControlStatusOnThisSignallingSystem;
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, vntValue.ToString());
                return false;
            }
            return true;
        }

        /// <summary>
        /// THIS IS A LAST CHANCE CONVERTER!! The Status burst data needs to be in a specific format before being written to the database.
        /// This function checks the burst to see the size available and if it is not numeric
        /// </summary>
        public void MapStatusBurstFromUI(Itier objTier, int lngRec)
        {
            int recNr = 0;
            IdbItem item49 = objTier.CurrentProvider.Items[ITEM_FREE_FORM_SEQUENCES];
            IdbItem item29 = objTier.CurrentProvider.Items[ITEM_SELCALL];

            string statusBurst = item49.Fields["FreeFormStatus_UI"].get_ValueString(lngRec);

            int sigSysId = item49.Fields["FreeFormSigSysID"].get_ValueLong(lngRec);

            for (int rec = 1; rec <= item29.RecordCount; rec++)
            {
                if (item29.Fields["SignalSystemId"].get_ValueLong(rec) == sigSysId)
                {
                    recNr = rec;
                    break;
                }
            }

            // If no selcall record matches the signalling system, recNr stays 0 and the Tx format
            // is read from record 0.
            string temp = item29.Fields["DerivedTxFormat"].get_ValueString(recNr);

            VLong vLong29;

            switch (CommonGlobals.CharCount(temp, "S"))
            {
                case 0:
                    statusBurst = string.Empty;
                    break;

                case 1:
                    // For one S, the decimal UI value is stored as hex. For example, "12" becomes
                    // "C". V and Q pass through unchanged.
                    if (!string.IsNullOrEmpty(statusBurst) & Strings.StrComp(statusBurst, "V", CompareMethod.Binary) != 0 & Strings.StrComp(statusBurst, "Q", CompareMethod.Binary) != 0)
                    {
                        // Convert the value to hex
                        statusBurst = Convert.ToInt32(statusBurst).ToString("X");
                    }
                    break;

                case 2:
                    // For two S positions, V and Q are doubled back to "VV" and "QQ", reversing
                    // the single-letter form used in the UI.
                    if (Strings.StrComp(statusBurst, "V", CompareMethod.Binary) == 0)
                    {
                        statusBurst = "VV";
                    }

                    if (Strings.StrComp(statusBurst, "Q", CompareMethod.Binary) == 0)
                    {
                        statusBurst = "QQ";
                    }
                    break;
            }
            vLong29 = gobjLocalTier.SelcallUtils.StringToNumarray(statusBurst, temp);

            item49.Fields["FreeFormStatus"].set_ValueNumList(lngRec, vLong29);
        }

        /// <summary>
        /// THIS IS A LAST CHANCE CONVERTER!! The Status burst data needs reformat the data sent from the hardware to the user.
        /// </summary>
        public void MapStatusBurstToUI(Itier objTier, int lngRec)
        {
            int recNr = 0;
            IdbItem item29 = objTier.CurrentProvider.Items[ITEM_SELCALL];
            IdbItem item49 = objTier.CurrentProvider.Items[ITEM_FREE_FORM_SEQUENCES];

            if (item29.RecordCount == 0)
            {
                return;
            }

            VLong vLong49 = item49.Fields["FreeFormStatus"].get_ValueNumList(lngRec);

            int sigSysId = item49.Fields["FreeFormSigSysID"].get_ValueLong(lngRec);

            for (int rec = 1; rec <= item29.RecordCount; rec++)
            {
                if (item29.Fields["SignalSystemId"].get_ValueLong(rec) == sigSysId)
                {
                    recNr = rec;
                    break;
                }
            }

            string temp = item29.Fields["DerivedTxFormat"].get_ValueString(recNr);

            string statusBurst = gobjLocalTier.SelcallUtils.NumarrayToString(vLong49);

            // This reverses MapStatusBurstFromUI: "VV"/"QQ" collapse to one letter, and with one S
            // the hex value is shown in decimal. For example, "C" is shown as "12". Two-S values
            // are shown as stored.
            if (Strings.StrComp(statusBurst, "VV", CompareMethod.Binary) == 0)
            {
                statusBurst = "V";
            }
            else if (Strings.StrComp(statusBurst, "QQ", CompareMethod.Binary) == 0)
            {
                statusBurst = "Q";
            }

            // If S only has 1 S then we need to convert to radix 10, else the format already sets it up in the right way
            // to be displayed if there are 2 S burst available.

            if (Strings.StrComp(statusBurst, "V", CompareMethod.Binary) != 0 & Strings.StrComp(statusBurst, "Q", CompareMethod.Binary) != 0)
            {
                switch (CommonGlobals.CharCount(temp, "S"))
                {
                    case 1:
                        if (!string.IsNullOrEmpty(statusBurst))
                        {
                            statusBurst = CommonGlobals.ConvertHexToNumeric(statusBurst);
                        }
                        break;
                }
            }

            item49.Fields["FreeFormStatus_UI"].set_ValueString(lngRec, statusBurst);
        }

        /// <summary>
        /// Assumption: This only works if we're dealing with a selcall format.
        /// Function to check that too many bursts do not exist adjacent to themselves.  If too many bursts (tones) exist adjacent to each other without a pause (eg - silence, or alternate tone)
        /// the tones being sent thereafter are likely to be greater than 1.5 seconds without a tone, occasionally causing a time out error and rejection of the selcall. (at the receiver)
        /// Hence, it is important to make sure this is not the case by suggesting fixes where appropriate.
        /// </summary>
        /// <param name="strSequence">
        /// <param name="lngRec">
        private bool FreeFormSequenceBurstLengthsValid(Itier objTier, string strSequence, int lngRec)
        {
            // Check ToneBits of free format sequence. The maximum length of a Tone Burst is 12.
            int lngTone = 0;
            int lngGap = 0;
            string strMessage = string.Empty;
            bool blnReturn = true;

            for (int Count = 1; Count <= strSequence.Length; Count++)
            {
                // Character code 45 is '-', the gap marker written by the sequence builders. Any
                // other character counts as a tone.
                if (Strings.Asc(Strings.Mid(strSequence, Count, 1)) == 45) // ToneType (-) 
                {
                    lngTone = 0;
                    lngGap++;
                }
                else
                {
                    lngGap = 0;
                    lngTone++;
                }

                // More than 12 tones in a row, or more than 8 gaps in a row, is rejected. For
                // example, "1234567890123" fails at its 13th tone, while "123456789012-3" passes.
                // The tone count resets on each '-' and the gap count resets on each tone.
                if (lngTone > 12) // Max Length Exceeded.
                {
                    strMessage = Resources.TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanTwelveConsecutiveTonesWithoutAGapPleaseAddA;
                    blnReturn = false;
                    break;
                }

                if (lngGap > 8) // Max Length Exceeded.
                {
                    strMessage = Resources.TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanEightConsecutiveGapsWithoutATonePleaseAddAS;
                    blnReturn = false;
                    break;
                }
            }

            // Cancelled - Raise Message
            if (!blnReturn)
            {
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSequence, System.Convert.ToString(lngRec));
            }

            return blnReturn;
        }
        #endregion Misc Methods
        #endregion Private Methods
    }
}
