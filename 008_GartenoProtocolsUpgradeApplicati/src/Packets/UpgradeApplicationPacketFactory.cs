/*
 * Maps the first two bytes of a received buffer to a packet type and creates an empty packet
 * object of that type. A static constructor fills one shared dictionary, from packet type to a
 * constructor delegate, before any member runs. Every public method reads that table:
 * IsKnownPacket checks membership, CreatePacket and TryCreatePacket build instances, and
 * TryGetByteCount asks the packet type for its byte count. The received bytes only pick the type;
 * they are not handed to the new packet.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public static class UpgradeApplicationPacketFactory
    {

        /// <summary>
        /// Each value builds a new instance on every call, so callers never share packet objects.
        /// Only BuildPacketReference writes this table.
        /// </summary>
        private static IDictionary<PacketType, Func<UpgradeApplicationPacket>> UpgradeApplicationPackets { get; set; }

        static UpgradeApplicationPacketFactory()
        {
            // Running here means the table is complete before any static method runs. If Add threw
            // on a duplicate key, the class would fail to initialise and every later use would
            // throw TypeInitializationException.
            BuildPacketReference();
        }

        /// <summary>
        /// Creates a packet from a received response.
        /// </summary>
        /// <param name="received">The receive buffer.</param>
        /// <returns>null if the packet couldn't be created, or an instance of the packet.</returns>
        public static UpgradeApplicationPacket CreatePacket(DataPacket received)
        {
            // A buffer shorter than two bytes yields 0, so the result then depends on whether 0
            // maps to a registered type rather than on a length check; TryCreatePacket rejects
            // that case explicitly.
            ushort firstWord = GetFirstWord(received);

            UpgradeApplicationPacket packet = null;

            if (IsKnownPacket(firstWord))
            {
                // The received buffer is not passed to the delegate, so the packet comes back
                // unpopulated and only its type is chosen here.
                packet = UpgradeApplicationPackets[PacketType.GetPacketType(firstWord)]();
            }

            return packet;
        }

        public static bool TryCreatePacket(DataPacket received, out UpgradeApplicationPacket interpreted)
        {
            ushort firstWord;
            // Short buffers fail here, before any lookup.
            if (!TryGetFirstWord(received, out firstWord))
            {
                interpreted = null;
                return false;
            }

            if (!IsKnownPacket(firstWord))
            {
                interpreted = null;
                return false;
            }

            interpreted = UpgradeApplicationPackets[PacketType.GetPacketType(firstWord)]();

            return true;
        }

        private static ushort GetFirstWord(DataPacket received)
        {
            ushort firstWord = 0;
            // Both received and its Data are dereferenced, so neither may be null.
            if (received.Data.Length >= 2)
            {
                // The first byte is the high byte: bytes 0x12, 0x34 give 0x12 << 8 | 0x34 =
                // 0x1234. Any bytes after the second are ignored.
                firstWord = (ushort)(received.Data[0] << 8 | received.Data[1]);
            }
            return firstWord;
        }

        private static bool TryGetFirstWord(DataPacket received, out ushort firstWord)
        {
            if (received.Data.Length < 2)
            {
                firstWord = 0;
                return false;
            }
            
            firstWord = (ushort) (received.Data[0] << 8 | received.Data[1]);
            return true;
        }

        public static bool TryGetByteCount(ushort firstWord, out uint byteCount)
        {
            if (!IsKnownPacket(firstWord))
            {
                byteCount = 0;
                return false;
            }

            // This is reached only for registered types; an unknown word reports 0 and false
            // without asking PacketType for a count.
            byteCount = PacketType.CalculateByteCount(firstWord);
            return true;
        }

        public static bool IsKnownPacket(ushort firstWord)
        {
            // Words that GetPacketType turns into equal keys are all treated as the same known or
            // unknown packet.
            return UpgradeApplicationPackets.ContainsKey(PacketType.GetPacketType(firstWord));
        }

        private static void BuildPacketReference()
        {
            // The guard makes a second call a no-op, so entries are added to the shared table only
            // once.
            if (UpgradeApplicationPackets == null)
            {
                UpgradeApplicationPackets = new Dictionary<PacketType, Func<UpgradeApplicationPacket>>();

                // Message and response types share one dictionary, so a message and a response
                // that convert to equal packet types cannot both be registered; Add would throw on
                // the second.
                UpgradeApplicationPackets.Add((PacketType)MessageType.ConfigurationReport,
                    () => new ConfigurationReport());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashData,
                    () => new FlashData());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashOtpData,
                    () => new FlashOtpData());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashOtpLockData,
                    () => new FlashOtpLockData());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashRegionsStructure,
                    () => new FlashRegionsStructure());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashStructure,
                    () => new FlashStructure());
                UpgradeApplicationPackets.Add((PacketType)MessageType.FlashUniqueId,
                    () => new FlashUniqueId());
                UpgradeApplicationPackets.Add((PacketType)MessageType.KeyRequired,
                    () => new KeyRequired());
                UpgradeApplicationPackets.Add((PacketType)MessageType.SystemConfigurationInformation,
                    () => new SystemConfigurationTableInformation());

                UpgradeApplicationPackets.Add((PacketType)ResponseType.AuthenticationError,
                    () => new AuthenticationError());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.AuthenticationOk,
                    () => new AuthenticationOk());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.ChecksumInvalid,
                    () => new ChecksumInvalid());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.CommandNotRecognised,
                    () => new CommandNotRecognised());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.DataLengthIncorrect,
                    () => new DataLengthIncorrect());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.FlashBlockFailed,
                    () => new FlashBlockFailed());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.FlashBlockLocked,
                    () => new FlashBlockLocked());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.FlashValidationFailed,
                    () => new FlashValidationFailed());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.InflateError,
                    () => new InflateError());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.IntercharTimeout,
                    () => new IntercharTimeout());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.MemoryDeviceUnknown,
                    () => new MemoryDeviceUnknown());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.NetworkComponentUnknown,
                    () => new NetworkComponentUnknown());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.NetworkTimeoutError,
                    () => new NetworkTimeoutError());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.NullWriteAddress,
                    () => new NullWriteAddress());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.RadioBusy,
                    () => new RadioBusy());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.RadioReady,
                    () => new RadioReady());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.SupplyVoltageError,
                    () => new SupplyVoltageError());
                UpgradeApplicationPackets.Add((PacketType)ResponseType.UnsupportedBaudRate,
                    () => new UnsupportedBaudRate());
            }
        }
    }
}
