/*
 * Base logic for a list of profiles kept in one provider item, each with an id, a label held in an
 * alpha label item, and a navigator pointer to the current profile. Other items refer to a profile
 * through the ForeignKeys list, which derived classes fill. Each entry names an id field holding
 * the profile id and a pointer field that is rewritten before a write. After a read, the pointer
 * is set to the first profile and labels are loaded. Before a write, profiles are sorted by id,
 * labels are saved and every pointer field is set to the profile's zero-based position.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Types;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public abstract class ProfileBase
    {
        protected LabelUtil LabelUtil { get; private set; }
        /// <summary>
        /// Filled by derived constructors, and each entry's IdField must be unique, because
        /// IsAnyProfileAssigned uses SingleOrDefault, which throws on a second match.
        /// </summary>
        protected IList<ProfileForeignKey> ForeignKeys { get; private set; }

        // Abstract
        protected abstract String NavigatorUiid { get; }
        protected abstract dsdbm_items_main ProfileItem { get; }
        protected abstract String ProfileIdUiid { get; }
        protected abstract String ProfileLabelUiid { get; }
        protected abstract String ProfileLabelPointerUiid { get; }
        protected abstract dsdbm_alphaLabelType_t ProfileLabelType { get; }
        protected abstract String CannotDeleteProfileMessage { get; }
        
        public ProfileBase(LabelUtil labelUtil)
        {
            LabelUtil = labelUtil;
            ForeignKeys = new List<ProfileForeignKey>();
        }

        public virtual Int32 GetCurrentProfileId(Iprovider provider)
        {
            // The navigator value is the record number of the current profile, read from the
            // single current-profiles record.
            Int32 pointerIndex = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_PROFILES_RECORD][NavigatorUiid].get_ValueLong();
            return provider.Items[(int)ProfileItem][ProfileIdUiid].get_ValueLong(pointerIndex);
        }

        public virtual bool ProfileExists(Iprovider provider)
        {
            return provider.Items[(int)ProfileItem].RecordCount > 0;
        }

        /// <summary>
        /// True if any record in any present foreign item holds this profile's id. Items missing
        /// from the provider are skipped.
        /// </summary>
        public virtual bool IsProfileAssigned(Iprovider provider, Int32 profileRecordNumber)
        {
            Int32 profileId = provider.Items[(int)ProfileItem][ProfileIdUiid].get_ValueLong(profileRecordNumber);

            foreach (var foreignKey in ForeignKeys)
            {
                if (!provider.Items.Exists((int)foreignKey.Item))
                {
                    continue;
                }

                IdbItem item = provider.Items[(int)foreignKey.Item];
                if (item.RecordNumbers.Any(r => IsProfileAssigned(item, foreignKey.IdField, r, profileId)))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// A stored id of 0 means no profile, so this returns true for any non-zero value. It
        /// returns false when uiid matches no foreign key or that item is absent.
        /// </summary>
        public virtual bool IsAnyProfileAssigned(Iprovider provider, string uiid, Int32 foreignRecordNumber)
        {
            var foreignKey = ForeignKeys.SingleOrDefault(f => f.IdField == uiid);
            return foreignKey != null &&
                provider.Items.Exists((int)foreignKey.Item) &&
                !IsProfileAssigned(provider.Items[(int)foreignKey.Item], foreignKey.IdField, foreignRecordNumber, 0);
        }

        private bool IsProfileAssigned(IdbItem item, string uiid, Int32 foreignRecordNumber, Int32 profileId)
        {
            return item.Fields[uiid].get_ValueLong(foreignRecordNumber) == profileId;
        }

        /// <summary>
        /// RecordCount is used as the record number, so this must run after the new profile record
        /// has been appended. It returns the new id, not the record number.
        /// </summary>
        public virtual Int32 PostAddProfile(Iprovider provider)
        {
            IdbItem profileItem = provider.Items[(int)ProfileItem];

            Int32 dataAcquisitionIndex = profileItem.RecordCount;
            Int32 id = profileItem.Fields[ProfileIdUiid].GetNextAvailableId(dataAcquisitionIndex);
            profileItem.Fields[ProfileIdUiid].set_ValueLong(dataAcquisitionIndex, id);

            String label = LabelUtil.GetNewLabel(
                dataAcquisitionIndex,
                profileItem,
                String.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, id),
                ProfileLabelUiid,
                TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_,
                TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_,
                id);

            profileItem.Fields[ProfileLabelUiid].set_ValueString(dataAcquisitionIndex, label);

            return id;
        }

        /// <summary>
        /// Only refuses when another item references the profile, and then shows
        /// CannotDeleteProfileMessage.
        /// </summary>
        public virtual bool ValidateDeleteProfile(Iprovider provider, ITransMessage messenger, Int32 recordNumber)
        {
            if (IsProfileAssigned(provider, recordNumber))
            {
                messenger.MsgBox(CannotDeleteProfileMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Always returns true; it only lets derived classes reload the view for whichever profile
        /// is now current.
        /// </summary>
        public virtual bool PostDeleteProfile(Iprovider provider, ITransMessage messenger)
        {
            OnCurrentProfileChanged(provider, messenger);
            return true;
        }

        public virtual void OnCurrentProfileChanged(Iprovider provider, ITransMessage messenger)
        {
            // do nothing in base
        }

        public virtual void PostReadProcessing(Iprovider provider, ITransMessage messenger)
        {
            // do nothing if profile not present
            if (!provider.Items.Exists((int)ProfileItem))
            {
                return;
            }

            // if at least 1 profile exists, set pointer to 1 and load profile data into virtual UI fields
            if (provider.Items[(int)ProfileItem].RecordCount > 0)
            {
                // Record numbers start at 1, so this points the navigator at the first profile
                // before the derived view is loaded.
                provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_PROFILES_RECORD][NavigatorUiid].set_ValueLong(1, 1);
                OnCurrentProfileChanged(provider, messenger);

                LabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[(int)ProfileItem], ProfileLabelUiid, ProfileLabelPointerUiid);
            }
        }

        public virtual void PreWriteProcessing(Iprovider provider)
        {
            // do nothing if profile not present
            if (!provider.Items.Exists((int)ProfileItem))
            {
                return;
            }

            // Sorting comes before the label copy and the position map, so both follow the final
            // id order.
            provider.Items[(int)ProfileItem].SortValuesByField(ProfileIdUiid);

            LabelUtil.CopyLabelsToAlphaLabelItem(
                provider,
                provider.Items[(int)ProfileItem],
                ProfileLabelUiid,
                ProfileLabelPointerUiid,
                ProfileLabelType);

            // add a foreign key mapping for each profile
            var profileIdToFkLookup = new Dictionary<Int32, Int32>();
            // Maps each profile id to its zero-based position, e.g. ids 3 and 7 at records 1 and 2
            // give {3:0, 7:1}.
            IdbItem profileRecord = provider.Items[(int)ProfileItem];
            foreach (var recordNumber in profileRecord.RecordNumbers)
            {
                Int32 profileId = profileRecord[ProfileIdUiid].get_ValueLong(recordNumber);
                // Profile ids must be unique, because Dictionary.Add throws on a repeated key.
                profileIdToFkLookup.Add(profileId, recordNumber - 1);
            }

            // set the correct foreign key for each referencing record
            foreach (var foreignKey in ForeignKeys)
            {
                if (provider.Items.Exists((int)foreignKey.Item))
                {
                    IdbItem foreignItem = provider.Items[(int)foreignKey.Item];

                    foreach (var recordNumber in foreignItem.RecordNumbers)
                    {
                        Int32 profileId = foreignItem[foreignKey.IdField].get_ValueLong(recordNumber);
                        Int32 foreignKeyId;
                        // An id not in the map, such as 0, leaves foreignKeyId at its default of
                        // 0.
                        profileIdToFkLookup.TryGetValue(profileId, out foreignKeyId);
                        foreignItem[foreignKey.PointerField].set_ValueLong(recordNumber, foreignKeyId);
                    }
                }
            }
        }
    }
}
