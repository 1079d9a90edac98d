// Stand-in for the radio terminal (a device; it is not rebuilt). It serves a pseudo-terminal in
// place of the radio's serial port and answers there, from its own state, the login handshake of
// Garteno.Terminals.LoginManager and the upgrade-application packets of
// Garteno.Protocols.UpgradeApplication, keeping in its flash the images it is sent, and the
// programming protocol of the data provider (006), keeping the configuration it is programmed with.
//
//   mono RadioStandIn.exe [--key HEX32] [--group HEX8] [--his TEXT] [--feature CODE=DATA]... [--verbose]
//
// The first line it prints is the path of the pseudo-terminal (for example /dev/pts/3). A program
// that opens that path with System.IO.Ports.SerialPort under Mono needs the modem-line shim in
// LD_PRELOAD (stubs/ptyshim/bin/libptyshim.so, made by this project's build).
//   --key HEX32   the radio's authorisation key (16 bytes); without it no key is accepted.
//   --group HEX8  the read/write protection group the radio starts locked with (default 0: none);
//                 a system configuration table written to the radio sets it anew (and the
//                 network id that all its devices answer to). A locked radio's programming mode
//                 asks for the key before the configuration is read or written.
//   --his TEXT    the hardware identification string the programming mode reports, which tells
//                 the model (default "TMAB12-H601 0000", a TM8100).
//   --feature CODE=DATA
//                 a licensed feature: its code (decimal) and licence data; without it the radio
//                 has none.
//   --verbose     tells on standard error what the radio does.
// Lines on standard input control the device: "power" switches it off and on (a power cycle).
using System;
using System.Globalization;
using System.Threading;

namespace RadioStandIn
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            var radio = new Radio();
            for (var i = 0; i < args.Length; i++)
            {
                if (args[i] == "--key" && i + 1 < args.Length && args[i + 1].Length == 32)
                {
                    radio.Key = ParseHex(args[++i]);
                }
                else if (args[i] == "--group" && i + 1 < args.Length)
                {
                    radio.ProtectionGroup = uint.Parse(args[++i], NumberStyles.HexNumber);
                }
                else if (args[i] == "--his" && i + 1 < args.Length)
                {
                    radio.IdentificationString = args[++i];
                }
                else if (args[i] == "--feature" && i + 1 < args.Length && args[i + 1].Contains("="))
                {
                    var feature = args[++i].Split(new[] { '=' }, 2);
                    radio.Features[int.Parse(feature[0], CultureInfo.InvariantCulture)] = feature[1];
                }
                else if (args[i] == "--verbose")
                {
                    radio.Verbose = true;
                }
                else
                {
                    Console.Error.WriteLine("usage: RadioStandIn.exe [--key HEX32] [--group HEX8] [--his TEXT] [--feature CODE=DATA]... [--verbose]");
                    return 2;
                }
            }

            radio.Line = new PseudoTerminal();
            Console.WriteLine(radio.Line.Path);
            Console.Out.Flush();

            var control = new Thread(() =>
            {
                string command;
                while ((command = Console.ReadLine()) != null)
                {
                    if (command.Trim() == "power")
                    {
                        radio.PowerCycle();
                    }
                }
            }) { IsBackground = true };
            control.Start();

            radio.Run();
            return 0;
        }

        private static byte[] ParseHex(string hex)
        {
            var bytes = new byte[hex.Length / 2];
            for (var i = 0; i < bytes.Length; i++)
            {
                bytes[i] = byte.Parse(hex.Substring(2 * i, 2), NumberStyles.HexNumber);
            }
            return bytes;
        }
    }
}
