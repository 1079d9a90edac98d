/*
 * Provides key-lock transition checks shared by selector classes. A transition counts when exactly
 * one of the old and new 3-way assignments is lockKeyAction or keyUnlockAction.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Types;

namespace Tiers.TxDmr
{
    public abstract class SelectorsBase
    {
        protected ISet<iohp_portable3WayAssignment_t> KeyLockActions
        {
            // A new set is built on each get, so callers cannot change the shared membership.
            get { return new SortedSet<Garteno.DataSchema.iohp_portable3WayAssignment_t> { iohp_portable3WayAssignment_t.lockKeyAction, iohp_portable3WayAssignment_t.keyUnlockAction }; }
        }

        public bool ChangingFromKeypadLockAction(iohp_portable3WayAssignment_t oldValue, iohp_portable3WayAssignment_t newValue)
        {
            return KeyLockActions.Contains(oldValue) && !KeyLockActions.Contains(newValue);
        }

        public bool ChangingToKeypadLockAction(iohp_portable3WayAssignment_t oldValue, iohp_portable3WayAssignment_t newValue)
        {
            return !KeyLockActions.Contains(oldValue) && KeyLockActions.Contains(newValue);
        }
    }
}
