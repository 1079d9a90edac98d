/*
 * Resolves the eight columns of the tone setup table at construction, handing them to the row
 * class as field handles that it indexes by record number.
 */
using Types;

namespace Garteno.DataSchema.Torso {
public class DSDBM_DTMF_PATCH_TONE_SETUP : DataSchemaItem<DSDBM_DTMF_PATCH_TONE_SETUPRow> {

	public readonly IdbField  DSDBM_DTMF_PATCH_STANDARD_TONE_PERIOD;
	public readonly IdbField  DSDBM_DTMF_PATCH_SPECIAL_TONE_PERIOD;
	public readonly IdbField  DSDBM_DTMF_PATCH_INTERTONE_GAP_PERIOD;
	public readonly IdbField  DSDBM_DTMF_PATCH_LEAD_IN_DELAY;
	public readonly IdbField  DSDBM_DTMF_PATCH_FIRST_TONE_PERIOD_MULTIPLIER;
	public readonly IdbField  DSDBM_DTMF_PATCH_LEAD_OUT_DELAY;
	public readonly IdbField  DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME;
	public readonly IdbField  DSDBM_DTMFPATCH_TONES_NETWORK_ID;

	/// <summary>
	/// Most handles are looked up under "DTMFPatchTones..." strings that differ from the member
	/// names, so the member names cannot be used to locate the stored columns.
	/// </summary>
	public DSDBM_DTMF_PATCH_TONE_SETUP(IdbPartition partition) : base (72, partition) {
		DSDBM_DTMF_PATCH_STANDARD_TONE_PERIOD = GetField ("DTMFPatchTonesStandardTonePeriod");
		DSDBM_DTMF_PATCH_SPECIAL_TONE_PERIOD = GetField ("DTMFPatchTonesSpecialTonePeriod");
		DSDBM_DTMF_PATCH_INTERTONE_GAP_PERIOD = GetField ("DTMFPatchTonesIntertoneGapPeriod");
		DSDBM_DTMF_PATCH_LEAD_IN_DELAY = GetField ("DTMFPatchTonesLeadInDelay");
		DSDBM_DTMF_PATCH_FIRST_TONE_PERIOD_MULTIPLIER = GetField ("DTMFPatchTonesFirstTonePeriodMultiplier");
		DSDBM_DTMF_PATCH_LEAD_OUT_DELAY = GetField ("DTMFPatchTonesLeadOutDelay");
		// This lookup alone uses a string equal to its member name, unlike its neighbours.
		DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME = GetField ("DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME");
		DSDBM_DTMFPATCH_TONES_NETWORK_ID = GetField ("DTMFPatchTonesNetworkID");
  }
}
}
