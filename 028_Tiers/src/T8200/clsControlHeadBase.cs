/*
 * Copies item data between a provider's head partition and its torso partition, in both
 * directions. The single-provider overloads pass the same provider as both source and destination
 * to the two-provider overloads. The UI preferences helpers call those overloads with the UI prefs
 * item. Copying from the head uses CopyNonDefaultsToItem, and copying to the head uses
 * CopyToItemOverwrite.
 */
using Garteno.CalibrationParametersReader;
using Garteno.DataSchema;
using Garteno.DataSchema.Head;
using Garteno.DataSchema.Torso;
using Types;

namespace Tiers.T8200
{
    public class clsControlHeadBase
    {
        #region Public methods
        //This method resets the "ResetBacklightWithIncomingCalls" for the new blank item
        public void ResetBacklightWithIncomingCalls(IdbPartition headPartition)
        {
            // Resets the incoming-calls backlight field in the head's UI preferences item by
            // calling ResetToDefault with the argument 1.
            headPartition.Items[(int)dsdbm_items_head.DSDBM_ITEM_UI_PREFS].Fields["DSDBM_BACKLIGHT_WITH_INCOMING_CALLS"].ResetToDefault(1);
        }

        public void MapUIPrefsToControlHead(Iprovider provider)
        {
            this.MapItemToControlHead(provider, dsdbm_items_main.DSDBM_ITEM_UI_PREFS);
        }

        public void MapUIPrefsFromControlHead(Iprovider provider)
        {
            this.MapItemFromControlHead(provider, dsdbm_items_head.DSDBM_ITEM_UI_PREFS);
        }

        public virtual void MapItemFromControlHead(Iprovider provider, dsdbm_items_head headItemNumber, dsdbm_items_main torsoItemNumber = 0, bool emptyItem = false)
        {
            // This overload passes its own emptyItem argument through to the two-provider overload.
            this.MapItemFromControlHead(provider, provider, headItemNumber, torsoItemNumber, emptyItem);
        }

        public virtual void MapItemFromControlHead(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_head headItemNumber, dsdbm_items_main torsoItemNumber = 0, bool emptyItem = false)
        {
            IdbPartition targetPartition = destProvider.TorsoPartition;
            IdbPartition item = sourceProvider.HeadPartition;

            if (torsoItemNumber == 0)
            {
                // A torso item number of 0 means none was given, so the head item's numeric value
                // is cast and used as the torso item number.
                torsoItemNumber = (dsdbm_items_main)headItemNumber;
            }

            // If the source provider has no head partition, nothing is copied and the torso item
            // stays unchanged.
            if (item != null)
            {
                IdbItem sourceItem = item.Items[(int)headItemNumber];
                IdbItem targetItem = targetPartition.Items[(int)torsoItemNumber];
                // With emptyItem set, the target is emptied before the copy, so it holds only what
                // the copy writes into it.
                if (emptyItem)
                {
                    targetItem.EmptyItem(true);
                }
                sourceItem.CopyNonDefaultsToItem(targetItem);
            }
        }

        public virtual void MapItemToControlHead(Iprovider provider, dsdbm_items_main torsoItemNumber, dsdbm_items_head headItemNumber = 0, bool emptyItem = false)
        {
            this.MapItemToControlHead(provider, provider, torsoItemNumber, headItemNumber, emptyItem);
        }

        public virtual void MapItemToControlHead(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_main torsoItemNumber, dsdbm_items_head headItemNumber = 0, bool emptyItem = false)
        {
            IdbPartition sourcePartition = sourceProvider.TorsoPartition;

            IdbPartition headPartition = destProvider.HeadPartition;

            if (headItemNumber == 0)
            {
                // As in the reverse direction, a head item number of 0 reuses the torso item's
                // numeric value.
                headItemNumber = (dsdbm_items_head)torsoItemNumber;
            }

            // If the destination has no head partition, the method does nothing, so the torso
            // partition is not read.
            if (headPartition != null)
            {
                IdbItem sourceItem = sourcePartition.Items[(int)torsoItemNumber];
                IdbItem targetItem = headPartition.Items[(int)headItemNumber];
                if (emptyItem)
                {
                    targetItem.EmptyItem(true);
                }
                sourceItem.CopyToItemOverwrite(targetItem);
            }
        }

        #endregion


    }
}
