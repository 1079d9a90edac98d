/*
 * Declares how a radio is logged into protected or unprotected upgrade mode and reset, and how the
 * caller waits for the reset, either blocking or through a Begin/End pair.
 */
using System;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Utilities;

namespace Garteno.Protocols
{
    public interface ILoginCommander
    {
        bool ConnectedToTP8100 { get; }
        bool ResetRadio();
        bool LoginInUpgradeMode();
        bool LoginInUnprotectedUpgradeMode();
        void EndLoginAttempt();
        void WaitOnReset(PacketTimer timer);
        /// <summary>
        /// Pair this with EndWaitOnReset, passing back the IAsyncResult it returns.
        /// </summary>
        IAsyncResult BeginWaitOnReset(PacketTimer timer, ManualPowerCycleManager powerCycleManager);
        void EndWaitOnReset(IAsyncResult result);
        event EventHandler<EventArgs<string>> UpgradeApplicationRequired;
        event EventHandler<EventArgs<int>> BaudRateChanged;
    }
}
