/*
 * Base class for a raw and a virtual item that share an id field. Subclasses name the two items
 * and the field. Each copy direction moves only the records whose id field equals activeId.
 */
using Garteno.DataSchema;
using Types;

namespace Tiers.TxDmr
{
    public abstract class ItemPair
    {
        public abstract dsdbm_items_main RawItemNumber { get; }
        public abstract dsdbm_items_main VirtualItemNumber { get; }
        public abstract string IdField { get; }

        public virtual void CopyRawToVirtual(Iprovider provider, int activeId)
        {
            var virtualItem = IPartitionExtensions.Items(provider)[VirtualItemNumber];
            var rawItem = IPartitionExtensions.Items(provider)[RawItemNumber];

            // The virtual item is emptied completely, so after the copy it holds only the records
            // for activeId.
            virtualItem.EmptyItem();

            rawItem.CopyToItemByFilterLong(virtualItem, IdField, activeId);
        }

        public virtual void CopyVirtualToRaw(Iprovider provider, int activeId)
        {
            var virtualItem = IPartitionExtensions.Items(provider)[VirtualItemNumber];
            var rawItem = IPartitionExtensions.Items(provider)[RawItemNumber];

            // Only raw records matching activeId are removed first, so records for other ids
            // remain and the copied-back records replace the old ones.
            rawItem.EmptyItemByFilterLong(IdField, activeId);

            virtualItem.CopyToItemByFilterLong(rawItem, IdField, activeId);
        }
    }
}
