/*
 * Lists component operation modes: values 0 to 4, with NotPresent at int.MaxValue.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    public enum OperationMode
    {
        Active,
        Inactive,
        Backup,
        Rejected,
        Unknown,
        NotPresent = int.MaxValue
    }
}
