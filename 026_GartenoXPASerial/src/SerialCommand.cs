/*
 * Holds one text command to write to the port, the byte sequences any of which ends its response,
 * and whether it has already been written.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Garteno.XPASerial
{
    public class SerialCommand
    {
        public SerialCommand(string command, IEnumerable<IEnumerable<byte>> possibleReturnCodes)
        {
            Command = command;
            PossibleReturnCodes = possibleReturnCodes;
            Sent = false;
        }

        /// <summary>
        /// String codes become ASCII bytes through a deferred Select, so they are converted again
        /// each time the codes are enumerated.
        /// </summary>
        public SerialCommand(string command, IEnumerable<string> possibleReturnCodes) : this(
            command, possibleReturnCodes.Select(code => ToByteArray(code)))
        {
        }

        private static byte[] ToByteArray(string value)
        {
            return Encoding.ASCII.GetBytes(value);
        }

        public string Command { get; set; }

        public IEnumerable<IEnumerable<byte>> PossibleReturnCodes { get; private set; }
        public bool Sent { get; set; }          //flagged on first sending
    }
}
