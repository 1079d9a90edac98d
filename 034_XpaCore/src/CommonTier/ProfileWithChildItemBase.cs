/*
 * Adds child records to a profile. The real child item keeps every profile's records, tagged by
 * profile id, while a virtual item holds only the current profile's records for the grid.
 * OnCurrentProfileChanged fills the virtual item from the real one, and FormValidation writes it
 * back. Callers must flush with FormValidation before reading real child data that the user may
 * have edited.
 */
using System;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    public abstract class ProfileWithChildItemBase : ProfileBase
    {
        // Abstract
        protected abstract dsdbm_items_main ProfileChildItem { get; }
        protected abstract dsdbm_items_main ProfileChildItemVirtual { get; }
        protected abstract String ProfileChildIdUiid { get; }
        protected abstract String ProfileChildGridField { get; }

        public ProfileWithChildItemBase(LabelUtil labelUtil)
            : base(labelUtil)
        {
        }

        public override bool ValidateDeleteProfile(Iprovider provider, ITransMessage messenger, Int32 recordNumber)
        {
            if (!base.ValidateDeleteProfile(provider,  messenger, recordNumber))
            {
                return false;
            }

            // The profile is known to be deletable, so its child records are removed here, before
            // the profile record itself goes.
            Int32 profileId = provider.Items[(int)ProfileItem][ProfileIdUiid].get_ValueLong(recordNumber);

            // delete child records
            provider.Items[(int)ProfileChildItem].EmptyItemByFilterLong(ProfileChildIdUiid, profileId);
            return true;
        }

        public virtual void FormValidation(Iprovider provider)
        {
            // Move virtual input configuration records to real input configuration
            IdbItem profileChildItem = provider.Items[(int)ProfileChildItem];
            IdbItem profileChildItemVirtual = provider.Items[(int)ProfileChildItemVirtual];

            // Drops the current profile's real child records and then copies in the virtual ones,
            // so edits replace the old records rather than being added to them.
            profileChildItem.EmptyItemByFilterLong(ProfileChildIdUiid, GetCurrentProfileId(provider));
            profileChildItemVirtual.CopyToItem(profileChildItem);
        }

        public override void OnCurrentProfileChanged(Iprovider provider, ITransMessage messenger)
        {
            IdbItem profileChildItem = provider.Items[(int)ProfileChildItem];
            IdbItem profileChildItemVirtual = provider.Items[(int)ProfileChildItemVirtual];

            // Populate virtual input configuration fields with child item records based on current profile
            profileChildItemVirtual.EmptyItem();
            profileChildItem.CopyToItemByFilterLong(profileChildItemVirtual, ProfileChildIdUiid, GetCurrentProfileId(provider));

            RefreshChildGrid(messenger);
        }

        public virtual void RefreshChildGrid(ITransMessage messenger)
        {
            // Ask Ihmi to refresh its grid
            messenger.RefreshGridByUIID(ProfileChildGridField);
        }

        public override void PreWriteProcessing(Iprovider provider)
        {
            base.PreWriteProcessing(provider);

            if (provider.Items.Exists((int)ProfileChildItem))
            {
                // Orders child records by profile id, then by grid field, so each profile's
                // records are grouped together when written.
                provider.Items[(int)ProfileChildItem].SortValuesByField(ProfileChildIdUiid, ProfileChildGridField);
            }
        }
    }
}
