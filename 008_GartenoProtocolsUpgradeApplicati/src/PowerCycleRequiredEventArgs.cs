namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Event that is invoked when the ManualPowerCycleManager is about to wait... forever...
    /// </summary>
    public class PowerCycleRequiredEventArgs : Garteno.Utilities.EventArgs<ManualPowerCycleManager>
    {
        /// <summary>
        /// With no argument, the manager waits for the login prompt.
        /// </summary>
        public PowerCycleRequiredEventArgs()
            :this(ManualPowerCycleType.WaitForLoginPrompt)
        {
        }

        public PowerCycleRequiredEventArgs(ManualPowerCycleType powerCycleType)
            :base(new ManualPowerCycleManager(powerCycleType))
        {
        }
    }
}
