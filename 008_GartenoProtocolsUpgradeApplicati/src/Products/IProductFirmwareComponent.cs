using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    /// <summary>
    /// A firmware component as reported by a device.
    /// </summary>
    public interface IProductFirmwareComponent : IComponent
    {
        uint CodeDefinitionTableAddress { get; }
        CodeStatus CodeDefinitionStatus { get; }
        byte AlgorithmId { get; }
        /// <summary>
        /// Group id used in the key exchange.
        /// </summary>
        uint GroupId { get; }
        OperationMode OperationMode { get; }
        /// <summary>
        /// True when the given component is this one (same QCode and version).
        /// </summary>
        bool Matches(IComponent component);
    }
}
