namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Reads the device's flash blocks through the 'Report Flash Regions' command.
    /// </summary>
    public interface IReportFlashRegionsCommander : IGetFlashBlocksCommander
    {
    }
}
