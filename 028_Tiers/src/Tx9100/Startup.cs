using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using XpaCore;

namespace Tiers.Tx9100
{
	/// <summary>
	/// Tier specific version of Startup class
	/// </summary>
	internal class Startup : Tiers.T8200.Startup
	{
	    /// <summary>
        /// This method determines which enabled state to use when validating the pin number
        /// </summary>
        /// <param name="tier">The Tier from which this query was generated</param>
        /// <param name="delegateTier">The Tier that owns the enabled state</param>
        /// <param name="uiid">UIID of the item to retrieve enabled state for</param>
        /// <param name="recordNumber">Desired record number</param>
        /// <returns>True, the enabled state of the given item is Enabled</returns>
        public bool SecurityPinEnabledState(Itier tier, Itier delegateTier, string uiid, int recordNumber)
        {
            // read the state of the given item from the partition value validator in the delegate Tier
            return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
        }

        /// <summary>
        /// Validation to prompt the user to modify DIGITAL SELECTOR PREFERENCES if not set correctly
        /// </summary>
        /// <param name="objTier">Tier Object</param>
        /// <param name="value">Startup on channel or group</param>
        /// <returns>
        /// False if user should return to the field that triggered this call
        /// True is form should continue
        /// </returns>
        internal bool ValidateStartup(Itier objTier, pscvcs_startupOnChannelOrGroup_t value)
        {
            // Only portable tiers are checked; any other tier passes straight through and returns
            // true without reading the selector fields.
            if (CommonGlobals.IsPortableTier(objTier.CurrentTierInfo.TierName))
            {
                // Pertable Radios
                Iprovider objProvider = objTier.CurrentProvider;
                // All four selector values are read from record 1, so they are global settings
                // rather than per-channel ones.
                int _16WaySelectorAssignment = (int)(objProvider.get_Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").get_ValueLong(1));
                int _16WaySelectorOperation = (int)(objProvider.get_Field("DSDBM_16WAY_SELECTOR_OPERATION").get_ValueLong(1));
                int _3WaySelectorAssignment = (int)(objProvider.get_Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").get_ValueLong(1));
                int _3WaySelectorOperation = (int)(objProvider.get_Field("DSDBM_3WAY_SELECTOR_OPERATION").get_ValueLong(1));
                // A change is needed when startup is on a channel or group and the 16-way selector
                // is not assignment 1 with operation 0, or the 3-way selector has assignment 4
                // with a non-zero operation. The && binds tighter than ||, so the 3-way pair only
                // counts as a unit.
                if ((value == pscvcs_startupOnChannelOrGroup_t.pscvcs_ONCHANNEL || value == pscvcs_startupOnChannelOrGroup_t.pscvcs_ONGROUP) && (_16WaySelectorAssignment != 1 || _16WaySelectorOperation != 0 || _3WaySelectorAssignment == 4 && _3WaySelectorOperation != 0))
                {
                    var message = TerminalSupportSoftwareResources.Properties.Resources.ConfiguringStartupToChannelGroupOrSelectorsWillResetSelectorOperationsContinueQuery;
                    // The selectors are changed only with the user's consent; declining leaves
                    // every field untouched.
                    if (objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        // The values written here are the same values the condition above accepts,
                        // so a second call with the same startup value passes without prompting
                        // again.
                        objProvider.get_Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").set_ValueLong(1, 1);
                        objProvider.get_Field("DSDBM_16WAY_SELECTOR_OPERATION").set_ValueLong(1, 0);

                        // The 3-way operation is cleared only when its assignment is 4, matching
                        // the condition; other 3-way assignments keep their operation.
                        if (_3WaySelectorAssignment == 4)
                        {
                            objProvider.get_Field("DSDBM_3WAY_SELECTOR_OPERATION").set_ValueLong(1, 0);
                        }
                    }
                    else
                    {
                        // False tells the caller to return focus to the field that triggered the
                        // check.
                        return false;
                    }               
                }
            }
            return true;
        }
	}
}
