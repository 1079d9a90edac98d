namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Sends a flash lock command for a list of flash blocks.
    /// </summary>
    public interface IFlashLockCommander : IFlashBlockIdCommander
    {
    }
}
