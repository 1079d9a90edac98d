using Types;

namespace Tiers.Tx9400
{
    /// <summary>
    /// Handle Triggers specific to Tx9400
    /// </summary>
    static class Tx9400Trigger
    {
        /// <summary>
        /// Handles Triggers specific to Tx9400.
        /// </summary>
        public static bool ExecuteByTriggerId(string triggerId, int recordNumber, Itier tier, params object[] arguments)
        {
            // Always reports the trigger as unhandled, so the validator's result depends only on
            // the delegate.
            return false;
        }
    }
}
