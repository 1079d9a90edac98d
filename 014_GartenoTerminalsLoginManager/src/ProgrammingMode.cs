/*
 * Enters and probes programming mode with a text exchange. ActivateMode discards pending input,
 * writes '#' and waits up to 7 s for '>', then on a timeout writes '\r' and waits 1 s once more.
 * IsModeAreadyActive writes '\r' and reports the mode as active if '>' arrives within 500 ms,
 * restoring the port's timeout afterwards. ActivateMode always returns an empty array, so it adds
 * nothing to Login's response.
 */
using System;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;
using log4net;

namespace Garteno.Terminals.LoginManager
{
    public class ProgrammingMode : IMode
    {
        public ProgrammingMode()
        {
            Log = LogManager.GetLogger(typeof(ProgrammingMode));
        }

        private ILog Log { get; set; }

        public event EventHandler<EventArgs<int>> BaudRateChanged;

        public byte[] ActivateMode(ISerialWrapper serialPort)
        {
            // resetResponse is not used by this class, so both overloads behave alike.
            return ActivateMode(serialPort, Convert.ToByte('v'));
        }

        public byte[] ActivateMode(ISerialWrapper serialPort, byte resetResponse)
        {
            Log.Debug("Logging in to programming mode.");

            int bytesToRead = serialPort.BytesToRead;
            if (bytesToRead != 0)
            {
                var bytesRead = new byte[bytesToRead];
                serialPort.Read(bytesRead, 0, bytesToRead);
            }

            Log.Debug("Lets try logging in to programming mode.");

            bool isTimedOut = false;
            Log.Debug("\t Sending '#'");
            serialPort.Write("#");

            // The ReadTimeout set here, and the 1000 ms set on retry, stay on the port after the
            // method returns.
            serialPort.ReadTimeout = 7000;
            try
            {
                Log.Debug("\t Reading to '>'");
                serialPort.ReadTo(">");
                Log.Debug("\t We're in!");
            }
            catch (TimeoutException)
            {
                Log.Debug("\t Timed out");
                isTimedOut = true;
            }

            if (isTimedOut)
            {
                Log.Debug("Retry reading to '>'");
                Log.Debug("\t Send '\\r'");
                serialPort.Write("\r");

                serialPort.ReadTimeout = 1000;
                isTimedOut = false;
                Log.Debug("\t Reading to '>'");

                // This second ReadTo is not caught, so a second timeout reaches the caller.
                serialPort.ReadTo(">");
            }

            return new byte[0];
        }

        public bool IsModeAreadyActive(ISerialWrapper serialPort)
        {
            // BaudRateChanged is raised with 19200 on every probe; this method itself does not
            // change the port's BaudRate.
            BaudRateChanged.Fire(this, new EventArgs<int>(19200));

            int originalReadTimeout = serialPort.ReadTimeout;

            int bytesToRead = serialPort.BytesToRead;

            if (bytesToRead != 0)
            {
                var bytesRead = new byte[bytesToRead];
                serialPort.Read(bytesRead, 0, bytesToRead);
            }

            Log.Debug("Are we already logged in to programming mode?");
            Log.Debug("\t Send '\\r'");
            serialPort.Write("\r");

            serialPort.ReadTimeout = 500;
            bool isInMemoryMode;
            try
            {
                Log.Debug("\t Reading to '>'");
                serialPort.ReadTo(">");
                Log.Debug("\t It would appear that we are already logged in!");
                isInMemoryMode = true;
            }
            catch (TimeoutException)
            {
                Log.Debug("\t Doesn't look like we're logged in.");
                isInMemoryMode = false;
            }
            serialPort.ReadTimeout = originalReadTimeout;
            return isInMemoryMode;
        }
    }
}
