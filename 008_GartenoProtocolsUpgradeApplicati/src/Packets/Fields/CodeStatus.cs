/*
 * Lists the statuses reported for a code definition: values 0 to 3, then WasNotValidated at 0xff.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    public enum CodeStatus
    {
        IsOk,
        HasNoSegments,
        IsInvalid,
        WasNotFound,
        WasNotValidated = 0xff
    }
}
