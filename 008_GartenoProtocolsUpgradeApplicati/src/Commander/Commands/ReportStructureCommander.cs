using System.Collections.Generic;
using log4net;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to send a 'Report Structure' packet to the upgrade radio.
    /// </summary>
    public class ReportStructureCommander : GetFlashBlocksCommander
    {
        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="ReportStructureCommander" /> class.
        /// </summary>
        /// <param name="log">A <see cref="ILog" /> logger, for logging commands.</param>
        /// <param name="transactor">An object capable of transmitting and receiving <see cref="UpgradeApplicationPacket" />s.</param>
        /// <exception cref="System.ArgumentNullException">log is null.-or-transactor is null.</exception>
        public ReportStructureCommander(ILog log, ITransactor transactor)
            : base(log, transactor)
        {
            // Replies are queued as they arrive and turned into blocks all at once after the send
            // completes.
            FlashStructurePackets = new Queue<UpgradeApplicationPacket>();

            FlashStructurePacketsLock = new object();
        }

        #endregion

        #region Properties...

        /// <summary>
        ///     Gets or sets a collection of <see cref="FlashStructure" /> reply packets.
        /// </summary>
        private Queue<UpgradeApplicationPacket> FlashStructurePackets { get; set; }

        /// <summary>
        ///     Gets or sets the locking object for accessing <see cref="FlashStructurePackets" />.
        /// </summary>
        private object FlashStructurePacketsLock { get; set; }

        #endregion

        #region Methods...

        /// <summary>
        ///     Gets the collection of flash blocks by sending the 'Report Structure' packet to the end device.
        /// </summary>
        /// <returns>A collection of flash blocks.</returns>
        public override IEnumerable<IFlashBlock> GetFlashBlocks()
        {
            // If the send fails, the caller gets an empty list, not null.
            IEnumerable<IFlashBlock> flashBlocks = new List<IFlashBlock>();

            // Try and send the command.
            if (SendCommand(new ReportStructure(), PacketTimer.NormalResponse))
            {
                // If we received the reply packet(s) then process and extract the flash blocks from the flash structure.
                flashBlocks = ProcessFlashStructure();
            }

            return flashBlocks;
        }

        /// <summary>
        ///     Processes the reply packets into a collection of flash blocks.
        /// </summary>
        /// <returns>A collection of <see cref="IFlashBlock" />s.</returns>
        private IEnumerable<IFlashBlock> ProcessFlashStructure()
        {
            // Create our collection of flash blocks.
            var flashBlocks = new List<IFlashBlock>();

            // The lock is held for the whole read and clear, so a reply that arrives late waits
            // until the queue has been emptied.
            lock (FlashStructurePacketsLock)
            {
                foreach (var packet in FlashStructurePackets)
                {
                    var flashStructure = packet as FlashStructure;
                    if (flashStructure != null)
                    {
                        foreach (var field in flashStructure.FlashBlocks)
                        {
                            var block = field as FlashBlockField;
                            if (block != null)
                            {
                                // The index is the number of blocks added so far, so indexes stay
                                // continuous across packets. Entries that are not FlashBlockField
                                // are skipped and use up no index.
                                flashBlocks.Add(new FlashBlock(block.StartAddress, block.BlockLength, (ushort) flashBlocks.Count));
                            }
                        }
                    }
                }

                // Now clear the queue ready for the next time.
                FlashStructurePackets.Clear();
            }

            return flashBlocks;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            // Check to see if we are a flash structure packet.
            if (replyPacket is FlashStructure)
            {
                // FlashStructure packets are checked before the base class gets the reply, the
                // reverse of the order used in ReportFlashRegionsCommander.
                lock (FlashStructurePacketsLock)
                {
                    // Save this packet oin the queue for when we process them together at the end.
                    FlashStructurePackets.Enqueue(replyPacket);
                }

                // Returning true marks the packet as consumed, so the base class never sees it.
                return true;
            }

            // Process some standard responses.
            return base.ProcessReplyPacket(replyPacket);
        }

        #endregion
    }
}
