/*
 * Scans every MPT config record's call queuing field and rejects the conversion when any record
 * holds the value 4. In that case it shows one exclamation message and returns false.
 */
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Types;
using TerminalSupportSoftwareResources.Properties;


namespace Tiers.T8200
{
    class clsCallQueuing
    {
        public bool Database41To40CallQueuingChanges(Itier objTier, Iprovider dest)
        {
            IdbField currentTxDual = dest.Items[(int)dsdbm_items_main.dsdbm_item_mpt_config].Fields["DSDBM_MPT_CALL_QUEUING"];
            int db41EntryFormat = 0;
            int numRecs = 0;
            bool rc = true;

            // Field value should not be set to not exist (4) for db40 target
            db41EntryFormat = 4;   
            numRecs = currentTxDual.RecordCount;

            // Stops at the first matching record, so the message appears at most once. With zero
            // records the loop does not run and the result stays true.
            for (int i = 1; i <= numRecs; i++)
            {
                if (currentTxDual.get_ValueLong(i) == db41EntryFormat)
                {
                    objTier.Messenger.MsgBox(Resources.ThisRadioDatabaseVersionDoesNotSupportTheDisabledOptionForCallQueuing,
                    Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    rc = false;
                    break;
                }
            }

            return rc;
        }

    }
}
