/*
 * Keeps the selector assignments of portable radios consistent and moves records between raw items
 * and their virtual copies. The base class tells when a 3-way assignment moves into or out of the
 * two keypad-lock values. ConventionalSelectors copies the stored 16-way and 3-way assignments
 * into virtual fields after a read. It also checks edits through the delegate tier's validator
 * before writing them back. When an edit crosses the keypad-lock boundary, it asks the user to
 * confirm and pushes a matching value to the trunked selectors. ItemPair copies the records that
 * match one id between a raw item and its virtual item.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;

namespace TxDmr
{
    public abstract class SelectorsBase
    {
        /// <summary>
        /// A new set is built on each access. It holds the two assignment values that include
        /// keypad lock.
        /// </summary>
        protected ISet<iohp_portable3WayAssignment_t> KeyLockActions
        {
            get
            {
                return new SortedSet<iohp_portable3WayAssignment_t>{iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK};
            }
        }

        /// <summary>
        /// True only when leaving the keypad-lock set: KEYPAD_LOCK to DISABLED gives true, but
        /// KEYPAD_LOCK to RTA_AND_KEYPAD_LOCK gives false because both values are in the set.
        /// </summary>
        public bool ChangingFromKeypadLockAction(iohp_portable3WayAssignment_t oldValue, iohp_portable3WayAssignment_t newValue)
        {
            return KeyLockActions.Contains(oldValue) && !KeyLockActions.Contains(newValue);
        }

        /// <summary>
        /// True only when entering the set from outside it; a move between the two keypad-lock
        /// values counts as neither a change to nor a change from.
        /// </summary>
        public bool ChangingToKeypadLockAction(iohp_portable3WayAssignment_t oldValue, iohp_portable3WayAssignment_t newValue)
        {
            return !KeyLockActions.Contains(oldValue) && KeyLockActions.Contains(newValue);
        }
    }

    /// <summary>
    /// These selectors are only for portable devices with multifunction buttons
    /// </summary>
    public class ConventionalSelectors : SelectorsBase
    {
        public void PostReadProcessing(Iprovider provider)
        {
            // Providers without the multifunction button item are left untouched.
            if (!((IPartitionReader)provider).Items.Exists((int)dsdbm_items_main.DSDBM_ITEM_MULTIFUNCTION_BUTTON_ASSIGNMENTS))
            {
                return;
            }

            var multifunctionBtns = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEM_MULTIFUNCTION_BUTTON_ASSIGNMENTS];
            // Both copies below read and write the same record index, buttonTypeIdx, which comes
            // from the selector type field.
            var buttonTypeIdx = multifunctionBtns.Fields[ModConstants.cDSDBM_SELECTOR_SETTINGS_TYPE_FIELD].FindLong(0);
            multifunctionBtns.Fields[ModConstants.cDSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL_FIELD].set_ValueLong(buttonTypeIdx, multifunctionBtns.Fields[ModConstants.cDSDBM_16WAY_SELECTOR_ASSIGNMENT_FIELD].get_ValueLong(buttonTypeIdx));
            multifunctionBtns.Fields[ModConstants.cDSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL_FIELD].set_ValueLong(buttonTypeIdx, multifunctionBtns.Fields[ModConstants.cDSDBM_3WAY_SELECTOR_ASSIGNMENT_FIELD].get_ValueLong(buttonTypeIdx));
        }

        /// <summary>
        /// The validator receives newValue by ref and may replace it; the replaced value is what
        /// gets stored. A rejected value returns false and nothing is written.
        /// </summary>
        public bool ValidateAndPersist16WaySelector(Itier tier, Itier delegateTier, object newValue, int recordNumber)
        {
            if (!delegateTier.Validator.ValidatingByUIID(ModConstants.cDSDBM_16WAY_SELECTOR_ASSIGNMENT_UIID, ref newValue, recordNumber))
            {
                return false;
            }

            ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEM_MULTIFUNCTION_BUTTON_ASSIGNMENTS].Fields[ModConstants.cDSDBM_16WAY_SELECTOR_ASSIGNMENT_FIELD].set_ValueLong(recordNumber, Convert.ToInt32(newValue));

            return true;
        }

        public bool ValidateConventional3WaySelector(Itier tier, Itier delegateTier, int newValue, int recordNumber)
        {
            string warningMsg = null;
            var multifunctionBtns = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEM_MULTIFUNCTION_BUTTON_ASSIGNMENTS];
            object newValue_objectValue = newValue;

            // The base tier may change the boxed value, and newValue, which is stored later, takes
            // that value.
            if (!delegateTier.Validator.ValidatingByUIID(ModConstants.cDSDBM_3WAY_SELECTOR_ASSIGNMENT_UIID, ref newValue_objectValue, recordNumber))
            {
                return false;
            }
            // The rest of the method, including the final store, works on the value as the
            // validator left it.
            newValue = Convert.ToInt32(newValue_objectValue);

            // The old value comes from the record given by recordNumber.
            var oldValue = (iohp_portable3WayAssignment_t)multifunctionBtns.Fields[ModConstants.cDSDBM_3WAY_SELECTOR_ASSIGNMENT_FIELD].get_ValueLong(recordNumber);
            var newValueIOHP = (iohp_portable3WayAssignment_t)newValue;
            // Answering No in either branch returns false before anything is stored. Leaving
            // keypad lock forces the trunked 3-way assignment to DISABLED; entering it forces
            // KEYPAD_LOCK.
            if (ChangingFromKeypadLockAction(oldValue, newValueIOHP))
            {
                warningMsg = string.Format(Resources.ThisWillRemoveKeypadLockFromTrunked3WaySelector, Environment.NewLine);
                if (tier.Messenger.MsgBox(warningMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
                TierSupport.gobjLocalTier.TrunkedSelectors.Update3WayAssignmentTypes(tier.CurrentProvider, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED);
            }
            else if (ChangingToKeypadLockAction(oldValue, newValueIOHP))
            {
                warningMsg = string.Format(Resources.ThisWillForceTrunked3WaySelectorToKeypadLock, Environment.NewLine);
                if (tier.Messenger.MsgBox(warningMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
                TierSupport.gobjLocalTier.TrunkedSelectors.Update3WayAssignmentTypes(tier.CurrentProvider, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK);
            }

            multifunctionBtns.Fields[ModConstants.cDSDBM_3WAY_SELECTOR_ASSIGNMENT_FIELD].set_ValueLong(recordNumber, newValue); // Triggering the persist in its UIID for conventional channel data creates an infinite loop

            return true;
        }
    }

    /// <summary>
    /// Subclasses name the id field and the two item numbers; the copy methods are virtual, so
    /// subclasses may replace them.
    /// </summary>
    public abstract class ItemPair
    {
        public abstract string IdField { get; }

        public abstract dsdbm_items_main RawItemNumber { get; }

        public abstract dsdbm_items_main VirtualItemNumber { get; }

        /// <summary>
        /// Clears the whole virtual item first, then copies in only the raw records whose IdField
        /// equals activeId, so the virtual item holds one id's records at a time.
        /// </summary>
        public virtual void CopyRawToVirtual(Iprovider provider, int activeId)
        {
            var virtualRepeater = ((IPartitionReader)provider).Items[(int)VirtualItemNumber];
            var rawRepeater = ((IPartitionReader)provider).Items[(int)RawItemNumber];

            virtualRepeater.EmptyItem(true);
            rawRepeater.CopyToItemByFilterLong(virtualRepeater, IdField, activeId);
        }

        /// <summary>
        /// Deletes only the raw records for activeId and keeps those of other ids, then copies the
        /// virtual records back. Deleting after copying would remove the records just copied.
        /// </summary>
        public virtual void CopyVirtualToRaw(Iprovider provider, int activeId)
        {
            var virtualRepeater = ((IPartitionReader)provider).Items[(int)VirtualItemNumber];
            var rawRepeater = ((IPartitionReader)provider).Items[(int)RawItemNumber];

            rawRepeater.EmptyItemByFilterLong(IdField, activeId, true);
            virtualRepeater.CopyToItemByFilterLong(rawRepeater, IdField, activeId);
        }
    }
}
