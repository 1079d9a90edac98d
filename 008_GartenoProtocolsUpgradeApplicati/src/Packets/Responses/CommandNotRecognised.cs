/*
 * Parser-level response sent when a command is not recognised, identified only by type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class CommandNotRecognised : ResponsePacket
    {
        public CommandNotRecognised() : base(ResponseType.CommandNotRecognised)
        {
            Name = "PARSER_COMMAND_NOT_RECOGNISED";
        }
    }
}
