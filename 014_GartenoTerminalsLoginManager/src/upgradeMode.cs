/*
 * Logs into upgrade mode with binary commands. ActivateMode sends EnterUpgradeModeCommand and
 * waits for the '*' invite, then either runs LoadCustomApplication or waits for '?' and then
 * RadioReady; a timeout at any of those steps switches to sending NullCommand, up to
 * NullCommandRetries times, until RadioReady comes back. IsModeAreadyActive steps the port through
 * 19200, 115200 and 460800 baud, sending NullCommand at each and announcing rates through
 * BaudRateChanged. SendCommand and WaitOnResponse use the SerialPort property, which each public
 * method sets from its argument before calling them.
 */
using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Linq;
using System.Threading;
using Garteno.Utilities;
using Garteno.Utilities.ByteArrays;
using Garteno.Utilities.IO.Serial;
using log4net;

namespace Garteno.Terminals.LoginManager
{
    public class UpgradeMode : IMode
    {
        /// <summary>
        /// Limit of NullCommand attempts in ActivateMode's recovery loop: with 2, the second
        /// timeout is thrown.
        /// </summary>
        public const int NullCommandRetries = 2;

        public UpgradeMode()
        {
            Log = LogManager.GetLogger(typeof (UpgradeMode));

            RadioReady = new byte[]
            {
                0xAF,
                0xAF
            };
            EnterUpgradeModeCommand = new[]
            {
                Convert.ToByte('!')
            };
            NullCommand = new byte[]
            {
                0x38, 
                0x00, 
                0xC7, 
                0xFF
            };
            InviteUpgradeApplicationLoad = new[]
            {
                Convert.ToByte('*')
            };
            AbortUpgradeApplicationLoad = new[]
            {
                Convert.ToByte('?')
            };
        }

        public event EventHandler<EventArgs<int>> BaudRateChanged;

        private byte[] NullCommand { get; set; }

        private byte[] RadioReady { get; set; }

        private byte[] InviteUpgradeApplicationLoad { get; set; }

        private byte[] AbortUpgradeApplicationLoad { get; set; }

        private ILog Log { get; set; }

        protected byte[] EnterUpgradeModeCommand { get; set; }

        private ISerialWrapper SerialPort { get; set; }
        
        private byte[] SendCommand(byte[] commandToSend, int timeToWait, byte[] expectedResponse)
        {
            Log.DebugFormat("\t Sending {0}", string.Concat(commandToSend.Select(d => d.ToString("X2")).ToArray()));

            SerialPort.Write(commandToSend, 0, commandToSend.Length);

            return WaitOnResponse(timeToWait, expectedResponse);
        }

        /// <summary>
        /// The whole buffer is checked after each byte, so the expected bytes may follow any amount
        /// of other output; the return holds everything read, not just the match.
        /// </summary>
        private byte[] WaitOnResponse(int timeToWait, byte[] expectedResponse)
        {
            Log.DebugFormat("\t Reading to {0}", string.Concat(expectedResponse.Select(d => d.ToString("X2")).ToArray()));

            var response = new List<byte>();

            bool isTimedOut = false;
            // The thread sleeps the full timeToWait and then sets the flag, even after a match has
            // already ended the loop.
            var timeOutThread = new Thread((() =>
            {
                Thread.Sleep(timeToWait);
                isTimedOut = true;
            }));
            timeOutThread.Start();

            int orginalReadTimeout = SerialPort.ReadTimeout;

            SerialPort.ReadTimeout = timeToWait;

            try
            {
                do
                {
                    response.Add((byte)SerialPort.ReadByte());
                    if(response.ToArray().Contains(expectedResponse))
                    {
                        Log.Debug("\t Found expected response!");
                        break;
                    }
                } while (!isTimedOut);
            }
            finally
            {
                // Runs whether the loop matched, timed out or threw, so the caller's timeout is
                // always put back.
                Log.Debug("\t Timed out");
                SerialPort.ReadTimeout = orginalReadTimeout;
            }

            // This throws whenever the deadline passed before the loop ended, even if the match
            // came with the last byte; an exception from ReadByte passes through instead.
            if(isTimedOut)
            {
                Log.Debug("\t Timed out");
                throw new TimeoutException();
            }

            return response.ToArray();
        }

        public byte[] ActivateMode(ISerialWrapper serialPort)
        {
            return ActivateMode(serialPort, Convert.ToByte('v'));
        }

        public byte[] ActivateMode(ISerialWrapper serialPort, byte resetReponse)
        {
            Log.Debug("Logging into upgrade mode.");

            // Pending input is discarded so that stale bytes cannot satisfy the waits below.
            int bytesToRead = serialPort.BytesToRead;
            if (bytesToRead > 0)
            {
                serialPort.Read(new byte[bytesToRead], 0, bytesToRead);
            }

            // The argument is stored before SendCommand, which reads this property.
            SerialPort = serialPort;

            bool isFinished = false;
            var response = new List<byte>();
            try
            {
                response.AddRange(SendCommand(EnterUpgradeModeCommand, 7000, InviteUpgradeApplicationLoad));

                if(LoadCustomApplication != null)
                {
                    LoadCustomApplication(serialPort);
                }
                else if(resetReponse == Convert.ToByte('v') ||
                   (resetReponse == Convert.ToByte('V')) && Is8100(response))
                {
                    response.AddRange(WaitOnResponse(1000, AbortUpgradeApplicationLoad));
                    response.AddRange(WaitOnResponse(1000, RadioReady));
                }
            }
            catch (TimeoutException)
            {
                // isFinished set here means a timeout occurred and the NullCommand loop must run.
                isFinished = true;
                Log.Debug("\t Timed out");
            }

            // Trace: the first timeout leaves retries at 1 and it becomes 2; a second timeout then
            // equals NullCommandRetries and is thrown, while any success clears isFinished.
            int retries = 1;
            while (isFinished)
            {
                try
                {
                    Log.DebugFormat("\t Retry waiting on 0x{0}",
                                    string.Concat(RadioReady.Select(d => d.ToString("X2")).ToArray()));

                    response.AddRange(SendCommand(NullCommand, 2000, RadioReady));
                    isFinished = false;
                }
                catch (TimeoutException exception)
                {
                    Log.Debug("\t Timed out");
                    if(retries == NullCommandRetries)
                    {
                        throw exception;
                    }
                }
                retries++;
            }

            return response.ToArray();
        }

        /// <summary>
        /// When set, runs on the same port after the invite, in place of the waits for '?' and
        /// RadioReady.
        /// </summary>
        public Action<ISerialWrapper> LoadCustomApplication { get; set; }

        /// <summary>
        /// Decodes the reply as ASCII and looks for "TMAB1*"; only a 'V' reset reply consults it.
        /// </summary>
        private bool Is8100(IEnumerable<byte> response)
        {
            var responseBytes = response.ToArray();
            var responseAsString = System.Text.Encoding.ASCII.GetString(responseBytes, 0, responseBytes.Length);

            return responseAsString.Contains("TMAB1*");
        }

        public bool IsModeAreadyActive(ISerialWrapper serialPort)
        {
            Log.Debug("Are we already logged in to upgrade mode?");

			// At 9600 baud this returns false without touching the port.
			if(serialPort.BaudRate == 9600)
			{
				return false;
			}
            var baudRatesToRetry = new[] {19200, 115200, 460800};

            int bytesToRead = serialPort.BytesToRead;

            if (bytesToRead > 0)
            {
                serialPort.Read(new byte[bytesToRead], 0, bytesToRead);
            }

            SerialPort = serialPort;

            // The first rate that can be set and gets RadioReady within 500 ms wins. For a device
            // at 115200, 19200 times out and 115200 succeeds, so events fire for 19200 and 115200
            // and the port stays at 115200.
            foreach (int baudRate in baudRatesToRetry)
            {
                try
                {
                    if (TrySetBaudRate(SerialPort, baudRate))
                    {
                        BaudRateChanged.Fire(this, new EventArgs<int>(baudRate));

                        Log.DebugFormat("\t Send a null command at {0}", baudRate);
                        SerialPort.BaudRate = baudRate;
                        SendCommand(NullCommand, 500, RadioReady);
                        return true;
                    }
                }
                catch (TimeoutException)
                {
                    Log.Debug("\t Timed out");
                }
            }

            // If no rate answers, the port is left at 19200 and listeners are told so.
            SerialPort.BaudRate = 19200;
            BaudRateChanged.Fire(this, new EventArgs<int>(19200));
            return false;
        }

        /// <summary>
        /// Returns false only for the three exceptions caught, which skips that rate; any other
        /// exception reaches the caller.
        /// </summary>
        private bool TrySetBaudRate(ISerialWrapper serialPort, int baudRate)
        {
            try
            {
                serialPort.BaudRate = baudRate;
                return true;
            }
            catch (ArgumentOutOfRangeException){}
            catch (System.IO.IOException){}
            catch (UnauthorizedAccessException){}
            return false;
        }
    }
}
