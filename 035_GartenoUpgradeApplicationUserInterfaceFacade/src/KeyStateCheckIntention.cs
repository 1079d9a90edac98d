namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// What the read/write protection state is asked for; its Message then tells why that action
    /// cannot be taken.
    /// </summary>
    public enum KeyStateCheckIntention
    {
        Lock,
        Unlock
    }
}
