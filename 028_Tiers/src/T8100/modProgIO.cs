/*
 * Copies programmable digital I/O settings between a per-pin editing grid (item 1108) and the
 * provider's stored input, output and miscellaneous items. GetDigitalIOPinNames forces the grid to
 * 15 rows and fills its Pin column. GetDigitalIO fills the remaining columns from input item 55
 * and output item 56, and SetDigitalIO rebuilds those items from the grid, reading pin IDs back
 * from the Pin column. GetActionParameters and SetActionParameters move one action's first
 * activation parameter between a derived field and the input records; for the two channel actions
 * they convert between a channel ID and a zero-based channel position. Every grid row is located
 * through the tier's ProgIODefinitions, so grid rows, pin names and pin IDs must agree there.
 */
#region " Option Statements "

using System;
using System.Windows.Forms;
using System.Linq;
using Garteno.CalibrationParametersReader;

using Types;
using static TerminalSupportSoftwareResources.Properties.Resources;

#endregion

namespace Tiers.T8100
{
    /// <summary>
    /// Holds no state of its own; each method looks up items by fixed number on the provider it is
    /// given, so both sides of a transfer are the same provider's data.
    /// </summary>
    static class modProgIO
    {
        /// <summary>
        /// Prepares the grid before it is filled: first the record count is forced to 15, then the
        /// Pin column is written for rows 1 to PinCount.
        /// </summary>
        public static void GetDigitalIOPinNames(Types.Itier tier, Types.Iprovider provider)
        {
            // Item 1108 is the grid shared by every method here; its records are numbered from 1,
            // and each row describes one pin.
            Types.IdbItem DebugIO = provider.Items[1108];
            int tryCount = 0;

            // The DigitalIOPin item always has 15 records - nothing more, nothing less - so this first lump of code just ensures that we have exactly 15
            while (DebugIO.RecordCount != 15)
            {
                // Records are removed only while the count exceeds 15 and added while it is below
                // 15; the try counter below is a last way out.
                if (DebugIO.RecordCount > 15)
                {
                    // Surplus rows are always taken from record 1; for example, 17 records lead to
                    // two deletions of record 1 before the loop ends.
                    DebugIO.DeleteRecord(1);
                }
                else
                {
                    // Each added record is a blank row that the pin loop below and GetDigitalIO
                    // then fill.
                    DebugIO.AddRecord();
                }
                tryCount += 1;
                // The check follows the increment, so the 256th adjustment throws: 270 starting
                // records need 255 deletions and still succeed, while 271 throw.
                if (tryCount > 255)
                {
                    throw new System.IndexOutOfRangeException("Preventing application freeze...");
                }
            }

            // Now copy the standard list of pin names, to the DebugIO grid
            for(int i = 1; i <= tier.ProgIODefinitions.PinCount; i++)
            {
                // Pin definitions are indexed from 0 and grid records from 1, so row i takes
                // definition i - 1; rows above PinCount keep whatever they already held.
                DebugIO.Fields["Pin"].ValueString[i] = tier.ProgIODefinitions.GetPinName(i - 1);
            }
        }

        /// <summary>
        /// Fills the grid's Label, Direction, ActiveState, Action, MirroredTo, DebounceTime and
        /// SignalType columns from the stored input and output records. It also records which pins
        /// carry the RTS and CTS control actions.
        /// </summary>
        public static void GetDigitalIO(Types.Itier tier, Types.Iprovider provider)
        {
            Types.IdbItem DebugIO = provider.Items[1108];
            Types.IdbItem DigitalIOInputs = provider.Items[55];
            Types.IdbItem DigitalIOOutputs = provider.Items[56];
            // This miscellaneous item is only touched here to make sure it has a first record
            // before IOPRTS or IOPCTS is written.
            Types.IdbItem DigitalIOMiscellaneous = provider.Items[1109];
            int index = 0;
            string defaultLabel = string.Empty;
            string pinLabel = string.Empty;
            string pinID = string.Empty;
            string pinName = string.Empty;
            int i;

            // The DigitalIOPin grid contains inputs, outputs, or inputs mirrored to outputs, while the
            // DigitalIO Input and Output datasets only stores entries for inputs or outputs, so process
            // these first, then process the outputs mirrored to inputs second.
            for (i = 1; i <= DigitalIOInputs.RecordCount; i++)
            {
                // Convert.ToByte throws OverflowException if a stored pin ID is outside 0 to 255.
                // As in the output loop below, records with no matching grid row are skipped.
                index = tier.ProgIODefinitions.GetDigitalIOGridRow(tier.ProgIODefinitions.GetDigitalIOPinName(System.Convert.ToByte(DigitalIOInputs.Fields["DigitalIOInputPinID"].ValueLong[i])));
                // Records whose pin has no grid row (a row of 0 or less) are ignored rather than
                // written to a wrong row.
                if (index <= 0)
                {
                    continue;
                }
                // Direction code 1 is an input and 2 an output, the same codes SetDigitalIO
                // writes; any other code, such as a disabled pin, leaves the row unchanged.
                if (DigitalIOInputs.Fields["DigitalIOInputDirection"].ValueLong[i] == 1) // Port is an input
                {
                    pinLabel = DigitalIOInputs.Fields["DigitalIOInputLabel"].ValueString[i];
                    // The row's default label is used unless the record holds a non-empty custom
                    // label, which matches SetDigitalIO storing an empty label for uncustomised
                    // pins.
                    defaultLabel = DebugIO.Fields["Label"].DefaultRecordValue[index];
                    if (!string.IsNullOrEmpty(pinLabel))
                    {
                        defaultLabel = pinLabel;
                    }
                    DebugIO.Fields["Label"].ValueString[index] = defaultLabel;
                    DebugIO.Fields["Direction"].ValueString[index] = Info_Input;
                    DebugIO.Fields["ActiveState"].ValueString[index] = modProgrammableIODefinitions.GetDigitalIOActiveStateName(DigitalIOInputs.Fields["DigitalIOInputActiveState"].ValueLong[i]);
                    DebugIO.Fields["Action"].ValueString[index] = tier.ProgIODefinitions.GetDigitalIOActionName(System.Convert.ToByte(DigitalIOInputs.Fields["DigitalIOInputActivationAction"].ValueLong[i]), true);
                    // A stored 0 means the input is not mirrored, shown as a blank cell; any other
                    // value is treated as a pin ID and shown by name.
                    if (DigitalIOInputs.Fields["DigitalIOInputMirroredTo"].ValueLong[i] == 0)
                    {
                        DebugIO.Fields["MirroredTo"].ValueString[index] = string.Empty;
                    }
                    else
                    {
                        DebugIO.Fields["MirroredTo"].ValueString[index] = tier.ProgIODefinitions.GetDigitalIOPinName(System.Convert.ToByte(DigitalIOInputs.Fields["DigitalIOInputMirroredTo"].ValueLong[i]));
                    }
                    // A debounce time of 0 is shown blank, and SetDigitalIO stores a blank cell
                    // back as 0, so the two round-trip; other values appear as decimal text.
                    if (DigitalIOInputs.Fields["DigitalIOInputDebounceTime"].ValueLong[i] == 0)
                    {
                        DebugIO.Fields["DebounceTime"].ValueString[index] = string.Empty;
                    }
                    else
                    {
                        DebugIO.Fields["DebounceTime"].ValueString[index] = Convert.ToString(DigitalIOInputs.Fields["DigitalIOInputDebounceTime"].ValueLong[i]);
                    }
                    // The action is compared by ID against the input action list (true); a match
                    // stores this input's pin ID in record 1 of the IOPRTS field.
                    if (DigitalIOInputs.Fields["DigitalIOInputActivationAction"].ValueLong[i] == tier.ProgIODefinitions.GetDigitalIOActionIDByKey("RTS_CONTROL", true))
                    {
                        // Adds a record only when the item is empty, so record 1 exists before the
                        // field write below.
                        if (DigitalIOMiscellaneous.RecordCount == 0)
                        {
                            DigitalIOMiscellaneous.AddRecord();
                        }
                        provider.Field["IOPRTS"].ValueLong[1] = DigitalIOInputs.Fields["DigitalIOInputPinID"].ValueLong[i];
                    }
                }
                else if (DigitalIOInputs.Fields["DigitalIOInputDirection"].ValueLong[i] == 2)
                {
                    // For an output only the active state comes from the input record; Direction,
                    // Label and Action are written by the output loop, which never touches
                    // ActiveState, so both loops together fill the row.
                    DebugIO.Fields["ActiveState"].ValueString[index] = modProgrammableIODefinitions.GetDigitalIOActiveStateName(DigitalIOInputs.Fields["DigitalIOInputActiveState"].ValueLong[i]);
                }
            }
            // Retrieve output pins and values
            string infoText = string.Empty;
            // Runs after the input loop, so for a pin present in both items this loop's Direction,
            // Label and Action values win.
            for (i = 1; i <= DigitalIOOutputs.RecordCount; i++)
            {
                // The pin ID is converted to text and parsed back to a byte; a value above 255
                // makes Convert.ToByte throw OverflowException.
                pinID = System.Convert.ToString(DigitalIOOutputs.Fields["DigitalIOOutputPinID"].ValueLong[i]);
                pinName = tier.ProgIODefinitions.GetDigitalIOPinName(Convert.ToByte(pinID));
                index = tier.ProgIODefinitions.GetDigitalIOGridRow(pinName);
                // As with inputs, pins without a grid row are skipped.
                if (index > 0)
                {
                    DebugIO.Fields["Direction"].ValueString[index] = Info_Output;
                    // The same label fallback as for inputs: the row default applies unless a
                    // custom label is stored.
                    defaultLabel = DebugIO.Fields["Label"].DefaultRecordValue[index];

                    pinLabel = DigitalIOOutputs.Fields["DigitalIOOutputLabel"].ValueString[i];
                    if (!string.IsNullOrEmpty(pinLabel))
                    {
                        defaultLabel = pinLabel;
                    }
                    DebugIO.Fields["Label"].ValueString[index] = defaultLabel;
                    DebugIO.Fields["Action"].ValueString[index] = tier.ProgIODefinitions.GetDigitalIOActionName(System.Convert.ToByte(DigitalIOOutputs.Fields["DigitalIOOutputAction"].ValueLong[i]), false);
                    
                    // An action ID that yields no name from the output list (false) is shown as
                    // the Info_NoAction text, so the cell is never left blank.
                    if (string.IsNullOrEmpty(DebugIO.Fields["Action"].ValueString[index]))
                    {
                        DebugIO.Fields["Action"].ValueString[index] = Info_NoAction;
                    }
                    // A latching output pin either has the LED on, or off - there is no momentary or blink
                    if (DigitalIOOutputs.Fields["DigitalIOOutputSignalType"].ValueLong[i] == 1)
                    {
                        DebugIO.Fields["SignalType"].ValueString[index] = Latching;
                    }
                    else
                    {
                        // Non-latching outputs are shown as Momentary only when the action text is
                        // one of the F1 to F4 key status names; for example, an F2KeyStatus output
                        // shows Momentary, while any other action shows a blank signal type.
                        infoText = DebugIO.Fields["Action"].ValueString[index];
                        if (new [] { F1KeyStatus, F2KeyStatus, F3KeyStatus, F4KeyStatus}.Contains(infoText))
                        {
                            DebugIO.Fields["SignalType"].ValueString[index] = Momentary;
                        }
                        else
                        {
                            DebugIO.Fields["SignalType"].ValueString[index] = string.Empty;
                        }
                    }
                    // Compared against the output action list (false); a match stores this
                    // output's pin ID in record 1 of the IOPCTS field.
                    if (DigitalIOOutputs.Fields["DigitalIOOutputAction"].ValueLong[i] == tier.ProgIODefinitions.GetDigitalIOActionIDByKey("CTS_CONTROL", false))
                    {
                        if (DigitalIOMiscellaneous.RecordCount == 0)
                        {
                            DigitalIOMiscellaneous.AddRecord();
                        }
                        provider.Field["IOPCTS"].ValueLong[1] = DigitalIOOutputs.Fields["DigitalIOOutputPinID"].ValueLong[i];
                    }
                }
            }
        }

        /// <summary>
        /// Writes the grid back: input records in grid order, output records for Output rows and
        /// for output-capable pins, and the reverse BCD lookup table in the miscellaneous item.
        /// </summary>
        public static void SetDigitalIO(Types.Itier tier, Types.Iprovider provider)
        {
            Types.IdbItem DebugIO = provider.Items[1108];
            Types.IdbItem DigitalIOInputs = provider.Items[55];
            Types.IdbItem DigitalIOOutputs = provider.Items[56];
            // Here the miscellaneous item is number 57; its ReverseBCDLookup field is rebuilt from
            // scratch below.
            Types.IdbItem DigitalIOMiscellaneous = provider.Items[57];
            int pinCount = 0;
            int index = 0;
            int watchdog = 0;
            int outputCount = 0;
            int inputCount = 0;
            
            // Clear the tier's item values
            DigitalIOOutputs.EmptyItem(true);
            // After emptying, the output item is padded to MaxRecords so that every later write by
            // record number lands on an existing record.
            while (DigitalIOOutputs.RecordCount < DigitalIOOutputs.MaxRecords)
            {
                DigitalIOOutputs.AddRecord();
            }
            // Input and output records are numbered by separate counters, both starting from 0, so
            // each item fills from record 1 with no gaps.
            outputCount = 0;
            for (pinCount = 1; pinCount <= tier.ProgIODefinitions.PinCount; pinCount++)
            {
                // Example with three rows: row 1 Input, row 2 Output, row 3 blank on an
                // output-capable pin. Input records become 1 for pin 1 (direction 1), 2 for pin 2
                // (direction 2) and 3 for pin 3 (disabled). Output records become 1 for pin 2 and
                // 2 for pin 3 with action 0.
                if ((DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Input) | (DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Output))
                {
                    // Output rows also take an input record, which carries their active state and
                    // direction code 2 for GetDigitalIO to read back.
                    inputCount += 1;
                    index = inputCount;
                    DigitalIOInputs.Fields["DigitalIOInputPinID"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOPinID(DebugIO.Fields["Pin"].ValueString[pinCount]);
                    
                    // Only store the pin label if it has been customised, otherwise store an empty string.
                    if (DebugIO.Fields["Label"].ValueString[pinCount] != DebugIO.Fields["Label"].DefaultRecordValue[pinCount])
                    {
                        DigitalIOInputs.Fields["DigitalIOInputLabel"].ValueString[index] = DebugIO.Fields["Label"].ValueString[pinCount];
                    }
                    else
                    {
                        DigitalIOInputs.Fields["DigitalIOInputLabel"].ValueString[index] = string.Empty;
                    }
                    
                    // Direction codes 1 for input and 2 for output, as GetDigitalIO expects.
                    if (DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Input)
                    {
                        DigitalIOInputs.Fields["DigitalIOInputDirection"].ValueLong[index] = 1;
                    }
                    else
                    {
                        DigitalIOInputs.Fields["DigitalIOInputDirection"].ValueLong[index] = 2;
                    }
                    // Both can have an active level
                    if (DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Input)
                    {
                        DigitalIOInputs.Fields["DigitalIOInputActiveState"].ValueLong[index] = modProgrammableIODefinitions.GetDigitalIOActiveStateID(DebugIO.Fields["ActiveState"].ValueString[pinCount], tier.Messenger);
                        // Only inputs can do an action
                        DigitalIOInputs.Fields["DigitalIOInputActivationAction"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOActionID(DebugIO.Fields["Action"].ValueString[pinCount]);
                        // Both the activation and deactivation action IDs are derived from the
                        // same Action text.
                        DigitalIOInputs.Fields["DigitalIOInputDeactivationAction"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIODeactivationActionID(DebugIO.Fields["Action"].ValueString[pinCount]);
                        // A blank debounce cell becomes 0; otherwise Convert.ToInt32 parses the
                        // text and throws FormatException if it is not a whole number.
                        if (string.IsNullOrEmpty(DebugIO.Fields["DebounceTime"].ValueString[pinCount]))
                        {
                            DigitalIOInputs.Fields["DigitalIOInputDebounceTime"].ValueLong[index] = 0;
                        }
                        else
                        {
                            DigitalIOInputs.Fields["DigitalIOInputDebounceTime"].ValueLong[index] = Convert.ToInt32(DebugIO.Fields["DebounceTime"].ValueString[pinCount]);
                        }
                        // The MirroredTo pin name is turned into a pin ID here, and GetDigitalIO
                        // turns a non-zero ID back into a name.
                        DigitalIOInputs.Fields["DigitalIOInputMirroredTo"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOPinID(DebugIO.Fields["MirroredTo"].ValueString[pinCount]);
                    }
                    else if(DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Output)
                    {
                        DigitalIOInputs.Fields["DigitalIOInputActiveState"].ValueLong[index] = modProgrammableIODefinitions.GetDigitalIOActiveStateID(DebugIO.Fields["ActiveState"].ValueString[pinCount], tier.Messenger);
                    }
                }
                // Output rows get their own record in the output item, numbered by the output
                // counter.
                if (DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Output)
                {
                    outputCount += 1;
                    index = outputCount;
                    // The action ID is looked up by the Action cell's text, the same text
                    // GetDigitalIO produced from the output action list.
                    DigitalIOOutputs.Fields["DigitalIOOutputAction"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOActionID(DebugIO.Fields["Action"].ValueString[pinCount]);
                    // Only store the pin label if it has been customised, otherwise store an empty string.
                    if (DebugIO.Fields["Label"].ValueString[pinCount] != DebugIO.Fields["Label"].DefaultRecordValue[pinCount])
                    {
                        DigitalIOOutputs.Fields["DigitalIOOutputLabel"].ValueString[index] = DebugIO.Fields["Label"].ValueString[pinCount];
                    }
                    else
                    {
                        DigitalIOOutputs.Fields["DigitalIOOutputLabel"].ValueString[index] = string.Empty;
                    }
                    DigitalIOOutputs.Fields["DigitalIOOutputPinID"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOPinID(DebugIO.Fields["Pin"].ValueString[pinCount]);
                    // Only Latching is stored as 1; both Momentary and blank are stored as 0, and
                    // GetDigitalIO derives Momentary again from the action name.
                    if (DebugIO.Fields["SignalType"].ValueString[pinCount] == Latching)
                    {
                        DigitalIOOutputs.Fields["DigitalIOOutputSignalType"].ValueLong[index] = 1;
                    }
                    else
                    {
                        DigitalIOOutputs.Fields["DigitalIOOutputSignalType"].ValueLong[index] = 0;
                    }
                }
                else if (tier.ProgIODefinitions.GetPinOutput(pinCount - 1))
                {
                    // A pin that can act as an output but is not set to Output still takes the
                    // next output record, with only its action set to 0.
                    outputCount += 1;
                    index = outputCount;
                    DigitalIOOutputs.Fields["DigitalIOOutputAction"].ValueLong[index] = 0;
                }
                // A row with no direction becomes a disabled input with fixed defaults: active
                // state 2, no actions, debounce 10 and no mirror.
                if (string.IsNullOrEmpty(DebugIO.Fields["Direction"].ValueString[pinCount]))
                {
                    inputCount += 1;
                    index = inputCount;
                    DigitalIOInputs.Fields["DigitalIOInputPinID"].ValueLong[index] = tier.ProgIODefinitions.GetDigitalIOPinID(DebugIO.Fields["Pin"].ValueString[pinCount]);
                    DigitalIOInputs.Fields["DigitalIOInputLabel"].ValueString[index] = string.Empty;
                    // A row whose Direction holds text other than Info_Input, Info_Output or blank
                    // gets no input record from any of these three branches.
                    DigitalIOInputs.Fields["DigitalIOInputDirection"].ValueLong[index] = (int)InputFlags.InputDisabled;
                    DigitalIOInputs.Fields["DigitalIOInputActiveState"].ValueLong[index] = 2;
                    DigitalIOInputs.Fields["DigitalIOInputActivationAction"].ValueLong[index] = (int)InputActions.NoAction;
                    DigitalIOInputs.Fields["DigitalIOInputDeactivationAction"].ValueLong[index] = (int)InputActions.NoAction;
                    DigitalIOInputs.Fields["DigitalIOInputDebounceTime"].ValueLong[index] = 10; // Default
                    DigitalIOInputs.Fields["DigitalIOInputMirroredTo"].ValueLong[index] = 0; // None
                }
            }
            
            // Clear the tier's item values
            DigitalIOMiscellaneous.EmptyItem(true);
            // Padded to MaxRecords for the same reason as the output item, so ReverseBCDLookup
            // records 1 to 5 exist.
            while (DigitalIOMiscellaneous.RecordCount < DigitalIOMiscellaneous.MaxRecords)
            {
                DigitalIOMiscellaneous.AddRecord();
            }
            // The loop variable is the BCD bit offset from 0 to 4; bit n matches the action ID of
            // BCD_INPUT_0 plus n and fills record n + 1.
            for (watchdog = 0; watchdog <= 4; watchdog++)
            {
                for (pinCount = 1; pinCount <= tier.ProgIODefinitions.PinCount; pinCount++)
                {
                    if ((DebugIO.Fields["Direction"].ValueString[pinCount] == Info_Input) && (tier.ProgIODefinitions.GetDigitalIOActionID(DebugIO.Fields["Action"].ValueString[pinCount]) == tier.ProgIODefinitions.GetDigitalIOActionIDByKey("BCD_INPUT_0", true) + watchdog))
                    {
                        // Stores the pin ID of a zero-based pin definition; if several input rows
                        // carry the same BCD action, the last matching row wins.
                        DigitalIOMiscellaneous.Fields["ReverseBCDLookup"].ValueLong[watchdog + 1] = tier.ProgIODefinitions.GetPinId(pinCount - 1);
                    }
                }
            }             
        }

        /// <remarks>
        /// Ticket #100559: modProgIO.cs: GetActionParameters does not look for default channels.
        /// </remarks>
        public static void GetActionParameters(Types.Iprovider provider, string derivedFieldID, int recordNumber)
        {
            // Reads an action's first activation parameter into the derived field: the field name
            // selects an action, the first input record with that activation action supplies
            // GPIOActivation1, and the two channel actions convert it to a channel ID.
            var DigitalIOInputs = provider.Items[55];
            int watchdog = 0;
            int action = 0;
            int index = 0;
            int tempIndex = 0;
            int tempInt = 0;
            var actionParameter = derivedFieldID;

            // Only the six listed field names map to an action; any other name gives -1, and the
            // method then writes nothing.
            switch (actionParameter)
            {
                case "0.PresetChannel":
                    action = (int)InputActions.PresetChannel;
                    break;
                case "0.HomeChannel":
                    action = (int)InputActions.GoToHomeChannel;
                    break;
                case "0.EmergencyMode":
                    action = (int)InputActions.EmergencyMode;
                    break;
                case "0.UnMuteAudioOutput":
                    action = (int)InputActions.UnmuteAudioOutputPath;
                    break;
                case "0.MuteAudioOutput":
                    action = (int)InputActions.MuteAudioOutputPath;
                    break;
                case "0.ToggleMuteExternalAudio":
                    action = (int)InputActions.MuteExternalAudioInput;
                    break;
                default:
                    action = -1;
                    break;
            }
            if (action > -1)
            {
                // Stops at the first input record carrying the action, so only one pin's parameter
                // is reported.
                for (watchdog = 1; watchdog <= DigitalIOInputs.RecordCount; watchdog++)
                {
                    if (DigitalIOInputs.Fields["DigitalIOInputActivationAction"].ValueLong[watchdog] == action)
                    {
                        // We are now working with the correct digital IO record.
                        index = DigitalIOInputs.Fields["GPIOActivation1"].ValueLong[watchdog];
                        // For preset and home channel the parameter is a zero-based position; for
                        // example, a stored 2 reads record 3 of item 7 and reports its
                        // CibChannelID.
                        if ((action == (int)InputActions.PresetChannel) | (action == (int)InputActions.GoToHomeChannel))
                        {
                            // NOTE: This is a Default Channel number and NOT an actual CIB channel.
                            tempIndex = index + 1;
                            tempInt = provider.Items[7].Fields["CibChannelID"].ValueLong[tempIndex];
                            index = tempInt;
                        }
                        // The result goes to record 1 of the derived field; when no input record
                        // carries the action, the field keeps its previous value.
                        provider.Field[derivedFieldID].ValueLong[1] = index;
                        break;
                    }
                }
            }
        }
        

        ///////////////////////////////////////////
        // Sets Action's Parameters              //
        // refer to modProgrammableIODefinitions //
        // For Action Finder Key                 //
        ///////////////////////////////////////////

        // Parameters
        // 1. objTier        =>  tier Object
        // 2. provider       =>  TAB from which method is called
        // 3. DerivedFieldID =>  Parameter To set
        // 4. RecordNr       =>  Specific Record Of Item <55,1108>
        public static void SetActionParameters(Types.Itier objTier, Types.Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            // The inverse of GetActionParameters: the derived field's value becomes
            // GPIOActivation1, and optionally GPIODeActivation1, of the input record for the first
            // grid row showing the action. Item 5 is scanned to turn a channel ID into a
            // zero-based position.
            var objDefChannel = provider.Items[5];
            bool setDeActivationParameter1 = false;
            int index = 0;
            int watchdog = 0;
            int Temp = 0;
            string objActionName = string.Empty;

            // refer to modProgrammableIODefinitions Action Parameters.
            switch (DerivedFieldID)
            {
                case "0.PresetChannel":
                    objActionName = PresetChannel;
                    // The field holds a channel ID; for example, a value of 12 found in
                    // ChannelIDTracker of record 3 becomes position 2, and GetActionParameters
                    // adds 1 again when reading.
                    index = provider.Field[DerivedFieldID].ValueLong[1];

                    // Ticket #100509 CSTccm62390
                    // if the value from Field item is not 0, search for corresponding channel
                    // in the all channels
                    for (watchdog = 1; watchdog <= objDefChannel.RecordCount; watchdog++)
                    {
                        // if channel exists in CIB
                        Temp = objDefChannel.Fields["ChannelIDTracker"].ValueLong[watchdog];
                        if (Temp == index)
                        {
                            // Converts the one-based record number to the zero-based position; if
                            // no record matches, the raw field value is kept.
                            index = watchdog - 1;
                            break;
                        }
                    }

                    // Ticket #100561: Programmable I/O Preset Channel naming and values
                    //Ticket#102849:-Preset Channel: Programmable IO Page: Preset button.
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("PRESET_CHANNEL", true);
                    break;
                case "0.HomeChannel":
                    objActionName = HomeChannel;
                    index = provider.Field[DerivedFieldID].ValueLong[1];

                    // Ticket #100509 CSTccm62390
                    // if the value from Field item is not 0, search for corresponding channel
                    // in the all channels
                    for (watchdog = 1; watchdog <= objDefChannel.RecordCount; watchdog++)
                    {
                        // if channel exists in CIB
                        Temp = objDefChannel.Fields["ChannelIDTracker"].ValueLong[watchdog];
                        if (Temp == index)
                        {
                            index = watchdog - 1;
                            break;
                        }
                    }

                    // Ticket #100561: Programmable I/O Preset Channel naming and values
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("GOTO_HOME_CHANNEL", true);
                    break;
                case "0.EmergencyMode":
                    objActionName = EnterEmergencyMode;
                    // Apart from the two channel actions, the field value is stored unchanged.
                    index = provider.Field[DerivedFieldID].ValueLong[1];
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("SEND_EMERGENCY_CALL", true);
                    break;
                case "0.UnMuteAudioOutput":
                    objActionName = UnmuteAudioOutputPath;
                    index = provider.Field[DerivedFieldID].ValueLong[1];
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("UNMUTE_AUDIO_OUTPUT_PATH", true);
                    break;
                case "0.MuteAudioOutput":
                    objActionName = Info_ProgIOMuteAudioOutput;
                    index = provider.Field[DerivedFieldID].ValueLong[1];
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("MUTE_AUDIO_OUTPUT_PATH", true);
                    break;
                case "0.ToggleMuteExternalAudio":
                    objActionName = MuteExternalAudioInput;
                    index = provider.Field[DerivedFieldID].ValueLong[1];
                    setDeActivationParameter1 = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT", true);
                    break;
                default:
                    objActionName = string.Empty;
                    break;
            }

            // An unrecognised field name leaves the action name empty, so no record is written.
            if (!string.IsNullOrEmpty(objActionName))
            {
                // reference to Project items
                var dataItems = provider.Items[55];
                var dataItem = provider.Items[1108];
                // for all actions available in GUI list
                for (watchdog = 1; watchdog <= dataItem.RecordCount; watchdog++)
                {
                    // Matches by the displayed action text and uses the grid row number as the
                    // input record number; for example, a match on row 4 writes record 4 of item
                    // 55. Only the first matching row is updated.
                    if (dataItem.Fields["Action"].ValueString[watchdog] == objActionName)
                    {

                        // DATA ITEM ::: ADD PARAM1
                        dataItems.Fields["GPIOActivation1"].ValueLong[watchdog] = index;

                        // DATA ITEM ::: ADD PARAM1 for Deactivation Fields
                        if (setDeActivationParameter1 == true)
                        {
                            // Written only when the action's deactivation flag is set; otherwise
                            // any existing deactivation parameter is left as it was.
                            dataItems.Fields["GPIODeActivation1"].ValueLong[watchdog] = index;
                        }

                        // Stops after the first match, so a second pin with the same action keeps
                        // its own parameters.
                        break;
                    }
                }
            }
        }
    }
}
