using System;
using log4net;
using Garteno.Protocols.Layering;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to reset the upgrade radio.
    /// </summary>
    public class ResetRadioCommander : PacketLevelCommander
    {
        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="ResetRadioCommander" /> class.
        /// </summary>
        /// <param name="log">A <see cref="ILog" /> logger, for logging commands.</param>
        /// <param name="transactor">An object capable of transmitting and receiving <see cref="UpgradeApplicationPacket" />s.</param>
        /// <param name="loginCommander">The login commander used to wait for the radio to come back after the reset.</param>
        /// <exception cref="System.ArgumentNullException">log is null.-or-transactor is null.</exception>
        public ResetRadioCommander(ILog log, ITransactor transactor, ILoginCommander loginCommander)
            : base(log, transactor)
        {
            // No null check is made here. ResetRadio calls this commander with no check either.
            LoginCommander = loginCommander;
        }

        #endregion

        #region Properties...

        private ILoginCommander LoginCommander { get; set; }

        #endregion

        #region Methods...

        /// <summary>
        ///     Reports the progress of the protocol.
        /// </summary>
        /// <param name="percentage">The percentage complete.</param>
        private void ReportProgress(int percentage)
        {
            ReportProgress(Resources.ResettingRadio, percentage);
        }

        /// <summary>
        ///     Sends a reset command to the end device and waits for the reset to restart
        /// </summary>
        /// <returns>true if the radio was reset, or false otherwise.</returns>
        public virtual bool ResetRadio()
        {
            // Assume we succeede.
            bool reset = true;

            ReportProgress(0);

            // Send the reset command.
            SendCommand(new ResetRadio());

            // On Unix the port is given 100 ms to send the reset before it closes. Without this
            // pause, closing could drop the reset message.
            if (Environment.OSVersion.Platform == PlatformID.Unix)
            {
                // Allow a moment for the serial port to send the reset
                // message before we close the port.
                System.Threading.Thread.Sleep(100);
            }

            // Perform the reset
            Transactor.Close();

            // Wait for the connection IP and Port to become available again.
            var result = LoginCommander.BeginWaitOnReset(PacketTimer.NormalResponse, null);

            ReportProgress(50);

            // Attempt to connect.
            try
            {
                // The only failure expected here is a TimeoutException, which is reported as
                // false. Any other exception reaches the caller.
                LoginCommander.EndWaitOnReset(result);
            }
            catch (TimeoutException)
            {
                reset = false;
            }

            ReportProgress(100);

            return reset;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            // We are not expecting any reply packets.
            return false;
        }

        #endregion
    }
}
