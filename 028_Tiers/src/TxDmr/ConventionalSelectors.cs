/*
 * Keeps the conventional 16-way and 3-way selector assignments of the selector settings item in
 * step with their _VIRTUAL fields, and validates edits to them. PostReadProcessing copies the
 * stored values into the virtual fields for the record typed Conventional. Both validate methods
 * run the delegate tier's field validation before writing the stored field for the given record.
 * The 3-way path also uses the key-lock checks inherited from SelectorsBase and, after a Yes/No
 * prompt, changes the trunked 3-way assignment types through TierSupport.gobjLocalTier.
 */
using System;
using Garteno.DataSchema;
using Types;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.TxDmr
{
    public class ConventionalSelectors : SelectorsBase
    {
        public void PostReadProcessing(Iprovider provider)
        {
            // If the provider has no selector settings item, the method returns early and no
            // virtual field is touched.
            if (! IPartitionExtensions.Items(provider).Exists(dsdbm_items_main.dsdbm_SelectorSettings) )
            {
                return;
            }

            var item = IPartitionExtensions.Items(provider)[dsdbm_items_main.dsdbm_SelectorSettings];
            // FindLong picks the record whose type field holds the Conventional value, so only
            // that record's virtual fields are filled.
            var recordNumber = item.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].FindLong((int)dsdbm_SelectorSettings_Type.dsdbm_SelectorSettings_Type_Conventional);

            item.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].set_ValueLong(recordNumber, item.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(recordNumber));
            item.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].set_ValueLong(recordNumber, item.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(recordNumber));
        }

        /// <summary>
        /// Returns false and writes nothing when validation fails. The validator may replace
        /// newValue through ref, so the value written is the one after validation, and it must be a
        /// boxed int for the cast.
        /// </summary>
        public bool ValidateAndPersist16WaySelector(Itier tier, Itier delegateTier, object newValue, int recordNumber)
        {
            if (!delegateTier.Validator.ValidatingByUIID("DSDBM_16WAY_SELECTOR_ASSIGNMENT", ref newValue, recordNumber))
            {
                return false;
            }

            IPartitionExtensions.Items(tier.CurrentProvider)[dsdbm_items_main.dsdbm_SelectorSettings].Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"]
                        .set_ValueLong(recordNumber, (int)newValue);

            return true;
        }

        public bool ValidateConventional3WaySelector(Itier tier, Itier delegateTier, int newValue, int recordNumber)
        {
            string message = null;
            var dsdbmSelectorSettings = IPartitionExtensions.Items(tier.CurrentProvider)[dsdbm_items_main.dsdbm_SelectorSettings];

            // ValidatingByUIID takes the value by ref as object, so the int is boxed here and
            // unboxed again after validation to pick up any change.
            var newValueObject = (object)newValue;
            if (!delegateTier.Validator.ValidatingByUIID("DSDBM_3WAY_SELECTOR_ASSIGNMENT", ref newValueObject, recordNumber))
            {
                return false;
            }
            newValue = (int)newValueObject;

            // The old value is read from recordNumber, the same record the new value is
            // written to below.
            var oldValue = (iohp_portable3WayAssignment_t)dsdbmSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(recordNumber);
            iohp_portable3WayAssignment_t newValue3Way = (iohp_portable3WayAssignment_t)newValue;

            // Only a move into or out of the key-lock set prompts the user. For example,
            // lockKeyAction to noAction takes the first branch, while lockKeyAction to
            // keyUnlockAction matches neither branch and gives no prompt. Answering No returns
            // false before anything is written.
            if (ChangingFromKeypadLockAction(oldValue, newValue3Way))
            {
                message = string.Format(Resources.ThisWillRemoveKeypadLockFromTrunked3WaySelector, Environment.NewLine);
                if (tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.No)
                {
                    return false;
                }

                // The trunked assignment types are changed before the conventional field is
                // written, so they are left as they were only when the user answers No.
                TierSupport.gobjLocalTier.TrunkedSelectors.Update3WayAssignmentTypes(tier.CurrentProvider, iohp_portable3WayAssignment_t.noAction);
            }
            else if (ChangingToKeypadLockAction(oldValue, newValue3Way))
            {
                message = string.Format(Resources.ThisWillForceTrunked3WaySelectorToKeypadLock, Environment.NewLine);
                if (tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.No)
                {
                    return false;
                }

                TierSupport.gobjLocalTier.TrunkedSelectors.Update3WayAssignmentTypes(tier.CurrentProvider, iohp_portable3WayAssignment_t.lockKeyAction);
            }

            // Reached when neither key-lock branch applies, or after the user has agreed to the
            // prompt.
            dsdbmSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].set_ValueLong(recordNumber, newValue);

            return true;
        }
    }
}
