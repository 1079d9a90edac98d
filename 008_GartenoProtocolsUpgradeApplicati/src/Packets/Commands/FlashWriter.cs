/*
 * Base for raw-data packet commands. The data-taking constructor runs the plain constructor first,
 * which sets the command type, and then appends the given bytes through AddData.
 */
using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Declares a packet class for flash writing.
    /// </summary>
    public abstract class FlashWriter : RawDataPacket
    {
        protected FlashWriter(CommandType commandType) : base(commandType) {}
        protected FlashWriter(CommandType commandType, IEnumerable<byte> data) : this(commandType)
        {
            AddData(data);
        }

        protected override string DataFieldName
        {
            get { return "Data to write"; }
        }
    }
}
