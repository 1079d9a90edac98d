/*
 * Holds one numbered command with its parameter text, which defaults to an empty string and cannot
 * change after construction.
 */
namespace Types
{
    public class PhoenixCommand
    {
        public readonly int Command;
        public readonly string Parameters;

        public PhoenixCommand(int cctmCommand, string cctmParameters = "")
        {
            Command = cctmCommand;
            Parameters = cctmParameters;
        }
    }
}
