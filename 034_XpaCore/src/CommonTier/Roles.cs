/*
 * Maintains address-book roles held in the role-id item of an Iprovider. It fills the id and a
 * default label for a newly added role, checks whether a role may be deleted, and checks the role
 * count against a destination. It also moves labels between the role item's virtual label field
 * and the alpha-label item around reads and writes. OnPostReadProcessing copies labels in after a
 * read, and OnPreWriteProcessing copies them back out before a write and recomputes the per-role
 * usage flags through AddressBookEntry. Deleting a role may rewrite role ids on address-book
 * entries, and user prompts go through ITransMessage.
 */
using System;
using System.Data;
using System.Linq;
using System.Collections.Generic;
using Types;
using XpaCore.CommonTier;
using ComVectorLib1;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier {
    public class Roles
    {
        public const string RolesGridId = "AddressBookRoles";

        /// <summary>
        /// The id is assigned before the label, and both are written to the record at index
        /// RecordCount of the role item.
        /// </summary>
        public virtual void OnPostAddRole(Iprovider provider, LabelUtil labelUtil)
        {
            AssignNewRoleId(provider);
            AssignNewRoleName(provider, labelUtil);
        }

        internal virtual void AssignNewRoleId(Iprovider provider)
        {
            IdbItem roleIdItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];
            // The same RecordCount value is passed to GetNextAvailableId and used as the target
            // record of the write below.
            int nextAvailableId = roleIdItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_ID"].GetNextAvailableId(roleIdItem.RecordCount);

            roleIdItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_ID"].set_ValueLong(roleIdItem.RecordCount, nextAvailableId);
        }

        internal virtual void AssignNewRoleName(Iprovider provider, LabelUtil labelUtil)
        {
            IdbItem rolesItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];
            int nextAvailableLabel = rolesItem.RecordCount; //can use record count since the label is Role 1 and the record count is the record number - 1
            // With RecordCount 3, the resource format receives 3, and GetNewLabel is given the
            // same 3, the role item and the virtual label field; its result is what gets stored as
            // the role's label.
            string label = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Role_tk0_, nextAvailableLabel);
            string uniqueLabel = labelUtil.GetNewLabel(rolesItem.RecordCount, rolesItem, label, "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL", TerminalSupportSoftwareResources.Properties.Resources.Role_tk0_, TerminalSupportSoftwareResources.Properties.Resources.Role_tk0_, nextAvailableLabel);

            rolesItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL"].set_ValueString(rolesItem.RecordCount, uniqueLabel);
        }

        /// <summary>
        /// Returns true when the role at recordBeingDeleted may be deleted. If no entry uses its
        /// id, it returns true without prompting. Otherwise the user must answer Yes, and each
        /// entry using the role is reset to the none role unless that label with the none role is
        /// not unique.
        /// </summary>
        public virtual bool ValidateDeleteRole(Iprovider provider, ITransMessage messenger, AddressBookEntry addressBookEntry, int recordBeingDeleted)
        {
            IdbItem addressBookEntries = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ENTRY_ID];
            int roleId = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID].Fields["DSDBM_ADDRESS_BOOK_ROLE_ID"].get_ValueLong(recordBeingDeleted);
            // This LINQ query is deferred, so Any() and the foreach below each evaluate it against
            // the entries' current role ids.
            var entriesWithRole = addressBookEntries.RecordNumbers.Where(record => addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(record) == roleId);

            if (entriesWithRole.Any())
            {
                MsgBoxResult result = messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.DeletingThisRoleWillClearAddressBookEntries, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                if (result != MsgBoxResult.Yes)
                    return false;

                List<string> entriesThatMakeRoleInvalid = new List<string>();

                // Resets are applied one entry at a time and are not undone, so entries reset
                // before a conflicting one stay reset even when the method then returns false.
                foreach (int record in entriesWithRole)
                {
                    string label = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"].get_ValueString(record);
                     
                    // Uniqueness is checked for this entry's label paired with the none role,
                    // passing -1 as the last argument.
                    if (addressBookEntry.IsLabelAndRoleUnique(addressBookEntries, label, (int)dsdbm_addressBookEntryRole_t.dsdbm_ADDRESS_BOOK_ENTRY_ROLE_NONE, -1))
                    {
                        addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].set_ValueLong(record, (int)dsdbm_addressBookEntryRole_t.dsdbm_ADDRESS_BOOK_ENTRY_ROLE_NONE);
                    }
                    else
                    {
                        entriesThatMakeRoleInvalid.Add(label);
                    }
                }

                if (entriesThatMakeRoleInvalid.Count > 0)
                {
                    messenger.ShowTodoList(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingEntriesRoleCouldNotBeResetDueToCausingDuplicateEntries, entriesThatMakeRoleInvalid);
                    return false; //we want the user to fix this before continuing to delete the role
                }
            }

            return true;
        }

        /// <summary>
        /// Copies role labels from the alpha-label reference into the virtual label field after a
        /// read; nothing is copied when there are no role records.
        /// </summary>
        public virtual void OnPostReadProcessing(Iprovider provider, LabelUtil labelUtil)
        {
            IdbItem roleIdItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];

            if (roleIdItem.RecordCount > 0)
            {
                labelUtil.CopyLabelsFromAlphaLabelItem(provider, roleIdItem, "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL", "DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF");
            }
        }

        /// <summary>
        /// Labels go back to the alpha-label item under the address book role type, then the usage
        /// flags are recomputed, so both are current before the write.
        /// </summary>
        public virtual void OnPreWriteProcessing(Iprovider provider, LabelUtil labelUtil, AddressBookEntry addressBookEntry)
        {
            IdbItem roleIdItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];
             
            labelUtil.CopyLabelsToAlphaLabelItem(provider, roleIdItem, "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL", "DSDBM_ADDRESS_BOOK_ROLE_LABEL_REF", dsdbm_alphaLabelType_t.DSDBM_ALT_ADDRESS_BOOK_ROLE);
            UpdateIsRoleUsedFields(provider, addressBookEntry);
        }

        /// <summary>
        /// For each role record, recomputes three usage values: a list with one enabled/disabled
        /// value per MPT network slot, plus single P25 conventional and analog FM values.
        /// </summary>
        internal virtual void UpdateIsRoleUsedFields(Iprovider provider, AddressBookEntry addressBookEntry)
        {
            IdbItem addressBookRoleItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];
            // MaxRecords, not RecordCount, sizes the list, so every possible MPT network slot gets
            // a value; MaxRecords 4 gives four entries such as ENABLED, DISABLED, DISABLED,
            // DISABLED, stored as their int values.
            int mptNetwork = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_MPT_NETWORKS].MaxRecords;
            foreach (int roleRecord in addressBookRoleItem.RecordNumbers)
            {
                int roleId = addressBookRoleItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_ID"].get_ValueLong(roleRecord);
                VLong mptRoleUsed = new VLong();
                // Adds mptNetwork zeros so that each index from 0 to mptNetwork-1 exists before
                // the loop assigns it.
                mptRoleUsed.AddRange(Enumerable.Repeat(0, mptNetwork));
                foreach (int mptNetworkRecord in Enumerable.Range(0, mptNetwork))
                {
                    dsdbm_enable_t network = addressBookEntry.IsRoleUsedByMptNetwork(provider, mptNetworkRecord, roleId) ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;
                    mptRoleUsed[mptNetworkRecord] = (int)network;
                }
                dsdbm_enable_t p25ConvRoleUsed = addressBookEntry.IsRoleUsedByP25(provider, roleId) ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;
                dsdbm_enable_t analogRoleUsed = addressBookEntry.IsRoleUsedByAnalog(provider, roleId) ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED;

                addressBookRoleItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_MPT_ROLE_USED"].set_ValueNumList(roleRecord, mptRoleUsed);
                addressBookRoleItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_P25_CONV_ROLE_USED"].set_ValueLong(roleRecord, (int)p25ConvRoleUsed);
                addressBookRoleItem.Fields["DSDBM_ADDRESS_BOOK_ROLE_ANALOG_FM_ROLE_USED"].set_ValueLong(roleRecord, (int)analogRoleUsed);
            }
        }

        /// <summary>
        /// Compares the source's role count with the destination's maximum, and equal counts pass.
        /// With 12 source roles and a maximum of 10, it shows the message with "10" and returns
        /// false.
        /// </summary>
        public virtual bool ValidateMaxAddressBookRolesAllowed(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger)
        {
            IdbItem item = sourceProvider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID];
            int maxAllowed = destProvider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID].MaxRecords;

            if (item.RecordCount > maxAllowed)
            {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AddressBookRolesMaxCountNotSupported, MsgBoxStyle.Exclamation, maxAllowed.ToString());
                return false;
            }
            return true;
        }
    }
}
