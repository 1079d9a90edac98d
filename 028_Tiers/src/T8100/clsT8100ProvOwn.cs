using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Tiers;
using Tiers.Types;
using ComVectorLib1;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
namespace Tiers.T8100
{
    public class clsT8100ProvOwn : IproviderOwner
    {

        Itier _tier;

        /// <summary>
        /// Backwards compatibility is not supported for this tier and always throws.
        /// </summary>
        public bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            throw new NotSupportedException();
        }

        public string GetBandDesc(Iprovider provider)
        {
            int BandValue;

            BandValue = (int)provider.get_Field("Band_t9k").get_ValueLong(1);
            // Keeps only the first two characters of the band's display text.
            return Strings.Left(mod9000BandLimits.GetBandLimitsByBandEnum(BandValue).Display, 2);
        }

        /// <summary>
        /// Updates combo items based on the UIID target.
        /// </summary>
        /// <param name="uiid">UIID of the target control.</param>
        /// <param name="recordNumber"> Record number for finding relevant control. </param>
        /// <param name="comboItems">List of combo items to update</param>
        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            return modComboItems.GetComboItemsByUIID(_tier, provider, uiid, recordNumber, comboItems);
        }

        /// <summary>
        /// Updates available combo items, based on the UIID target.
        /// </summary>
        /// <param name="uiid">UIID of the target control.</param>
        /// <param name="recordNumber"> Record number for finding relevant control. </param>
        /// <param name="comboItems">ComboItems to update</param>
        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {            
        }

        /// <summary>
        /// Gets table foreign key relationships by UIID
        /// </summary>
        /// <param name="uiid">UIID of the target control.</param>
        /// <param name="recordNumber">Record number for finding relevant control.</param>
        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            return null;
        }

        /// <summary>
        /// Uses the current provider's Band_t9k, so Initialize must run first or _tier is null.
        /// </summary>
        public void GetCurrentFrequencyRanges(ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
        {
            int band;

            band = (int)_tier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1);
            GetFrequencyRanges(ref band, ref rxMin, ref rxMax, ref txMin, ref txMax, ref divisor);
        }

        public void GetFrequencyRanges(ref int band, ref int rxMin, ref int rxMax, ref int txMin, ref int txMax, ref string divisor)
        {
            // Both receive and transmit ranges come from the same band minimum and maximum.
            var bands = mod9000BandLimits.GetBandLimitsByBandEnum(band).Clone();
            rxMin = bands.FreqMin;
            rxMax = bands.FreqMax;
            txMin = bands.FreqMin;
            txMax = bands.FreqMax;
            divisor = bands.Divisor;
        }


        /// <summary>
        /// Initialize the tier interface for this object
        /// </summary>
        /// <param name="tier">References the tier for that this exists for</param>
        public void Initialize(Itier tier, Itier delegateTier)
        {
            _tier = tier;
        }

        /// <summary>
        /// Checks to see if a record added to a grid has caused updates to tables
        /// </summary>
        /// <param name="gridId">Identifier for the grid</param>
        public bool PostAddProcessing(Iprovider provider, string gridId)
        {
            return modPostAddProcessing.CheckAddedRecord(_tier, provider, gridId);
        }

        /// <summary>
        /// Checks to see if a record inserted to a grid has caused updates to tables
        /// </summary>
        /// <param name="gridId">Identifier for the grid</param>
        /// <param name="recordNumber">Record number modified</param>
        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {
            return modPostAddProcessing.CheckInsertedRecord(provider, gridId, recordNumber);
        }

        /// <summary>
        /// Checks to see if a record deleted from grid has caused updates to tables
        /// </summary>
        /// <param name="gridId">Identifier for the grid</param>
        /// <param name="uiid">UIID of the control related to the grid which was deleted </param>
        /// <param name="deletedRecordNumber">The record number of the deleted record</param>
        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            return modPostDeleteProcessing.RecordDeleted(_tier, provider, gridId, uiid, deletedRecordNumber);
        }
               
        /// <summary>
        ///  Called post data read from radio
        /// </summary>
        /// <param name="tierName">Name of tier (bytes reverted back to tier name string)</param>
        public void PostReadProcessing(Iprovider provider, string tierName)
        {

        }

        /// <summary>
        /// Called post local validation, but prior to writing to radio
        /// </summary>
        /// <param name="tierName">Name of tier (flipped tierName would need to be created)</param>
        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            // Pads items 50 and 61 up to their minimum record count before the write.
            while (provider.Items[50].RecordCount < provider.Items[50].MinRecords)
            {
                provider.Items[50].AddRecord();
            }

            while (provider.Items[61].RecordCount < provider.Items[61].MinRecords)
            { 
                provider.Items[61].AddRecord();
            }

        }

        /// <summary>
        /// Permits the tier to perform augmented transforms on field data provided from the UI at runtime.
        /// </summary>
        /// <remarks>
        /// <para>Any transform implemented will NOT apply to values stored in the database, only in the input and 
        /// display values of a field.  A field that transforms while unfocused WILL transform the display value.</para>
        /// <para>Be aware of the provider which is provided on events.  Those associated with the Current provider will be 
        /// reflective of the data on display, whereas non-current providers may not be consistent with this structure.</para>
        /// <para>With any integer changes, take care to limit ``value`` to within the bounds of an Int32, and 
        /// ensure the target DB Item is able to accommodate any values that might result in this case.</para>
        /// <para>Some controls intercept valid keystrokes before they can perform transform operations, be sure to test 
        /// all controls utilizing this functionality thoroughly.</para>
        /// </remarks>
        /// <param name="field">Field currently being transformed</param>
        /// <param name="recordNumber">Record number for field</param>
        /// <returns>True if the result was handled, False if the caller should perform normal data handling.</returns>
        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            return modTransformFromUI.TransformFromUI(_tier, provider, field, recordNumber);
        }


        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            return modTransformToUI.TransformToUI(_tier, provider, field, recordNumber);
        }

        /// <summary>
        /// Description:Code to be run by tier for when a record is moved Down in the UI
        /// </summary>
        /// <param name="gridId">id for grid being accessed</param>
        /// <param name="currentRow">current record position</param>
        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
        }

        /// <summary>
        /// Description:Code to be run by tier for when a record is moved Up in the UI
        /// </summary>
        /// <param name="gridId">id for grid being accessed</param>
        /// <param name="currentRow">current record position</param>
        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
        }
    }
}
