using System;
using System.Collections.Generic;
using System.Threading;
using log4net;
using Garteno.Protocols.Layering;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to send a 'Set Baud Rate' packet to the upgrade radio.
    /// </summary>
    public class SetBaudRateCommander : PacketLevelCommander
    {
        #region Events...

        /// <summary>
        ///     Occurs when [unsupported baud rate].
        /// </summary>
        public event EventHandler<EventArgs> UnsupportedBaudRate
        {
            // The handler list is changed under EventLock, so adding and removing handlers from
            // different threads does not lose one.
            add
            {
                var lockTaken = false;
                try
                {
                    // This overload of Monitor.Enter sets lockTaken, so finally releases the lock
                    // only if it was actually taken.
                    Monitor.Enter(EventLock, ref lockTaken);
                    UnsupportedBaudRateEvent =
                        (EventHandler<EventArgs>) Delegate.Combine(UnsupportedBaudRateEvent, value);
                }
                finally
                {
                    if (lockTaken)
                    {
                        Monitor.Exit(EventLock);
                    }
                }
            }
            remove
            {
                var lockTaken = false;
                try
                {
                    Monitor.Enter(EventLock, ref lockTaken);
                    UnsupportedBaudRateEvent =
                        (EventHandler<EventArgs>) Delegate.Remove(UnsupportedBaudRateEvent, value);
                }
                finally
                {
                    if (lockTaken)
                    {
                        Monitor.Exit(EventLock);
                    }
                }
            }
        }

        #endregion

        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="SetBaudRateCommander" /> class.
        /// </summary>
        /// <param name="log">
        ///     A <see cref="ILog" /> logger, for logging commands.
        /// </param>
        /// <param name="transactor">
        ///     An object capable of transmitting and receiving <see cref=" UpgradeApplicationPacket" />s.
        /// </param>
        /// 
        /// <exception cref="System.ArgumentNullException">
        ///     log is null.
        ///     -or-transactor is null.
        /// </exception>
        public SetBaudRateCommander(ILog log, ITransactor transactor)
            : base(log, transactor)
        {
            // The event accessors need EventLock, so it must be set before any handler is added.
            EventLock = new object();
        }

        #endregion

        #region Properties...

        /// <summary>
        ///     Gets or sets a value indicating whether [reply packet processed].
        /// </summary>
        private bool ReplyPacketProcessed { get; set; }

        /// <summary>
        ///     Gets or sets the event that indicates that the command failed because the baud rate was unsupported.
        /// </summary>
        private EventHandler<EventArgs> UnsupportedBaudRateEvent { get; set; }

        #endregion

        #region Methods...

        /// <summary>
        ///     Reports the progress of the protocol.
        /// </summary>
        /// <param name="percentage">
        ///     The percentage complete.
        /// </param>
        private void ReportProgress(int percentage)
        {
            ReportProgress(Resources.SettingBaudRate, percentage);
        }

        /// <summary>
        ///     Sends a baud rate change message to the end device, and updates the link baud rate.
        /// </summary>
        /// 
        /// <param name="baudRate">
        ///     The baud rate.
        /// </param>
        /// 
        /// <returns>
        ///     true if the packet was able to be sent, or false otherwise.
        /// </returns>
        /// 
        public virtual bool SetBaudRate(BaudRate baudRate)
        {
            ReportProgress(0);

            var sent = false;

            // Only transmit the packet if we can transmit data at the new baud rate.
            if (Transactor.IsBaudRateSupportedByPort(baudRate))
            {
                sent = TrySendCommand(new SetBaudRate(baudRate));
            }

            ReportProgress(100);

            return sent;
        }

        /// <summary>
        /// Any SetBaudRate sent through the shared send path is routed to the special handshake
        /// below. Other packets go through the base class.
        /// </summary>
        protected override bool SendCommand(DataBearingPacket commandPacket, IPacketTimer timer)
        {
            var setBaudRate  = commandPacket as SetBaudRate;
            var sendFinished = false;

            // There are unlikely to be instances of anything sending us any other command.
            if (setBaudRate == null)
            {
                sendFinished = base.SendCommand(commandPacket, timer);
            }

            else
            {
                sendFinished = TrySendCommand(setBaudRate);
            }

            return sendFinished;
        }

        protected bool TrySendCommand(SetBaudRate commandPacket)
        {
            // The timeout flag is cleared before each attempt, so an earlier timeout does not
            // carry over.
            IsTimedOut = false;
            
            // Send the change baud rate command at the old rate.
            if (Log.IsDebugEnabled)
            {
                Log.Debug("...Sending change baud rate command");
            }
            
            // The packet is sent at the current rate. The radio switches rate only after it
            // receives it.
            Transactor.Send(commandPacket);

            //and waiting on a reply.
            Transactor.StartReceive(PacketTimer.BaudRateUnsupportedPeriod.TimeoutPeriod);
            
            // Despite its name, this flag is set when the wait times out. That timeout is treated
            // as the signal to switch the local port to the new rate.
            var unsupportedReplyReceived = false;
            var firstReplyReceived       = false;
            
            // We are now waitingso that it times out and ONLY
            // IF it timed out do we assume it was due to an unsupported baud rate.
            try
            {
                // The first reply goes through OnPacketReceived, and a second reply is then
                // awaited. If either wait times out, control passes to the catch.
                OnPacketReceived(Transactor.WaitOnReply(PacketTimer.BaudRateUnsupportedPeriod));

                // We did get a reply.
                var replyPacket = Transactor.WaitOnReply(PacketTimer.BaudRateUnsupportedPeriod);

                // But, we did not get radio ready.
                if (! replyPacket.PacketId.Equals(ResponseType.RadioReady))
                {
                    // This might be an indication of problems or a response indicating we are not supported.
                    EventFiringProxy.Fire(UnexpectedPacketEvent, this, new PacketReceivedEventArgs<UpgradeApplicationPacket>(null, replyPacket));
                }
            }
            catch (TimeoutException)
            {
                // we did not receive a reply so the baud rate is unsupported.
                unsupportedReplyReceived = true;
            }

            // If radio does not support the new rate, no reply from radio, so we are going to timeout.
            if (unsupportedReplyReceived)
            {
                // Change the baud rate and confirm radio is ready.
                if (Log.IsDebugEnabled)
                {
                    Log.Debug("...Changing serial port baud rate.");
                }
                
                // The old rate is kept so the port can go back to it if the radio never confirms
                // it is ready.
                var originalBaudRate = Transactor.BaudRate;
                Transactor.BaudRate = commandPacket.RequiredBaudRate;
                
                if (Log.IsDebugEnabled)
                {
                    Log.Debug("...Waiting for radio ready");
                }
                
                try
                {
                    Transactor.StartReceive(PacketTimer.NormalResponse.TimeoutPeriod);
                    OnPacketReceived(Transactor.WaitOnReply(PacketTimer.NormalResponse));
                }
                catch (TimeoutException)
                {
                    // Despite its name, firstReplyReceived set to true means no reply came and the
                    // attempt has failed so far.
                    firstReplyReceived = true;
                }

                // The handler is subscribed only for the retry. It is removed on every path below,
                // and on the timeout path it is removed twice.
                Transactor.TimedOut += OnTimedOut;

                // We haven't received a radio ready, so let's retry.
                if (firstReplyReceived && (! ReplyPacketProcessed))
                {
                    if (Log.IsDebugEnabled)
                    {
                        Log.Debug("...retrying");
                    }

                    firstReplyReceived = false;

                    try
                    {
                        // ConfirmReady is sent at the new rate and waits for RadioReady.
                        Transactor.SendAndWaitOnPacket(new ConfirmReady(), (UpgradeApplicationPacket prototypePacket) => PacketTimer.NormalResponse, ResponseType.RadioReady, null);
                    }
                    catch (TimeoutException)
                    {
                        if (Log.IsDebugEnabled)
                        {
                            Log.Debug("...timed out");
                        }
                        
                        firstReplyReceived = true;

                        // Change the baud rate back and confirm radio is ready.
                        Transactor.BaudRate = originalBaudRate;
                        Transactor.TimedOut -= OnTimedOut;
                    }
                }

                // The port goes back to the old rate whenever the radio did not confirm the new one.
                if (firstReplyReceived)
                {
                    Transactor.BaudRate = originalBaudRate;
                }

                Transactor.TimedOut -= OnTimedOut;
            }
            else
            {
                // Falure occured.
                firstReplyReceived = true;
            }

            // The method returns true only when the port changed rate and the radio confirmed it.
            return !firstReplyReceived;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// 
        /// <param name="replyPacket">
        ///     The reply packet.
        /// </param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            if (Log.IsDebugEnabled)
            {
                Log.DebugFormat("Entering '{0}.ProcessReplyPacket(UpgradeApplicationPacket)' with packet '{1}'", ToString(), replyPacket.Name);
            }
            
            // The flag is set first and cleared again unless the reply is UnsupportedBaudRate, so
            // it ends up true only for that reply.
            ReplyPacketProcessed = true;
            
            if (replyPacket.PacketId.Equals(ResponseType.UnsupportedBaudRate))
            {
                // Subscribers hear about this reply through the event, and the flag also stops the
                // retry in TrySendCommand.
                EventFiringProxy.Fire(UnsupportedBaudRateEvent, this, EventArgs.Empty);
            }
            else
            {
                ReplyPacketProcessed = false;
            }

            return ReplyPacketProcessed;
        }

        #endregion
    }
}
