using System.Collections.Generic;

namespace Types
{
    /// <summary>
    /// Keeps commands in the order they are added.
    /// </summary>
    public class PhoenixCommands : List<PhoenixCommand>
    {
        public void Add(int command, string parameters = "")
        {
            Add(new PhoenixCommand(command, parameters));
        }
    }
}
