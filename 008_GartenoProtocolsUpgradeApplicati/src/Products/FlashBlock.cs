/*
 * Holds one flash region, with its inclusive end address computed once at construction, plus lock
 * and erase flags that callers can change later.
 */
using System;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public class FlashBlock : IFlashBlock, IEquatable<IFlashBlock>
    {
        public FlashBlock(uint startAddress, uint length, ushort id)
        {
            StartAddress = startAddress;
            Length = length;
            Id = id;
            // The end is inclusive: a start of 0x1000 and a length of 0x100 give 0x10FF.
            EndAddress = startAddress + length - 1;
        }

        public uint StartAddress { get; private set; }

        public uint EndAddress { get; private set; }

        public uint Length { get; private set; }

        public ushort Id { get; private set; }

        public bool IsLocked { get; set; }

        public bool WasErased { get; set; }

        public override int GetHashCode()
        {
            return (StartAddress + Length).GetHashCode();
        }

        public bool Equals(IFlashBlock other)
        {
            // Only the range decides equality; Id, IsLocked and WasErased are ignored, matching
            // the hash code.
            return (this.StartAddress == other.StartAddress && this.Length == other.Length);
        }
    }
}
