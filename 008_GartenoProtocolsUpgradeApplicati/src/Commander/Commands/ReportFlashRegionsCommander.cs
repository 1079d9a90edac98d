using System.Collections.Generic;
using log4net;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to send a 'Report Flash Regions' packet to the upgrade radio.
    /// <remarks>This extends <see cref="GetFlashBlocksCommander" /> to obtain the list of flash blocks.</remarks>
    /// </summary>
    public class ReportFlashRegionsCommander : GetFlashBlocksCommander, IReportFlashRegionsCommander
    {
        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="ReportFlashRegionsCommander" /> class.
        ///     <para>
        ///         Default timeout period is <see cref="PacketTimer.NormalResponse" />.
        ///     </para>
        /// </summary>
        /// <param name="log">A <see cref="ILog" /> logger, for logging commands.</param>
        /// <param name="transactor">An object capable of transmitting and receiving <see cref="UpgradeApplicationPacket" />s.</param>
        /// <exception cref="System.ArgumentNullException">log is null.-or-transactor is null.</exception>
        public ReportFlashRegionsCommander(ILog log, ITransactor transactor)
            : base(log, transactor)
        {
            // Reply packets are collected here as they arrive, and ProcessFlashRegions turns them
            // into flash blocks once the send has finished.
            FlashRegionsStructurePackets = new Queue<UpgradeApplicationPacket>();

            FlashRegionsStructurePacketsLock = new object();
        }

        #endregion

        #region Properties...

        /// <summary>
        ///     Gets or sets a collection of flash block region packets (usually should only be one packet
        ///     but some devices may report multiple).
        /// </summary>
        /// <value>The flash regions packets.</value>
        private Queue<UpgradeApplicationPacket> FlashRegionsStructurePackets { get; set; }

        /// <summary>
        ///     Gets or sets the locking object for accessing <see cref="FlashRegionsStructurePackets" />.
        /// </summary>
        private object FlashRegionsStructurePacketsLock { get; set; }

        #endregion

        #region Methods...

        /// <summary>
        ///     Gets the collection of flash blocks by using flash regions.
        /// </summary>
        /// <returns>A collection of <see cref="IFlashBlock" />s.</returns>
        public override IEnumerable<IFlashBlock> GetFlashBlocks()
        {
            // If the send fails or no reply arrives, the caller gets an empty list, never null.
            IEnumerable<IFlashBlock> flashBlocks = new List<IFlashBlock>();

            // Try and send the command.
            if (SendCommand(new ReportFlashRegions(), PacketTimer.NormalResponse))
            {
                // If we received the reply packet(s) then process and extract the flash blocks from the flash regions.
                flashBlocks = ProcessFlashRegions();
            }

            return flashBlocks;
        }

        /// <summary>
        ///     Extracts the flash blocks from the flash regions in the reply packets.
        ///     <para>
        ///         There usually should only be one reply packet (<see cref="FlashRegionsStructure" />).
        ///     </para>
        /// </summary>
        /// <returns>A collection of flash blocks.</returns>
        protected IEnumerable<IFlashBlock> ProcessFlashRegions()
        {
            // Create our collection of flash blocks.
            var flashBlocks = new List<IFlashBlock>();

            // The block index runs on across every region of a packet, so blocks are numbered 0,
            // 1, 2 and so on through the whole structure.
            ushort index;
            uint                                                          address;
            foreach (var packet in FlashRegionsStructurePackets)
            {
                var flashRegionsStructure = packet as FlashRegionsStructure;
                if (flashRegionsStructure != null)
                {
                    // Index numbering starts again at zero for each FlashRegionsStructure packet,
                    // so blocks from a second packet reuse the indexes of the first.
                    index = 0;
                    foreach (var flashRegionField in flashRegionsStructure.FlashRegions)
                    {
                        var flashRegion = flashRegionField;
                        // Each region is split into NumberOfBlocks blocks of equal length. With
                        // StartAddress 0x8000, BlockLength 0x400 and 3 blocks, the blocks start at
                        // 0x8000, 0x8400 and 0x8800.
                        for (address = 0; address < flashRegion.NumberOfBlocks; address++)
                        {
                            // The index is copied before it is incremented, so the block gets the
                            // number it had before this step.
                            var index1 = index;
                            index++;

                            flashBlocks.Add(
                                new FlashBlock(
                                    flashRegion.StartAddress + (address * flashRegion.BlockLength),
                                    flashRegion.BlockLength,
                                    index1));
                        }
                    }
                }
            }
            return flashBlocks;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            // Give our base class a chance.
            if (base.ProcessReplyPacket(replyPacket))
            {
                // The base class gets first claim on each reply, so a packet it handles is never
                // queued here.
                return true;
            }

            // Now we process packets common to this class.
            if (replyPacket.PacketId.Equals(MessageType.FlashRegionsStructure))
            {
                // Replies are enqueued under this lock, but ProcessFlashRegions reads the queue
                // without taking it.
                lock (FlashRegionsStructurePacketsLock)
                {
                    FlashRegionsStructurePackets.Enqueue(replyPacket);
                }
                return true;
            }

            return false;
        }

        #endregion
    }
}
