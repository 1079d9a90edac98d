/*
 * Declares the hooks a provider owner supplies around a provider. They cover
 * backwards-compatibility conversion from a source provider to a destination provider, processing
 * after read and before write, and processing after a record is added, inserted or deleted in a
 * grid. They also cover value transforms between a field and the UI for one record. The owner also
 * supplies combo items, foreign-key relationships, a band description and frequency ranges, and is
 * initialized with a tier and a delegate tier.
 */
using System.Collections.Generic;
using Garteno.XpaPublicInterface;

namespace Types
{
    public interface IproviderOwner
    {
        bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall);
        void PostReadProcessing(Iprovider provider, string tierName);
        void PreWriteProcessing(Iprovider provider, string tierName);

        bool PostAddProcessing(Iprovider provider, string gridId);

        bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber);

        bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber);

        /// <summary>
        /// comboItems is a list passed in by the caller, so entries an implementation adds to it
        /// are seen by the caller.
        /// </summary>
        bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems);
        void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems);

        IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber);

        bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber);

        bool TransformToUI(Iprovider provider, IdbField field, int recordNumber);

        /// <summary>
        /// Every output is a ref parameter, so the caller passes variables that the owner may
        /// overwrite.
        /// </summary>
        void GetFrequencyRanges(ref int band, ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor);

        string GetBandDesc(Iprovider provider);

        void Initialize(Itier tier, Itier delegateTier);
        void GetCurrentFrequencyRanges(ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor);
        void MoveRecordUpByGridId(string gridId, int currentRow);

        void MoveRecordDownByGridId(string gridId, int currentRow);
    }
}
