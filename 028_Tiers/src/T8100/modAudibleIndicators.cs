/*
 * Keeps each network's six call-alert settings in item 21 in step with a block of six call-alert
 * records in item 51, and pads item 1118 up to its minimum record count. Each Get or Set method
 * first grows item 51 through CreateCallAlertRecords so the network's block exists. It then walks
 * indications 1 to 6, maps each one to a record number with CalculateCallAlertRecordNumber and
 * copies a duration or type value in one direction. It also rewrites the matching pointer field
 * with the zero-based record index. The three field-name arrays are shared lookup tables, indexed
 * by the same indication number.
 */
using System.Linq;
using System.Windows.Forms;

using Microsoft.VisualBasic;

using ComVectorLib1;

using Types;

namespace Tiers.T8100
{
    static class modAudibleIndicators
    {
        /// <summary>
        /// Size of each network's block in item 51; both the record-number formula and the padding
        /// in CreateCallAlertRecords depend on it, so changing it moves every alert record.
        /// </summary>
        private const int NumberOfCallAlertsPerNetwork = 6;

        /// <summary>
        /// Pointer fields on the network record, one per indication; slot 0 is null so indices 1 to
        /// 6 line up with the loop counter, and the order must match the other two arrays.
        /// </summary>
        private static readonly string[] _alertPointerFieldNames = new string[]
        {
            null,
            "21.Ind1CallAlertPtr",
            "21.Ind2CallAlertPtr",
            "21.GroupCallAlertPtr",
            "21.AllCallAlertPtr",
            "21.PriorityCallAlertPtr",
            "21.EmergencyCallAlertPtr"
        };

        /// <summary>
        /// Alert type fields of the network record, in the same indication order as the pointer
        /// array; only GetAlertType and SetAlertType read it.
        /// </summary>
        private static readonly string[] _alertTypeFieldNames = new string[]
        {
            null,
            "21.Sequence1AlertType",
            "21.Sequence2AlertType",
            "21.GroupCallAlertType",
            "21.AllCallAlertType",
            "21.PriorityCallAlertType",
            "21.EmergencyCallAlertType"
        }; 

        /// <summary>
        /// Duration fields of the network record, in the same indication order, read only by
        /// GetAlertDuration and SetAlertDuration.
        /// </summary>
        private static readonly string[] _alertDurationFieldNames = new string[]
        {
            null,
            "21.SelcallIndivCallAlertDuration1",
            "21.SelcallIndivCallAlertDuration2",
            "21.SelcallGroupCallAlertDuration",
            "21.SelcallSuperGroupCallAlertDuration",
            "21.SelcallPriorityCallAlertDuration",
            "21.SelcallEmergencyCallAlertDuration"
        };

        /// <summary>
        /// Adds blank records one at a time until the item holds MinRecords; when the count already
        /// meets the minimum nothing is added, and surplus records are not removed.
        /// </summary>
        public static void GenerateRecCallAudInd(Iprovider provider)
        {
            IdbItem objItem = provider.Items[1118];
            while (objItem.RecordCount < objItem.MinRecords)
            {
                objItem.AddRecord();
            }
        }

        /// <summary>
        /// Maps a one-based network record and a one-based indication to a one-based record in item
        /// 51; for example network 2, indication 3 gives (2 - 1) * 6 + 3 = 9, so network 2 owns
        /// records 7 to 12.
        /// </summary>
        static int CalculateCallAlertRecordNumber(int networkRecordNumber, int callAlertRecordNumber)
        {
            return ((networkRecordNumber - 1) * NumberOfCallAlertsPerNetwork) + callAlertRecordNumber;
        }

        /// <summary>
        /// Copies the item 51 durations into the network's six duration fields so the network
        /// record reflects its block; the block is created first so every read stays within the
        /// record count.
        /// </summary>
        public static void GetAlertDuration(Iprovider provider, int recordNumber)
        {
            int iCallAlertRecNumber = 0;
            string pointerFieldName = string.Empty;
            string durationFieldName = string.Empty;

            CreateCallAlertRecords(provider, recordNumber);

            for (int indicationIndex = 1; indicationIndex <= NumberOfCallAlertsPerNetwork; indicationIndex++)
            {
                pointerFieldName = _alertPointerFieldNames[indicationIndex];
                durationFieldName = _alertDurationFieldNames[indicationIndex];
                iCallAlertRecNumber = CalculateCallAlertRecordNumber(recordNumber, indicationIndex);

                // Example: For network 1 and call alert sequence 1, copy value from call alert 1 to SelcallIndivCallAlertDuration1
                provider.get_Field(durationFieldName).set_ValueLong(recordNumber,
                    provider.Items[51].Fields["CallAlertInternalDuration"].get_ValueLong(iCallAlertRecNumber));

                // Example: For network 1 and call alert sequence 1, point Ind1CallAlertPtr at call alert 1
                provider.get_Field(pointerFieldName).set_ValueLong(recordNumber,
                    iCallAlertRecNumber - 1);
            }
        }

        /// <summary>
        /// Reverse direction of GetAlertDuration: the network's six duration fields are written
        /// into its block in item 51.
        /// </summary>
        public static void SetAlertDuration(Iprovider provider, int recordNumber)
        {
            int iCallAlertRecNumber = 0;
            string pointerFieldName = string.Empty;
            string durationFieldName = string.Empty;

            CreateCallAlertRecords(provider, recordNumber);

            for (int indicationIndex = 1; indicationIndex <= NumberOfCallAlertsPerNetwork; indicationIndex++)
            {
                pointerFieldName = _alertPointerFieldNames[indicationIndex];
                durationFieldName = _alertDurationFieldNames[indicationIndex];
                iCallAlertRecNumber = CalculateCallAlertRecordNumber(recordNumber, indicationIndex);

                // Copy value from the network's alert duration field to CallAlert
                provider.Items[51].Fields["CallAlertInternalDuration"].set_ValueLong(iCallAlertRecNumber,
                    provider.get_Field(durationFieldName).get_ValueLong(recordNumber));

                // Pointers are rewritten here too, storing the zero-based index (8 for record 9)
                // exactly as GetAlertDuration does, so they hold the block's indices whichever
                // direction ran last.
                provider.get_Field(pointerFieldName).set_ValueLong(recordNumber,
                    iCallAlertRecNumber - 1);                
            }
        }

        /// <summary>
        /// Same walk as GetAlertDuration, but copies CallAlertType from item 51 into the sequence
        /// and call type fields.
        /// </summary>
        public static void GetAlertType(Iprovider provider, int recordNumber)
        {
            int iCallAlertRecNumber = 0;
            string pointerFieldName = string.Empty;
            string typeFieldName = string.Empty;

            CreateCallAlertRecords(provider, recordNumber);

            for (int indicationIndex = 1; indicationIndex <= NumberOfCallAlertsPerNetwork; indicationIndex++)
            {
                pointerFieldName = _alertPointerFieldNames[indicationIndex];
                typeFieldName = _alertTypeFieldNames[indicationIndex];
                iCallAlertRecNumber = CalculateCallAlertRecordNumber(recordNumber, indicationIndex);

                // Example: For network 1 and call alert sequence 1, copy value from alert type 1 to Sequence1AlertType
                provider.get_Field(typeFieldName).set_ValueLong(recordNumber,
                    provider.Items[51].Fields["CallAlertType"].get_ValueLong(iCallAlertRecNumber));

                // Example: For network 1 and call alert sequence 1, point Ind1CallAlertPtr at call alert 1
                provider.get_Field(pointerFieldName).set_ValueLong(recordNumber, 
                    iCallAlertRecNumber - 1);                             
            }
        }

        /// <summary>
        /// Writes the network's six type fields into CallAlertType of its block in item 51,
        /// mirroring SetAlertDuration.
        /// </summary>
        public static void SetAlertType(Iprovider provider, int recordNumber)
        {
            int iCallAlertRecNumber = 0;
            string pointerFieldName = string.Empty;
            string typeFieldName = string.Empty;

            CreateCallAlertRecords(provider, recordNumber);

            for (int indicationIndex = 1; indicationIndex <= NumberOfCallAlertsPerNetwork; indicationIndex++)
            {
                pointerFieldName = _alertPointerFieldNames[indicationIndex];
                typeFieldName = _alertTypeFieldNames[indicationIndex];
                iCallAlertRecNumber = CalculateCallAlertRecordNumber(recordNumber, indicationIndex);

                // Copy value from Sequence1AlertType to CallAlert
                provider.Items[51].Fields["CallAlertType"].set_ValueLong(iCallAlertRecNumber,
                    provider.get_Field(typeFieldName).get_ValueLong(recordNumber));

                // Zero-based record index, the same value GetAlertType writes.
                provider.get_Field(pointerFieldName).set_ValueLong(recordNumber,
                    iCallAlertRecNumber - 1);
            }
        }

        /// <summary>
        /// Pads item 51 so it holds at least recordNumber * 6 records, covering every block up to
        /// and including this network; for network 2 with 7 existing records the counter runs from
        /// 8 to 12 and adds 5. When enough records already exist the loop does not run.
        /// </summary>
        private static void CreateCallAlertRecords(Iprovider provider, int recordNumber)
        {
            IdbItem objCallsItem = provider.Items[51];

            for (int i = (recordNumber * NumberOfCallAlertsPerNetwork), iRecordCounter = objCallsItem.RecordCount + 1; iRecordCounter <= i; iRecordCounter++)
            {
                objCallsItem.AddRecord();
            }
        }
    }
}
