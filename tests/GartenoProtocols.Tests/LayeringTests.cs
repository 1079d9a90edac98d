/*
 * Checks a two-layer protocol stack: CommandStack sits on CommandLayer, which sits on WireLayer. A
 * sent CommandPacket is turned into bytes by ProcessOutgoingPacket and recorded by the wire. Bytes
 * passed to Arrive come back up as DataPackets, are parsed into CommandPackets, and reach the
 * stack's PacketHandler unless they are keep-alives. The test waits on an event for delivery
 * instead of checking at once. Open, Close and disposal of the stack are checked for their effect
 * on the wire.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Garteno.Protocols.Layering;
using Garteno.Protocols.PacketStructure;
using log4net;
using Xunit;

namespace GartenoProtocols.Tests
{
    public class LayeringTests
    {
        /// <summary>
        /// Shared by every layer and the stack through their Log overrides.
        /// </summary>
        private static readonly ILog log = LogManager.GetLogger(typeof(LayeringTests));

        // One-byte command, then its data.
        private class CommandPacket : Packet
        {
            /// <summary>
            /// Fields are written and read in the order of the Fields list, so Command is always
            /// the first byte and Data takes whatever follows.
            /// </summary>
            public NumberField Command = new NumberField { Length = 1, Name = "Command" };
            public GreedyDataField Data = new GreedyDataField { Name = "Data" };
            public CommandPacket() { Fields = new List<Field> { Command, Data }; }
        }

        // The wire: remembers what is sent and lets the test bring bytes up.
        private class WireLayer : Layer<DataPacket>
        {
            /// <summary>
            /// Holds the bytes of each packet sent down, in sending order.
            /// </summary>
            public readonly List<byte[]> Sent = new List<byte[]>();
            protected override ILog Log { get { return log; } }
            public override void Send(DataPacket packet) { Sent.Add(packet.ToArray()); }
            /// <summary>
            /// Passes raw bytes into the layer's Receive, as a lower link would.
            /// </summary>
            public void Arrive(byte[] bytes) { Receive(new DataPacket(bytes)); }
        }

        private class CommandLayer : UpperLayer<CommandPacket, DataPacket>
        {
            public CommandLayer(ILayer<DataPacket> lower) : base(lower) { }
            protected override ILog Log { get { return log; } }
            protected override CommandPacket ProcessIncomingPacket(DataPacket received)
            {
                var packet = new CommandPacket();
                // Parses from offset 0 of the received bytes, so the whole DataPacket is one
                // command.
                packet.Read(received.Data, 0);
                // Command 0 is a keep-alive: it goes no further up.
                return packet.Command.Value == 0 ? null : packet;
            }
            protected override DataPacket ProcessOutgoingPacket(CommandPacket sending)
            {
                // Serialises the whole command. For example, Command 0x41 with Data {1, 2} becomes
                // {0x41, 1, 2}.
                return new DataPacket(sending.ToArray());
            }
        }

        private class CommandStack : ProtocolStack<CommandPacket>
        {
            /// <summary>
            /// The stack only talks to its top layer, and the layers below are reached through it.
            /// </summary>
            public CommandStack(ILayer<CommandPacket> top) { Top = top; }
            protected override ILog Log { get { return log; } }
        }

        [Fact]
        public void SendGoesDownAndPacketsComeUp()
        {
            var wire = new WireLayer();
            using (var stack = new CommandStack(new CommandLayer(wire)))
            {
                var received = new List<CommandPacket>();
                var arrived = new AutoResetEvent(false);
                // Adds under a lock and signals, so the test thread can wait for the packet and
                // then read the list.
                stack.PacketHandler += (s, e) => { lock (received) received.Add(e.Packet); arrived.Set(); };
                stack.Open();
                Assert.False(wire.Closed);

                var command = new CommandPacket();
                command.Command.Value = 0x41;
                command.Data.Value = new byte[] { 1, 2 };
                stack.Send(command);
                // Single also requires that exactly one packet went down.
                Assert.Equal(new byte[] { 0x41, 1, 2 }, wire.Sent.Single());

                wire.Arrive(new byte[] { 0 });
                wire.Arrive(new byte[] { 0x42, 7 });
                // The keep-alive and the 0x42 packet arrive in that order, but only one signal is
                // expected.
                Assert.True(arrived.WaitOne(5000));
                // A second signal within 200 ms would mean the keep-alive was passed up.
                Assert.False(arrived.WaitOne(200));
                Assert.Equal(0x42u, received.Single().Command.Value);
                Assert.Equal(new byte[] { 7 }, received.Single().Data.Value);

                stack.Close();
                Assert.True(wire.Closed);
                // After Close, arriving bytes must not reach the handler.
                wire.Arrive(new byte[] { 0x43 });
                Assert.False(arrived.WaitOne(200));
            }
            // Disposing the stack also disposes the wire beneath it, so the wire can no longer be
            // opened.
            Assert.Throws<ObjectDisposedException>(() => wire.Open());
        }

        [Fact]
        public void AClosedLayerRefusesToSend()
        {
            var layer = new CommandLayer(new WireLayer());
            // This layer was never opened, so Send throws InvalidOperationException.
            Assert.Throws<InvalidOperationException>(() => layer.Send(new CommandPacket()));
        }
    }
}
