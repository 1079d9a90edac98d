using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;

namespace XpaCore
{
    /// <summary>
    /// This class contains parameters that control how programming operates, in the context of the TPM 200 minimal
    /// programming.
    /// </summary>
    public class ProgrammingParameters
    {
        /// <summary>
        /// The default constructor creates parameters that reset the radio after programming and program all items.
        /// </summary>
        public ProgrammingParameters(bool resetRadioAfterProgrammingArg = true,
            IEnumerable<dsdbm_items_main> readOnlyTorsoItemsToProgramArg = null)
        {
            this.ResetRadioAfterProgramming = resetRadioAfterProgrammingArg;
            // A null list becomes an empty array so ShouldIgnoreItem can call Any without a null
            // check. An empty list means everything is programmed.
            if (readOnlyTorsoItemsToProgramArg == null) {
                this.ReadOnlyTorsoItemsToProgram = new dsdbm_items_main[] { };
            }  else {
                this.ReadOnlyTorsoItemsToProgram = readOnlyTorsoItemsToProgramArg;
            }
        }

        /// <summary>
        /// If true, this means the radio will be reset after the programming operation.
        /// </summary>
        public bool ResetRadioAfterProgramming { get; set; }

        /// <summary>
        /// This contains a list of records that should be programmed - these are used only if the torso is being
        /// programmed. If not empty, this determines exactly what is sent to the radio and nothing from the head is
        /// programmed. If you simply want to program all items, supply an empty array.
        /// </summary>
        public IEnumerable<dsdbm_items_main> ReadOnlyTorsoItemsToProgram { get; set; }

        /// <summary>
        /// This simple method abstracts away the logic that determines whether an item in the torso or head should
        /// be ignored for programming.
        /// </summary>
        public bool ShouldIgnoreItem(bool torso, int item)
        {
            // A torso item is skipped only when a list is given and the item is not in it; the int
            // is cast to the enum for that match. Head items are all skipped whenever the list is
            // non-empty, and none are skipped when it is empty.
            if (torso) {
                return this.ReadOnlyTorsoItemsToProgram.Any() &&
                    !this.ReadOnlyTorsoItemsToProgram.Contains((dsdbm_items_main)item);
            } else {
                return this.ReadOnlyTorsoItemsToProgram.Any();
            }
        }
    }
}
