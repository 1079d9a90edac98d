namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Sends a flash erase command for a list of flash blocks.
    /// </summary>
    public interface IFlashEraseCommander : IFlashBlockIdCommander
    {
    }
}
