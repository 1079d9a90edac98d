namespace Garteno.UpgradeApplication.UserInterface.Facade.State
{
    /// <summary>
    /// The read/write protection of the radios last reported, as the windows show it: whether it
    /// is shown at all, its status text, whether it can be enabled (locked) or disabled (unlocked)
    /// and, where it cannot, why.
    /// </summary>
    public class ReadWriteProtectionState
    {
        public ReadWriteProtectionState(bool visible, string status, string message, bool lockEnabled, bool unlockEnabled)
        {
            Visible = visible;
            Status = status;
            Message = message;
            LockEnabled = lockEnabled;
            UnlockEnabled = unlockEnabled;
        }

        public bool Visible { get; private set; }
        public string Status { get; private set; }
        public string Message { get; private set; }
        public bool LockEnabled { get; private set; }
        public bool UnlockEnabled { get; private set; }
    }

    /// <summary>
    /// The radios are locked with one key, the one connected.
    /// </summary>
    public class KeyLoadedState : ReadWriteProtectionState
    {
        public KeyLoadedState(string status, string message)
            : base(true, status, message, false, true)
        {
        }
    }

    /// <summary>
    /// The radios are locked with one key, but another key is connected.
    /// </summary>
    public class KeyMismatchState : ReadWriteProtectionState
    {
        public KeyMismatchState(string status, string message)
            : base(true, status, message, false, true)
        {
        }
    }

    /// <summary>
    /// The radios are locked with more than one key.
    /// </summary>
    public class MultipleKeysState : ReadWriteProtectionState
    {
        public MultipleKeysState(string status, string message)
            : base(true, status, message, false, true)
        {
        }
    }
}
