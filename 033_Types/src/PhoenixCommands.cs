/*
 * Collects numbered commands in order and names a set of command numbers. A shortcut Add wraps a
 * number and its parameters into a PhoenixCommand.
 */
using System.Collections.Generic;

namespace Types
{
    public class PhoenixCommands : List<PhoenixCommand>
    {
        // The TMB/TPD calibration's test-mode commands by name (028 CalTmbTpd), by the numbers the
        // radio's test mode takes.
        public const int TMBTPD_REMOTE_CONTROL = 32;
        public const int TMBTPD_MEASURE_L036_REVERSE_POWER = 33;
        public const int TMBTPD_SET_TX_FREQUENCY = 101;
        public const int TMBTPD_SET_TX_DEVIATION = 114;
        public const int TMBTPD_SET_L036_RADIO_POWER = 304;
        public const int TMBTPD_SET_FINAL_BIAS1_TARGET_LEVEL = 331;
        public const int TMBTPD_SET_FINAL_BIAS2_TARGET_LEVEL = 332;
        public const int TMBTPD_TX_DRIVER_BIAS_LIMIT_TEST_MUX_CONFIG = 335;

        /// <summary>
        /// Parameters default to an empty string, so Add(32) queues that command with no
        /// parameters.
        /// </summary>
        public void Add(int command, string parameters = "")
        {
            Add(new PhoenixCommand(command, parameters));
        }
    }
}
