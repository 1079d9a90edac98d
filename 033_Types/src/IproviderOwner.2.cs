/*
 * Declares the hooks a tier's provider owner supplies: backwards compatibility between two
 * providers, processing after a read and before a write, checks after record add, insert and
 * delete, combo item lists, value transforms to and from the UI, relationships, band data and
 * frequency ranges. Most hooks take the Iprovider they act on.
 */
namespace Types
{
    using System.Collections.Generic;

    public interface IproviderOwner
    {
        bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall);

        void PostReadProcessing(Iprovider provider, string tierName);

        void PreWriteProcessing(Iprovider provider, string tierName);

        bool PostAddProcessing(Iprovider provider, string gridId);

        bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber);

        bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber);

        bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems);

        void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems);

        IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber);

        bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber);

        bool TransformToUI(Iprovider provider, IdbField field, int recordNumber);

        /// <summary>
        /// The band, all four range limits and the divisor come back through ref parameters, so
        /// callers must pass assigned variables.
        /// </summary>
        void GetFrequencyRanges(ref int band, ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor);

        string GetBandDesc(Iprovider provider);

        void Initialize(Itier tier, Itier delegateTier);

        /// <summary>
        /// Returns the same ranges and divisor as GetFrequencyRanges, but without the band
        /// argument.
        /// </summary>
        void GetCurrentFrequencyRanges(ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor);

        void MoveRecordUpByGridId(string gridId, int currentRow);

        void MoveRecordDownByGridId(string gridId, int currentRow);
    }
}
