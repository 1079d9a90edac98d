/*
 * Tests upgrade-application packets and the Transactor's SendAndWait without a serial link.
 * FlashErase block ids are written and read back. Two orderings of reply and packet timer are then
 * forced. AnsweringLayer raises its reply inside Send, before the sender can start its timer.
 * ManualTimer records whether it is running and can raise TimedOut from inside StartTimer, before
 * any wait begins.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Garteno.Protocols.Layering;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Protocols.UpgradeApplication.Layers;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Xunit;

namespace GartenoProtocolsUpgradeApplication.Tests
{
    /// <summary>
    /// Upgrade-application packets and their exchange, without a radio.
    /// </summary>
    public class PacketExchangeTests
    {
        [Fact]
        public void AnEraseReadFromItsBytesKeepsItsFlashBlockIds()
        {
            var sent = new FlashErase();
            sent.AddFlashBlockId(5);
            sent.AddFlashBlockId(0x1234);

            var received = new FlashErase();
            received.Read(sent.ToArray(), 0);

            // Block ids come back in the order they were added.
            Assert.Equal(new uint[] { 5, 0x1234 }, received.FlashBlockIds);
        }

        [Fact]
        public void AReplyTakenBeforeTheSenderStartsItsTimerStillStopsTheTimer()
        {
            var timer = new ManualTimer();
            using (var transactor = new Transactor(null, new AnsweringLayer()))
            {
                // The reply arrives before Send returns, so the timer must end up stopped (either
                // never started, or stopped afterwards) rather than left running.
                Assert.IsType<RadioReady>(transactor.SendAndWait(new ConfirmReady(), timer));
                Assert.False(timer.HasStarted);
            }
        }

        [Fact]
        public void AWaiterThatStartsAfterTheTimerFiredStillTimesOut()
        {
            var timer = new ManualTimer { FiresOnStart = true };
            using (var transactor = new Transactor(null, new AnsweringLayer { Silent = true }))
            {
                // Run on a task, so a SendAndWait that never returns fails the test after 5 s
                // instead of hanging it.
                var send = Task.Run(() => transactor.SendAndWait(new ConfirmReady(), timer));
                var failure = Assert.Throws<AggregateException>(() => send.Wait(5000));
                // Task.Wait wraps the TimeoutException from SendAndWait in an AggregateException.
                Assert.IsType<TimeoutException>(failure.InnerException);
            }
        }

        /// <summary>
        /// A link whose radio answers every packet with Radio Ready at once (none when Silent); the
        /// send returns only after the waiting side has had time to take the answer.
        /// </summary>
        private sealed class AnsweringLayer : IUpgradeApplicationUpperLayer
        {
            public event EventHandler<PacketReceivedEventArgs<UpgradeApplicationPacket>> PacketHandler;

            public BaudRate BaudRate { get; set; }
            public bool Closed { get; private set; }
            public bool Silent { get; set; }

            public void Send(UpgradeApplicationPacket packet)
            {
                if (Silent) return;
                // Raised on the sending thread, before Send returns.
                PacketHandler(this, new PacketReceivedEventArgs<UpgradeApplicationPacket>(this, new RadioReady()));
                // Keeps Send from returning for 500 ms.
                Thread.Sleep(500);
            }

            public void StartReceive(int packetTimeout) { }
            public void Open() { Closed = false; }
            public void Close() { Closed = true; }
            public void Dispose() { }
        }

        private sealed class ManualTimer : IPacketTimer
        {
            public event EventHandler<EventArgs> TimedOut;

            public bool FiresOnStart { get; set; }
            public bool HasStarted { get; private set; }
            public int TimeoutPeriod { get { return 2000; } }

            /// <summary>
            /// Marks the timer running, then raises TimedOut synchronously when FiresOnStart is
            /// set.
            /// </summary>
            public void StartTimer() { HasStarted = true; if (FiresOnStart) TimedOut(this, EventArgs.Empty); }
            /// <summary>
            /// HasStarted stays true after a reset and becomes false only on a stop.
            /// </summary>
            public void StopTimer() { HasStarted = false; }
            public void ResetTimer() { HasStarted = true; }
            public void Dispose() { }
        }
    }
}
