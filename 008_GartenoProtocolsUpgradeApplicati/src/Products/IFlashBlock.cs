/*
 * Declares one flash block, with its address range, length and id, and mutable locked and erased
 * flags.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public interface IFlashBlock : IEquatable<IFlashBlock>
    {
        uint StartAddress { get; }
        uint EndAddress { get; }
        uint Length { get; }
        int GetHashCode();
        ushort Id { get; }
        bool IsLocked { get; set; }
        bool WasErased { get; set; }
    }
}
