/*
 * Event data for one 16-bit word from the lower layer: the raiser fixes Word, and a handler
 * answers through PacketSize and ExpectingAnotherPacket, as
 * UpgradeApplicationUpperLayer.OnWordReceived does.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
    {
    public class WordReceivedEventArgs: EventArgs
        {
        private readonly ushort _word;
        public ushort Word
            {
            get
                {
                return this._word;
                }
            }

        public uint PacketSize
            {
            get;
            set;
            }

        public bool ExpectingAnotherPacket
            {
            get;
            set;
            }

        public WordReceivedEventArgs(ushort word)
            {
            this._word = word;
            }
        }
    }
