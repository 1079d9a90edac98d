/*
 * Fixes each flash block identifier at two bytes and reads the identifiers held in the inherited
 * block composite back as numbers, in stored order.
 */
using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a base class for flash smithing commands.
    /// </summary>
    public abstract class FlashBlockIdSmith : FlashSmith
    {
        protected FlashBlockIdSmith(CommandType commandType)
            : base(commandType)
        {}
        /// <summary>
        /// The FlashSmith constructor rejects values outside 1 to 4, and AddFlashBlockId uses this
        /// as each new identifier's byte length.
        /// </summary>
        protected override int BlockIdentifierByteCount { get { return 2; } }

        /// <summary>
        /// The flash block Ids of this command instance.
        /// </summary>
        public IEnumerable<uint> FlashBlockIds
        {
            get
            {
                IList<uint> flashBlockIds = new List<uint>();
                foreach(Field field in BlocksToManipulateField)
                {
                    // Entries that are not NumberField are skipped, so blocks appended through
                    // AddFlashBlocks as other field types are left out.
                    NumberField numberField = field as NumberField;
                    if(numberField != null)
                    {
                        flashBlockIds.Add(numberField.Value);
                    }
                }
                return flashBlockIds;
            }
        }
    }
}
