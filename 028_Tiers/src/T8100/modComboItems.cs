/*
 * Builds the list of choices a combo box may offer for one field of one record.
 * GetComboItemsByUIID is the entry point: it resets the caller's list to a single "Undefined"
 * entry, reads the field's MappingID through the provider, and hands the same list to one builder
 * for that mapping. Each builder then overwrites slot 0, appends to the list, or clears and
 * refills it. Several builders start from a numeric range and drop values that other records
 * already hold, so only free values remain. Most builders write to index 0 without checking, so
 * they rely on the dispatcher having left one entry there; a list that ends up empty is given
 * "Undefined" again.
 */
using TerminalSupportSoftwareResources.Properties;
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic; 

namespace Tiers.T8100
{
    /// <summary>
    /// Stateless helpers; the only data passed between them is the caller's list, which each call
    /// changes in place.
    /// </summary>
    static class modComboItems
    {
        //**************************************************************************************
        #region "p Code"
        //**************************************************************************************
        /// <summary>
        /// A method to get  ComboItems for a object by its UIID.
        /// </summary>
        /// <param name="objTier">The Tier that has been selected.</param>
        /// <param name="objProvider">The Provider that has been selected.</param>
        /// <param name="UIID">The UIID of the object to be checked.</param>
        /// <param name="RecordNr">The RecordNumber of the object to be checked.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>True if successful, false otherwise.</returns>
        //**************************************************************************************
        public static bool GetComboItemsByUIID(Itier objTier, Iprovider objProvider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Stays true for every mapping the switch names, including -1; it turns false only in
            // the default branch.
            bool ret = true;

            // clear current entry
            if (xComboItems != null)
            {
                // The list is reduced to a single placeholder so that index 0 exists for builders
                // that assign xComboItems[0] directly.
                xComboItems.Clear();
                xComboItems.Add("Undefined");
            }

            // The mapping lookup runs even when the list is null. A null list therefore lets a
            // caller ask only whether this UIID has combo items, without building any.
            switch (objProvider.get_Field(UIID).MappingID)
            {
                // A mapping of -1 counts as handled but adds nothing, so the result is true with
                // just "Undefined".
                case -1:
                    break;
                case 512: //NetworkID
                    if (xComboItems != null)
                    {
                        GetNetworkIDs(objProvider, RecordNr, xComboItems);
                    }
                    break;
                case 515: //Selcall_CustomTones
                    if (xComboItems != null)
                    {
                        GetSelcallCustomTones(objProvider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 525: //Selcall_CustomTonesPreset
                    if (xComboItems != null)
                    {
                        GetSelcallPreset(objProvider, UIID, xComboItems);
                    }
                    break;
                case 528://StatusIDs
                    if (xComboItems != null)
                    {
                        GetAvailableStatusIDs(objProvider, UIID, xComboItems);
                    }
                    break;
                case 532://DigitalIO
                    if (xComboItems != null)
                    {
                        GetProgIODigital(objTier, objProvider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 538://Audio IO
                    if (xComboItems != null)
                    {
                        GetProgIOAudio(objProvider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 542://SelcallIDs
                    if (xComboItems != null)
                    {
                        GetAvailableSelcallIDs(objProvider, RecordNr, xComboItems);
                    }
                    break;
                case 578://Type99Tones
                    if (xComboItems != null)
                    {
                        GetType99Tones(objProvider, UIID, RecordNr, xComboItems);
                    }
                    break;
                // Unknown mappings leave the list as the single "Undefined" entry and report
                // false.
                default:
                    ret = false;
                    break;
            }

            if (xComboItems != null)
            {
                // Builders that clear and refill can leave nothing, for example when every ID is
                // taken or every tone is chosen. The placeholder keeps the combo box from being
                // empty.
                if (xComboItems.Count == 0)
                {
                    xComboItems.Add("Undefined");
                }
            }

            return ret;
        }
        //**************************************************************************************
        /// <summary>
        /// A method to get available Selective Calling network IDs.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="RecordNr">The current RecordNr of the object.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        private static void GetNetworkIDs(Iprovider objProvider, int RecordNr, List<string> xComboItems)
        {
            int I = 0;
            bool flag = true;
            IdbField objField = objProvider.get_Field("NetworkID");

            // The first pass overwrites the "Undefined" slot at index i - Min = 0, and each later
            // pass appends a null and then fills it. With Min 1 and Max 3 the list becomes
            // "1","2","3". This relies on the list holding exactly one entry on entry.
            for (int i = Convert.ToInt32(objField.Min); i <= Convert.ToInt32(objField.Max); i++)
            {
                if (!flag) { xComboItems.Add(null); }
                xComboItems[Convert.ToInt32(i - objField.Min)] = Convert.ToString(i);
                flag = false;
            }

            //now process the records which have already got a selcall network id
            for (int i = 1; i <= objField.RecordCount; i++)
            {
                if (i != RecordNr)
                {
                    I = xComboItems.IndexOf(Convert.ToString(objField.get_ValueLong(i)));
                    if (I >= 0) { xComboItems.RemoveAt(I); }
                }
            }
        }
        //**************************************************************************************
        /// <summary>
        /// A method to get available Selective Calling Local Selcall IDs.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="RecordNr">The current RecordNr of the object.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        private static void GetAvailableSelcallIDs(Iprovider objProvider, int RecordNr, List<string> xComboItems)
        {
            int I = 0;
            IdbField objField = objProvider.get_Field("SignalSystemID_t9k");
            // Clearing drops the "Undefined" placeholder, so this list has no blank first entry.
            xComboItems.Clear();

            for (I = Convert.ToInt32(objField.Min); I <= Convert.ToInt32(objField.Max); I++)
            {
                xComboItems.Add(Convert.ToString(I));
            }

            // process the records which have already got a selcall network id.
            for (int i = 1; i <= objField.RecordCount; i++)
            {
                I = xComboItems.IndexOf(Convert.ToString(objField.get_ValueLong(i)));
                if (I >= 0) { xComboItems.RemoveAt(I); }
            }
        }
        //**************************************************************************************
        /// <summary>
        /// A method to get Selective Calling Custom Tones combobox items.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="RecordNr">The RecordNumber of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        private static void GetSelcallCustomTones(Iprovider objProvider, string UIID, int RecordNr, List<string> xComboItems)
        {
            int ToneSet = 0;
            int[] TemptArray = null;

            // The tone set is stored per record as a number and is cast to the toneset enum for
            // the frequency lookup.
            ToneSet = objProvider.get_Field("48.BasedOnToneSet").get_ValueLong(RecordNr);
            TemptArray = XpaCore.CommonGlobals.FrequenciesOfToneset((cpcvsl_toneset_t)ToneSet, false);

            // The placeholder is discarded, and the list holds only the decimal strings of the
            // set's frequencies, in array order.
            xComboItems.Clear();
            xComboItems.AddRange(from f in TemptArray select f.ToString());
        }
        //**************************************************************************************
        /// <summary>
        /// A method to get  Digital I/O combobox items.
        /// </summary>
        /// <param name="objTier">The Tier that has been selected.</param>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="RecordNr">The RecordNumber of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        public static void GetProgIODigital(Itier objTier, Iprovider objProvider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Each UIID case below builds the list for one column of the digital I/O table (item
            // 1108). Pins are indexed from 0 in ProgIODefinitions, while records are numbered from
            // 1, hence RecordNr - 1.
            int I = 0;
            string StrText = string.Empty;
            string pinName = string.Empty;
            string pinInterface = string.Empty;
            string code = string.Empty;

            //Compare the combo box's UIID. 
            //Cases are arbitrarily based on the UIID's position in Table PARTITION_FIELDS.
            switch (UIID)
            {
                // The first entry becomes blank, and Input and/or Output follow only if the pin
                // supports that direction. A pin with neither is left with just the blank entry.
                case "DigitalIODirection":
                    xComboItems[0] = string.Empty;
                    // Add(null) followed by assignment to the last slot has the same effect as
                    // adding the text directly.
                    if (objTier.ProgIODefinitions.GetPinInput(RecordNr - 1))
                    {
                        xComboItems.Add(null);
                        xComboItems[xComboItems.Count - 1] = Resources.Info_Input;
                    }
                    if (objTier.ProgIODefinitions.GetPinOutput(RecordNr - 1))
                    {
                        xComboItems.Add(null);
                        xComboItems[xComboItems.Count - 1] = Resources.Info_Output;
                    }
                    break;
                // The first entry becomes the no-action text. Which actions follow depends on the
                // direction already stored for this record. Any other direction, including an
                // empty one, leaves only the no-action entry.
                case "DigitalIOAction":
                    xComboItems[0] = Resources.Info_NoAction;
                    pinName = objTier.ProgIODefinitions.GetPinName(RecordNr - 1);
                    pinInterface = objTier.ProgIODefinitions.GetPinInterface(RecordNr - 1);
                    if ((objProvider.get_Field("1108.Direction").get_ValueString(RecordNr) == Resources.Info_Input))
                    {
                        //Add available input actions to the combo box.
                        for (I = 1; I <= objTier.ProgIODefinitions.InputCount - 1; I++)
                        {
                            code = objTier.ProgIODefinitions.GetInputKey(I);

                            //Add the actions as permit by the further detail of interface and cofing.
                            if ((code == "RTS_CONTROL") & (pinInterface != "AUX" & pinInterface != "IOP")) { continue; }
                            if ((code == "IGNITION_STATE") & (pinName != "AUX_GPI3" & pinName != "IOP_GPIO7")) { continue; }
                            if ((code == "SEND_EMERGENCY_CALL") & (pinInterface == "AUX") & (pinName != "AUX_GPI2")) { continue; }
                            if ((code == "SEND_EMERGENCY_CALL") & (pinInterface == "CH")) { continue; }
                            if ((code == "TOGGLE_TX_INHIBIT") & (pinInterface == "CH")) { continue; }
                            if ((code == "EXT_PTT_1") & (pinInterface == "CH")) { continue; }
                            if ((code == "EXT_PTT_2") & (pinInterface == "CH")) { continue; }

                            xComboItems.Add(null);
                            xComboItems[xComboItems.Count - 1] = objTier.ProgIODefinitions.GetInputName(I);
                        }

                    }

                    if ((objProvider.get_Field("1108.Direction").get_ValueString(RecordNr) == Resources.Info_Output))
                    {
                        //Add available output actions to the combo box.
                        for (I = 1; I <= objTier.ProgIODefinitions.OutputCount - 1; I++)
                        {
                            code = objTier.ProgIODefinitions.GetOutputKey(I);

                            //Add the actions as permit by the further detail of interface and cofing.
                            if ((code == "CTS_CONTROL") & (pinInterface != "AUX" & pinInterface != "IOP")) { continue; }

                            xComboItems.Add(null);
                            xComboItems[xComboItems.Count - 1] = objTier.ProgIODefinitions.GetOutputName(I);
                        }
                    }
                    break;
                case "DigitalIOActiveState":
                    // Direction and action are read straight from the fields of item 1108 of the
                    // tier's current provider, not through objProvider.
                    IdbItem Item = objTier.CurrentProvider.Items[1108];
                    string curDir = Item.Fields["Direction"].get_ValueString(RecordNr);
                    string curAction = Item.Fields["Action"].get_ValueString(RecordNr);
                    string curName = objTier.ProgIODefinitions.GetPinName(RecordNr - 1);
                    // With no direction only a blank entry is shown. A direction that is neither
                    // Input nor Output leaves "Undefined" untouched.
                    if (String.IsNullOrEmpty(curDir))
                    {
                        xComboItems[0] = string.Empty;
                    }
                    else if ((curDir == Resources.Info_Input) | (curDir == Resources.Info_Output))
                    {
                        //Add the action to combo box.
                        xComboItems.Clear();
                        xComboItems.Add(Resources.Low);
                        xComboItems.Add(Resources.High);
                        // Some input pin and action pairs allow only one level. Emergency mode on
                        // IOP_GPIO7 keeps only High, and on AUX_GPI2 only Low. Power-sense
                        // ignition on IOP_GPIO7 or AUX_GPI3 keeps only High. The action whose key
                        // is TOGGLE_SLEEP_MODE on CH_GPIO1 keeps only Low. Outputs always get both
                        // levels.
                        if (curDir == Resources.Info_Input)
                        {
                            //Add the actions as permit by the further detail of config.
                            if (curAction == Resources.EnterEmergencyMode)
                            {
                                if (curName == "IOP_GPIO7")
                                {
                                    xComboItems.Remove(Resources.Low);
                                    // This break leaves the whole UIID switch, not an inner block.
                                    break;
                                }
                                else if (curName == "AUX_GPI2")
                                {
                                    xComboItems.Remove(Resources.High);
                                    break;
                                }
                                ;
                            }
                            else if (curAction == Resources.PowerSenseIgnition)
                            {
                                if (curName == "IOP_GPIO7" | curName == "AUX_GPI3")
                                {
                                    xComboItems.Remove(Resources.Low);
                                    break;
                                }
                                ;
                            }
                            else if (objTier.ProgIODefinitions.GetDigitalIOActionKey(curAction, true) == "TOGGLE_SLEEP_MODE")
                            {
                                if (curName == "CH_GPIO1")
                                {
                                    xComboItems.Remove(Resources.High);
                                    break;
                                }
                            }
                        }
                    }
                    break;
                case "DigitalIODebounceTime":
                    // Only inputs get debounce choices, after a blank first entry; outputs get the
                    // blank entry alone.
                    if ((objProvider.get_Field("1108.Direction").get_ValueString(RecordNr) == Resources.Info_Input))
                    {
                        xComboItems[0] = string.Empty;
                        xComboItems.Add("10");
                        xComboItems.Add("25");
                        xComboItems.Add("60");
                        xComboItems.Add("100");
                    }
                    else
                    {
                        xComboItems[0] = string.Empty;
                    }
                    break;
                case "DigitalIOMirroredTo":
                    xComboItems[0] = string.Empty;
                    if ((objProvider.get_Field("1108.Direction").get_ValueString(RecordNr) == Resources.Info_Input))
                    {
                        //Add available output actions to the combo box.
                        for (I = 1; I <= objTier.ProgIODefinitions.PinCount; I++)
                        {
                            if ((objProvider.get_Field("1108.Direction").get_ValueString(I) == Resources.Info_Output))
                            {
                                xComboItems.Add(objTier.ProgIODefinitions.GetPinName(I - 1));
                            }
                        }
                    }
                    break;
                case "DigitalIOSignalType":
                    xComboItems[0] = string.Empty;
                    if ((objProvider.get_Field("1108.Direction").get_ValueString(RecordNr) == Resources.Info_Output))
                    {
                        //Add the action to combo box.
                        StrText = objProvider.get_Field("1108.Action").get_ValueString(RecordNr);
                        // Only outputs driven by the F1 to F4 key status actions may pick
                        // Momentary or Latching, with Momentary first. Other outputs and all
                        // inputs get a blank entry only.
                        if (((IList<string>)new string[] {Resources.F1KeyStatus,
                            Resources.F2KeyStatus,
                            Resources.F3KeyStatus,
                            Resources.F4KeyStatus,
                        }).Contains(StrText))
                        {
                            xComboItems[0] = Resources.Momentary;
                            xComboItems.Add(Resources.Latching);
                        }
                    }
                    break;
            }
        }

        //**************************************************************************************
        /// <summary>
        /// A method to get  Audio I/O combobox items.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="RecordNr">The RecordNumber of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        public static void GetProgIOAudio(Iprovider objProvider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Despite its name, this holds the numeric tap point read from the record, not a field
            // object.
            int objField = 0;

            switch (UIID)
            {
                case "TapInType":
                    objField = objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr);
                    // Tap-in values that are not listed leave the "Undefined" entry unchanged.
                    // Listed values either fix one type name at index 0 or, for 10, replace the
                    // list with two names.
                    switch (objField)
                    {
                        case 0:
                        case 19:
                        case 21:
                        case 24:
                        case 28:
                        case 29:
                            xComboItems[0] = modProgrammableIODefinitions.GetAudioIOTapTypeName(0);
                            break;
                        case 7:
                        case 20:
                            xComboItems[0] = modProgrammableIODefinitions.GetAudioIOTapTypeName(4);
                            break;
                        case 10:
                            xComboItems.Clear();
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(0));
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(1));
                            break;
                    }

                    break;
                case "TapOutType":
                    objField = objProvider.get_Field("59.AudioIOTapOut").get_ValueLong(RecordNr);

                    switch (objField)
                    {
                        case 0:
                            // Tap-out value 0 depends on the record: record 1 gets type name 3 and
                            // every other record gets type name 2.
                            if (RecordNr == 1)
                            {
                                xComboItems[0] = modProgrammableIODefinitions.GetAudioIOTapTypeName(3);
                            }
                            else
                            {
                                xComboItems[0] = modProgrammableIODefinitions.GetAudioIOTapTypeName(2);
                            }
                            break;
                        case 1:
                        case 2:
                        case 4:
                        case 5:
                        case 10:
                        case 19:
                            xComboItems.Clear();
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(2));
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(3));
                            break;
                        case 7:
                            xComboItems.Clear();
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(2));
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(3));
                            xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(4));
                            break;
                        case 20:
                            xComboItems[0] = modProgrammableIODefinitions.GetAudioIOTapTypeName(4);
                            break;
                    }
                    break;
                case "TapInUnmuteCondition":
                    // The branches cover an empty type and all four pairs of (type is name 4, tap
                    // point on the receive path). A non-empty type thus always matches exactly one
                    // branch.
                    if (string.IsNullOrEmpty(objProvider.get_Field("59.TapInType").get_ValueString(RecordNr)))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(-1);
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) != objProvider.get_Field("59.TapInType").get_ValueString(RecordNr))
                        & (!modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr))))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(0);
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) != objProvider.get_Field("59.TapInType").get_ValueString(RecordNr))
                        & (modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr))))
                    {
                        // On the receive path with a type other than name 4, only tap-in point 10
                        // on record 1 offers conditions 1 to 4. Point 10 on other records gets
                        // condition 0, and every other receive-path point gets condition -1.
                        if (objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr) == 10)
                        {
                            if (RecordNr == 1)
                            {
                                xComboItems.Clear();
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1));
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2));
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3));
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(4));
                            }
                            else
                            {
                                xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(0);
                            }
                        }
                        else
                        {
                            xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(-1);
                        }
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) == objProvider.get_Field("59.TapInType").get_ValueString(RecordNr))
                        & (modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr))))
                    {
                        xComboItems.Clear();
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3));
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) == objProvider.get_Field("59.TapInType").get_ValueString(RecordNr))
                        & (!modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapIn").get_ValueLong(RecordNr))))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(0);
                    }
                    break;
                case "TapOutUnmuteCondition":
                    // Tap-out type ID 0 fixes condition -1. Otherwise the same four pairs as for
                    // tap-in decide the list, except that a receive-path point with a type other
                    // than name 4 always offers conditions 1 to 4.
                    if ((modProgrammableIODefinitions.GetAudioIOTapTypeID(objProvider.get_Field("59.TapOutType").get_ValueString(RecordNr)) == 0))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(-1);
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) != objProvider.get_Field("59.TapOutType").get_ValueString(RecordNr))
                        & (!modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapOut").get_ValueLong(RecordNr))))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(0);
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) != objProvider.get_Field("59.TapOutType").get_ValueString(RecordNr))
                        & (modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapOut").get_ValueLong(RecordNr))))
                    {
                        xComboItems.Clear();
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(4));
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) == objProvider.get_Field("59.TapOutType").get_ValueString(RecordNr))
                        & (modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapOut").get_ValueLong(RecordNr))))
                    {
                        xComboItems.Clear();
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2));
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3));
                    }
                    else if ((modProgrammableIODefinitions.GetAudioIOTapTypeName(4) == objProvider.get_Field("59.TapOutType").get_ValueString(RecordNr))
                        & (!modProgrammableIODefinitions.TapPointRxPath(objProvider.get_Field("59.AudioIOTapOut").get_ValueLong(RecordNr))))
                    {
                        xComboItems[0] = modProgrammableIODefinitions.GetUnmuteConditionName(0);
                    }
                    break;
            }
        }

        //**************************************************************************************
        /// <summary>
        /// A method to get Selective Calling Current Preset combobox items.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems.</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        public static void GetSelcallPreset(Iprovider objProvider, string UIID, List<string> xComboItems)
        {
            int I = 0;
            int NetworkRecord = 0;
            int NetworkID = 0;
            string CurrText = string.Empty;
            int CurrChanNr = 0;
            int GlobalSigID = 0;
            eFixedFormatBurstType FixedFormatBurstType = eFixedFormatBurstType.effbtRepeater;
            int[] Matches = null;
            ComVectorLib1.VString AvailableBurstSignalsTemp = null;
            IdbItem i30 = null; //IDB_ITEM_SELCALL_FIXED_FORMAT

            // The blank entry stays first; any burst sequences found are appended after it.
            xComboItems[0] = string.Empty;

            // A UIID not listed here keeps the effbtRepeater default assigned above.
            switch (UIID)
            {
                case "RepeaterBurstIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtRepeater;
                    break;
                case "CallerIDBurstIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtCallerID;
                    break;
                case "TXCallBurstIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtTxCall;
                    break;
                case "StatusBurstIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtStatus;
                    break;
                case "RepeaterAccessToneIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtRepeaterAccessTones;
                    break;
                case "Lead-In-ToneIndex_t9k":
                    FixedFormatBurstType = eFixedFormatBurstType.effbtLeadInTones;
                    break;
            }

            // The current channel number sits in record 1. That channel's record gives the network
            // ID whose presets are wanted.
            CurrChanNr = objProvider.get_Field("CurrentChannelNr").get_ValueLong(1);
            NetworkID = objProvider.get_Field("ChannelNetworkId_t9k").get_ValueLong(CurrChanNr);

            for (I = 1; I <= objProvider.Items[21].RecordCount; I++)
            {
                if (objProvider.get_Field("NetworkID").get_ValueLong(I) == NetworkID)
                {
                    break;
                }
            }

            NetworkRecord = I;

            // With no matching network the method returns, and the list keeps only its blank
            // entry.
            if (NetworkRecord > objProvider.Items[21].RecordCount)
            {
                //Bug 536173:    This is an invalid record - we cant use it for local selcall reserved preset.
                //Exit the subroutine to prevent Run-time error 9
                return;
            }

            // Burst sequences are collected only when the network's SignallingType is 1; any other
            // type leaves just the blank entry.
            if (objProvider.get_Field("21.SignallingType").get_ValueLong(NetworkRecord) == 1)
            {
                GlobalSigID = objProvider.get_Field("21.NetworkSignallingID").get_ValueLong(NetworkRecord);
                AvailableBurstSignalsTemp = new ComVectorLib1.VString();
                i30 = objProvider.Items[30];

                // FindMatchesLong fills Matches with the item 30 records whose
                // FixedFormatSigSystemID equals the network's signalling ID. Its result decides
                // whether any are scanned.
                if (i30.FindMatchesLong("FixedFormatSigSystemID", GlobalSigID, ref Matches))
                {

                    AvailableBurstSignalsTemp.Capacity = 200;

                    foreach (var m in Matches)
                    {
                        // Record 1 is always skipped. A match is kept only when its burst type
                        // equals the one chosen from the UIID and its UGBurstSeq text is not
                        // empty.
                        if (m != 1 && i30.Fields["FixedFormatBurstType"].get_ValueLong(m) == (int)FixedFormatBurstType)
                        {
                            CurrText = i30.Fields["UGBurstSeq"].get_ValueString(m);

                            if (!string.IsNullOrEmpty(CurrText))
                            {
                                AvailableBurstSignalsTemp.Add(CurrText);
                            }
                        }
                    }
                }

                // if no entries have been added to the string vector using the above
                // then the vector must have a minimum number of elements (of size zero)
                // preventing an exception error here (BugRep (BBID) 253822)
                if (AvailableBurstSignalsTemp.Count != 0)
                {

                    // Sequences are copied in the order FindMatchesLong returned the records.
                    for (I = 0; I <= (AvailableBurstSignalsTemp.Count - 1); I++)
                    {
                        xComboItems.Add(AvailableBurstSignalsTemp[I]);
                    }

                }
            }
        }

        //**************************************************************************************
        /// <summary>
        /// A method to get Available Status ID combobox items.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        private static void GetAvailableStatusIDs(Iprovider objProvider, string UIID,
            List<string> xComboItems)
        {
            int I = 0;
            int J = 0;
            string CurrText = string.Empty;
            int STATUS_MAX_TX_REQ_ID_VALUE = 0;
            int CurrChanNr = 0;
            // The record number of the current selcall entry is read from record 1 of
            // CurrentSelcallNumber. That record's derived receive format is then searched for "S"
            // characters.
            string CurrFormat = objProvider.get_Field("29.DerivedRxFormat").get_ValueString(objProvider.get_Field("CurrentSelcallNumber").get_ValueLong(1));
            int TempI = 0;
            int TempJ = 0;

            int NumSSigs = XpaCore.CommonGlobals.CharCount(CurrFormat, "S");
            // When the receive format has no "S", the transmit format of the same record is
            // counted instead.
            if (NumSSigs == 0)
            {
                CurrFormat = objProvider.get_Field("29.DerivedTxFormat").get_ValueString(objProvider.get_Field("CurrentSelcallNumber").get_ValueLong(1));
                NumSSigs = XpaCore.CommonGlobals.CharCount(CurrFormat, "S");
            }

            // One "S" gives a top value of 15 and two give 99. Any other count gives -1, which
            // makes the range loop below add nothing.
            switch (NumSSigs)
            {
                case 1:
                    STATUS_MAX_TX_REQ_ID_VALUE = 15;
                    break;
                case 2:
                    STATUS_MAX_TX_REQ_ID_VALUE = 99;
                    break;
                default:
                    STATUS_MAX_TX_REQ_ID_VALUE = -1;
                    break;
            }

            // For the control status field the list is cleared and runs from 0 to the top value.
            // Other fields keep a blank first entry and run from 1 to top + 1. With two "S"
            // signals that is 0..99 versus blank, 1..100.
            if (XpaCore.CommonGlobals.EqualsIgnoreCaseInvariant(UIID, "CONTROLSTATUSVALUE"))
            {
                //This is a source equal to control status (this status has no value).
                xComboItems.Clear();
                TempI = 0;
                TempJ = (STATUS_MAX_TX_REQ_ID_VALUE);
            }
            else
            {
                // this is a source not equal to control status value.
                xComboItems[0] = string.Empty;
                TempI = 1;
                TempJ = (STATUS_MAX_TX_REQ_ID_VALUE + 1);
            }

            for (I = TempI; I <= TempJ; I++)
            {
                CurrText = Convert.ToString(I);
                xComboItems.Add(CurrText);
            }

            // Every value already stored in item 1115's ValueTracker records is removed, including
            // any held by the record being edited.
            for (J = 1; J <= objProvider.Items[1115]["ValueTracker"].RecordCount; J++)
            {
                CurrText = Convert.ToString(objProvider.get_Field("1115.ValueTracker").get_ValueLong(J));
                if (!string.IsNullOrEmpty(CurrText))
                {
                    I = xComboItems.IndexOf(Convert.ToString(CurrText));
                    if (I >= 0) { xComboItems.RemoveAt(I); }
                }
            }
        }

        //**************************************************************************************
        /// <summary>
        /// A method to get Available Type99 Tone combobox items.
        /// </summary>
        /// <param name="objProvider">The Iprovider that has been selected.</param>
        /// <param name="UIID">The UIID of the property to be edited.</param>
        /// <param name="RecordNr">The RecordNumber of the property to be edited.</param>
        /// <param name="xComboItems">The object's track ComboItems</param>
        /// <returns>n/a.</returns>
        //**************************************************************************************
        private static void GetType99Tones(Iprovider objProvider, string UIID, int RecordNr,
            List<string> xComboItems)
        {
            eType99Format CurrType99Format = eType99Format.eMotorola;
            string[] ToneFreqsList = null;
            string CurrFieldName = string.Empty;
            string[] CurrPropLinkedFields = null;
            int i = 0;
            string CurrValue = string.Empty;
            System.Collections.Generic.List<string> ChosenFreqs = new System.Collections.Generic.List<string>();

            // Record 0 is not handled, and the list keeps its "Undefined" entry.
            if (RecordNr == 0) { return; }

            // The name is built as "ItemID.FieldName" so it can be compared with the linked field
            // names returned by GetFrequencyFields.
            CurrFieldName = string.Concat(Convert.ToString(objProvider.get_Field(UIID).ItemID),
                ".", objProvider.get_Field(UIID).FieldName);
            // The table format stored for this record selects which tone frequency list is
            // offered.
            CurrType99Format = (eType99Format)objProvider.get_Field("37.T99TableFormat").get_ValueLong(RecordNr);
            ToneFreqsList = modType99.GetToneFrequencyList(objProvider, CurrType99Format);
            CurrPropLinkedFields = modType99.GetFrequencyFields(objProvider, CurrFieldName);

            // Grab the list of tones already selected for this track
            for (i = 0; i <= CurrPropLinkedFields.Length - 1; i++)
            {
                CurrValue = objProvider.get_Field(CurrPropLinkedFields[i]).get_ValueString(RecordNr);

                // Empty and "0" values both mean no tone. Other values are formatted with one
                // decimal place, a leading digit and no digit grouping before being compared with
                // the frequency list's strings.
                if (string.IsNullOrEmpty(CurrValue) | CurrValue == "0")
                {
                    CurrValue = "0";
                }
                else
                {
                    CurrValue = Strings.FormatNumber(CurrValue, 1, Microsoft.VisualBasic.TriState.True, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.False);
                }

                // The field being edited is left out, so its own current tone stays selectable;
                // only tones held by its sibling fields are excluded.
                if ((CurrPropLinkedFields[i] != CurrFieldName) && (CurrValue != "0"))
                {
                    ChosenFreqs.Add(CurrValue);
                }
            }

            // The list is rebuilt from the format's frequencies minus those already chosen. With
            // frequencies "100.0","200.0","300.0" and a sibling holding 200, "100.0" and "300.0"
            // remain.
            xComboItems.Clear();

            foreach (var freq in ToneFreqsList)
            {
                if (!ChosenFreqs.Contains(freq))
                {
                    xComboItems.Add(freq);
                }
            }
        }

        #endregion
    }
}
