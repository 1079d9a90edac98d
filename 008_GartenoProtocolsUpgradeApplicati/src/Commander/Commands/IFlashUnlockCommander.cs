namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Sends a flash unlock command for a list of flash blocks.
    /// </summary>
    public interface IFlashUnlockCommander : IFlashBlockIdCommander
    {
    }
}
