/*
 * Declares handles for the eight fields of a tone setup table. The constructor passes 63 and the
 * partition to the base and then resolves each handle by name with GetField.
 */
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DTMF_NETWORK_TONE_SETUP : DataSchemaItem<DSDBM_DTMF_NETWORK_TONE_SETUPRow>
	{
		public readonly IdbField DSDBM_DTMF_NETWORK_STANDARD_TONE_PERIOD;
		public readonly IdbField DSDBM_DTMF_NETWORK_SPECIAL_TONE_PERIOD;
		public readonly IdbField DSDBM_DTMF_NETWORK_INTERTONE_GAP_PERIOD;
		public readonly IdbField DSDBM_DTMF_NETWORK_LEAD_IN_DELAY;
		public readonly IdbField DSDBM_DTMF_NETWORK_FIRST_TONE_PERIOD_MULTIPLIER;
		public readonly IdbField DSDBM_DTMF_NETWORK_LEAD_OUT_DELAY;
		public readonly IdbField DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME;
		public readonly IdbField DSDBM_DTMF_TONE_NETWORK_ID;
		public DSDBM_DTMF_NETWORK_TONE_SETUP(IdbPartition partition) : base(63, partition)
		{
			DSDBM_DTMF_NETWORK_STANDARD_TONE_PERIOD =  GetField("DTMFStandardTonePeriod");
			DSDBM_DTMF_NETWORK_SPECIAL_TONE_PERIOD =  GetField("DTMFSpecialTonePeriod");
			DSDBM_DTMF_NETWORK_INTERTONE_GAP_PERIOD =  GetField("DTMFIntertoneGap");
			DSDBM_DTMF_NETWORK_LEAD_IN_DELAY =  GetField("DTMFLeadInDelay");
			DSDBM_DTMF_NETWORK_FIRST_TONE_PERIOD_MULTIPLIER =  GetField("DTMFFirstTonePeriodMultiplier");
			DSDBM_DTMF_NETWORK_LEAD_OUT_DELAY =  GetField("DTMFLeadOutDelay");
			// The last two lookups use their own member names as keys, while the six above use
			// other names. Renaming a member therefore never changes which field it binds to; only
			// the string does.
			DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME =  GetField("DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME");
			DSDBM_DTMF_TONE_NETWORK_ID =  GetField("DSDBM_DTMF_TONE_NETWORK_ID");
		}
	}

}
