using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Typed view of one record in the DSDBM_PTT table. It holds three parallel sets of settings,
	/// one per PTT input, told apart by the suffix _1, _2 or _3. Each property reads or writes its
	/// column only at this row's RecordNumber, so two row objects with the same RecordNumber see
	/// the same stored values.
	/// </summary>
	public class DSDBM_PTTRow : Row<DSDBM_PTT>
	{
		/// <summary>PTT Monitor Activation Mode</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Manual Operation,One Second HangTime,Never Activates</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public pscvtr_pttMonitorActivationMode_t DSDBM_PTTMONITOR_1
		{
			// The column holds a plain integer and the cast does not check it. A stored number
			// with no matching pscvtr_pttMonitorActivationMode_t member comes back as an unnamed
			// enum value, not as an exception, so callers that switch on it need a default branch.
			get { return (pscvtr_pttMonitorActivationMode_t)Parent.DSDBM_PTTMONITOR_1.get_ValueLongUnsafe(RecordNumber); }
			// The enum is written as its underlying integer. Nothing here limits it to the three
			// listed modes, so any value cast into the enum is stored as given.
			set { Parent.DSDBM_PTTMONITOR_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>DE-Key After PTT Monitor activation</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Don't De-Key,De-Key,De-Key If Additional PTT Is Pressed</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_DEKEY_AFTER_PTTMONITOR_1
		{
			// Same integer storage as the monitor mode. The value is read back through
			// dsdbm_enable_t at this row's RecordNumber, whatever number is stored.
			get { return (dsdbm_enable_t)Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_1.get_ValueLongUnsafe(RecordNumber); }
			// The setter writes (int)value straight through. Keep it paired with the matching
			// getter on the same Parent column, or a value written for input 1 could be read back
			// from another input.
			set { Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>In Call Setup mode, PTT press is allowed to start a private or group call.</summary>
		/// <range>Not Allowed, Brief, Allowed</range>
		/// <default>D</default>
		/// <versions>T9000.26.01.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTPRESS_CALL_SETUP_1
		{
			// Read through dsdbm_enable_t like the other options. Any stored number, including
			// ones outside the listed range, is returned cast and unchecked.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTPRESS_CALL_SETUP_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRESS_CALL_SETUP_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>When T9000 is in Call Setup mode, and PTT does not cause a Private or Group call to be setup, this setting determines whether to De-Key or to Drop the call.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Never,In-Call,Rejected,All(Both of above)</range>
		/// <default>L</default>
		/// <versions>T9000.26.00.00.000</versions>
		public pscvtr_pttCallSetupDeKeyOption_t DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1
		{
			// pscvtr_pttCallSetupDeKeyOption_t has four listed choices, per the comment above. The
			// getter returns whatever integer is stored, cast to that enum.
			get { return (pscvtr_pttCallSetupDeKeyOption_t)Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited while an emergency is in progress preventing Tx.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EMERGENCY_1
		{
			// The No/Yes options for input 1 are stored as integers, with 0 as the default text
			// says. Reading a freshly defaulted row therefore gives the dsdbm_enable_t member
			// whose value is 0.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting the option to Yes will cause the transmitter to be inhibited while the microphone is nuked.</summary>
		/// <range>No, Yes</range>
		/// <defaulttext>No (0)</defaulttext>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1
		{
			// Each inhibit source has its own column per input. Changing the mic-on-hook inhibit
			// for input 1 leaves inputs 2 and 3 untouched.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited by the external control in GPIO Board.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_1
		{
			// External-control inhibit for input 1 only. It is stored independently of the
			// emergency and mic-on-hook inhibits above.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>PTT Status Reflect Option if it is Yes, PTT Key Status with Tx Pattern Enabled and RF Transmission Should Be Reflected.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTSTATE_IS_REFLECTED_1
		{
			// Input 1's reflect flag. The cast mirrors the setter, so a written member reads back
			// as the same member.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTSTATE_IS_REFLECTED_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTSTATE_IS_REFLECTED_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the pressing of PTT, when PTT is inhibited, to indicate to the user that the transmitter is inhibited.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_1
		{
			// Only the stored integer is read here. Whether the user is told about the inhibit is
			// decided by whatever consumes this value, not by this accessor.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}


		/// <summary>Configure PTT 1 as Radio PTT, Foot Torso or "Both". Normally a PTT61 should be Foot and a PTT Torso should be Torso.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Radio,Foot,Tail,Remote,Accessory Control,FORCE TX,None</range>
		/// <default>B</default>
		/// <versions>T9000.26.01.00.000</versions>
		public pscvtr_pttTxType_t DSDBM_PTTTRANSMISSION_TYPE_1
		{
			// Seven transmission types are listed. The enum-to-int mapping comes from
			// pscvtr_pttTxType_t, so reordering that enum would change the meaning of values
			// already stored.
			get { return (pscvtr_pttTxType_t)Parent.DSDBM_PTTTRANSMISSION_TYPE_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTTRANSMISSION_TYPE_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting PTT to emergency will cause all few other sources of PTT, like accessory control, emergency, CAN control, to be ignored. Such PTT activations will not preempt the emergency Tx.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Normal,Emergency</range>
		/// <default>N</default>
		/// <versions>T9000.26.01.00.000</versions>
		public pscvtr_pttPriority_t DSDBM_PTTPRIORITY_1
		{
			// The comment above says emergency priority makes other PTT sources be ignored. The
			// MPT single-press comment further down requires input 1's priority to be 0 (normal)
			// for that feature, and nothing here enforces that pairing.
			get { return (pscvtr_pttPriority_t)Parent.DSDBM_PTTPRIORITY_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRIORITY_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Associates a microphone with a PTT instance. One PTT can be assigned to one mic</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Front microphone,Rear microphone,PTT61 right microphone,PTT61 left microphone,PTT61 second right microphone (only for PTT61 2RT),PTT61 second left microphone (only for PTT61 2RT),Remote microphone</range>
		/// <default>A</default>
		/// <versions>T9000.26.01.00.000</versions>
		public cpcmac_micIdentity_t DSDBM_MIC_SELECT_1
		{
			// Microphone assignment for input 1, stored as the cpcmac_micIdentity_t integer. The
			// documented default letter differs from input 2's, so the inputs do not share one
			// default microphone.
			get { return (cpcmac_micIdentity_t)Parent.DSDBM_MIC_SELECT_1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MIC_SELECT_1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Add 500ms PTT polite button between impolite button so that user can press PTT polite to cut off current impolite transmission. Also make it possible for PTT61 adding impolite PTT by pressing PTT button repeatly within 500ms  for two times, pressing three times will be normal transmission.  Impolite PTT61 button will not drop current group conversation.</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public int DSDBM_PTT_IMPOLITE_ON_2_CLICKS1
		{
			// Typed as int rather than an enum. The getter returns the raw stored number, so
			// values other than 0 and 1 pass through unchanged.
			get { return Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS1.get_ValueLongUnsafe(RecordNumber); }
			// Any int is accepted and written. The documented range is Disabled/Enabled, so
			// callers should pass only 0 or 1.
			set { Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS1.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>0   = Disabled 1    = if DSTD402_CALL_TYPE is selected to single, then The PTT call to single call; if DSTD402_CALL_TYPE is selected to fleet map call, then the call is fleet map call, plus DSDBM_PTTPRIORITY_1 must be 0 (normal)</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_MPT_SINGLE_PRESS_PTT_CALL1
		{
			// Read as dsdbm_enable_t. When enabled, the call type follows DSTD402_CALL_TYPE, per
			// the comment above.
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>PTT Monitor Activation Mode</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Manual Operation,One Second HangTime,Never Activates</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public pscvtr_pttMonitorActivationMode_t DSDBM_PTTMONITOR_2
		{
			// Input 2's monitor mode, independent of input 1. The same unchecked cast applies.
			get { return (pscvtr_pttMonitorActivationMode_t)Parent.DSDBM_PTTMONITOR_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTMONITOR_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>DE-Key After PTT Monitor activation</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Don't De-Key,De-Key,De-Key If Additional PTT Is Pressed</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_DEKEY_AFTER_PTTMONITOR_2
		{
			// Input 2's de-key setting. An out-of-range stored number still comes back cast rather
			// than rejected.
			get { return (dsdbm_enable_t)Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>In Call Setup mode, PTT press is allowed to start a private or group call.</summary>
		/// <range>Not Allowed, Brief, Allowed</range>
		/// <default>D</default>
		/// <versions>T9000.26.01.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTPRESS_CALL_SETUP_2
		{
			// Input 2's call-setup permission, stored as an integer in its own column.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTPRESS_CALL_SETUP_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRESS_CALL_SETUP_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>When T9000 is in Call Setup mode, and PTT does not cause a Private or Group call to be setup, this setting determines whether to De-Key or to Drop the call.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Never,In-Call,Rejected,All(Both of above)</range>
		/// <default>L</default>
		/// <versions>T9000.26.00.00.000</versions>
		public pscvtr_pttCallSetupDeKeyOption_t DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2
		{
			// Input 2's de-key-on-call-setup option, with the same four documented choices as
			// input 1.
			get { return (pscvtr_pttCallSetupDeKeyOption_t)Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited while an emergency is in progress preventing Tx.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EMERGENCY_2
		{
			// Emergency inhibit for input 2. Its stored default is 0, as the default text says.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting the option to Yes will cause the transmitter to be inhibited while the microphone is nuked.</summary>
		/// <range>No, Yes</range>
		/// <defaulttext>No (0)</defaulttext>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2
		{
			// Mic-on-hook inhibit for input 2, separate from input 1's column.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited by the external control in GPIO Board.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_2
		{
			// External-control inhibit for input 2.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>PTT Status Reflect Option if it is Yes, PTT Key Status with Tx Pattern Enabled and RF Transmission Should Be Reflected.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTSTATE_IS_REFLECTED_2
		{
			// PTT state reflection for input 2.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTSTATE_IS_REFLECTED_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTSTATE_IS_REFLECTED_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the pressing of PTT, when PTT is inhibited, to indicate to the user that the transmitter is inhibited.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_2
		{
			// Inhibit indication for input 2.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}


		/// <summary>Configure PTT 2 as Radio PTT, Foot Torso or "Both". Normally a PTT61 should be Foot and a PTT Torso should be Torso.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Radio,Foot,Tail,Remote,Accessory Control,FORCE TX,None</range>
		/// <default>B</default>
		/// <versions>T9000.26.01.00.000</versions>
		public pscvtr_pttTxType_t DSDBM_PTTTRANSMISSION_TYPE_2
		{
			// Input 2's transmission type. The same enum ordering dependency applies as for input
			// 1.
			get { return (pscvtr_pttTxType_t)Parent.DSDBM_PTTTRANSMISSION_TYPE_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTTRANSMISSION_TYPE_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting PTT to emergency will cause all few other sources of PTT, like accessory control, emergency, CAN control, to be ignored. Such PTT activations will not preempt the emergency Tx.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Normal,Emergency</range>
		/// <default>N</default>
		/// <versions>T9000.26.01.00.000</versions>
		public pscvtr_pttPriority_t DSDBM_PTTPRIORITY_2
		{
			// Input 2's priority, stored independently of the other inputs' priorities.
			get { return (pscvtr_pttPriority_t)Parent.DSDBM_PTTPRIORITY_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRIORITY_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Associates a microphone with a PTT instance. One PTT can be assigned to one mic</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Front microphone,Rear microphone,PTT61 right microphone,PTT61 left microphone,PTT61 second right microphone (only for PTT61 2RT),PTT61 second left microphone (only for PTT61 2RT),Remote microphone</range>
		/// <default>B</default>
		/// <versions>T9000.26.01.00.000</versions>
		public cpcmac_micIdentity_t DSDBM_MIC_SELECT_2
		{
			// Input 2's microphone. The comment above says one PTT can be assigned to one mic, but
			// assigning the same microphone to two inputs is not rejected here.
			get { return (cpcmac_micIdentity_t)Parent.DSDBM_MIC_SELECT_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MIC_SELECT_2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Add 500ms PTT polite button between impolite button so that user can press PTT polite to cut off current impolite transmission. Also make it possible for PTT61 adding impolite PTT by pressing PTT button repeatly within 500ms  for two times, pressing three times will be normal transmission.  Impolite PTT61 button will not drop current group conversation.</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public int DSDBM_PTT_IMPOLITE_ON_2_CLICKS2
		{
			// Raw int for input 2's two-click impolite option. Nothing limits it to 0 or 1.
			get { return Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS2.get_ValueLongUnsafe(RecordNumber); }
			// The value is written unchanged. Callers should keep it to 0 or 1.
			set { Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS2.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>0   = Disabled 1    = if DSTD402_CALL_TYPE is selected to single, then The PTT call to single call; if DSTD402_CALL_TYPE is selected to fleet map call, then the call is fleet map call, plus DSDBM_PTTPRIORITY_1 must be 0 (normal)</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_MPT_SINGLE_PRESS_PTT_CALL2
		{
			// The comment above still names DSDBM_PTTPRIORITY_1. The code itself ties no priority
			// to this input's flag.
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>PTT Monitor Activation Mode</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Manual Operation,One Second HangTime,Never Activates</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public pscvtr_pttMonitorActivationMode_t DSDBM_PTTMONITOR_3
		{
			// Input 3's monitor mode, read with the same unchecked cast.
			get { return (pscvtr_pttMonitorActivationMode_t)Parent.DSDBM_PTTMONITOR_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTMONITOR_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>DE-Key After PTT Monitor activation</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Don't De-Key,De-Key,De-Key If Additional PTT Is Pressed</range>
		/// <default>L</default>
		/// <versions>M6221.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_DEKEY_AFTER_PTTMONITOR_3
		{
			// Input 3's de-key after monitor activation.
			get { return (dsdbm_enable_t)Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DEKEY_AFTER_PTTMONITOR_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>In Call Setup mode, PTT press is allowed to start a private or group call.</summary>
		/// <range>Not Allowed, Brief, Allowed</range>
		/// <default>D</default>
		/// <versions>T9000.26.01.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTPRESS_CALL_SETUP_3
		{
			// Input 3's call-setup PTT permission.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTPRESS_CALL_SETUP_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRESS_CALL_SETUP_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>When T9000 is in Call Setup mode, and PTT does not cause a Private or Group call to be setup, this setting determines whether to De-Key or to Drop the call.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Never,In-Call,Rejected,All(Both of above)</range>
		/// <default>L</default>
		/// <versions>T9000.26.00.00.000</versions>
		public pscvtr_pttCallSetupDeKeyOption_t DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3
		{
			// Input 3's de-key option for call setup.
			get { return (pscvtr_pttCallSetupDeKeyOption_t)Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited while an emergency is in progress preventing Tx.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EMERGENCY_3
		{
			// Emergency inhibit for input 3.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EMERGENCY_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting the option to Yes will cause the transmitter to be inhibited while the microphone is nuked.</summary>
		/// <range>No, Yes</range>
		/// <defaulttext>No (0)</defaulttext>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3
		{
			// Mic-on-hook inhibit for input 3.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the transmitter to be inhibited by the external control in GPIO Board.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_3
		{
			// External-control inhibit for input 3.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>PTT Status Reflect Option if it is Yes, PTT Key Status with Tx Pattern Enabled and RF Transmission Should Be Reflected.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTSTATE_IS_REFLECTED_3
		{
			// State reflection for input 3.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTSTATE_IS_REFLECTED_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTSTATE_IS_REFLECTED_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>This option allows the pressing of PTT, when PTT is inhibited, to indicate to the user that the transmitter is inhibited.</summary>
		/// <defaulttext>No (0)</defaulttext>
		/// <range>No, Yes</range>
		/// <versions>T9000.20.00.00.000</versions>
		public dsdbm_enable_t DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_3
		{
			// Inhibit indication for input 3.
			get { return (dsdbm_enable_t)Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}


		/// <summary>Configure PTT 3 as Radio PTT, Foot Torso or "Both". Normally a PTT61 should be Foot and a PTT Torso should be Torso.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Radio,Foot,Tail,Remote,Accessory Control,FORCE TX,None</range>
		/// <defaulttext>None (6)</defaulttext>
		/// <versions>T9000.26.00.00.000</versions>
		public pscvtr_pttTxType_t DSDBM_PTTTRANSMISSION_TYPE_3
		{
			// Input 3's documented default is None (6), unlike inputs 1 and 2. A defaulted row
			// therefore reads back as the pscvtr_pttTxType_t member with value 6.
			get { return (pscvtr_pttTxType_t)Parent.DSDBM_PTTTRANSMISSION_TYPE_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTTRANSMISSION_TYPE_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Setting PTT to emergency will cause all few other sources of PTT, like accessory control, emergency, CAN control, to be ignored. Such PTT activations will not preempt the emergency Tx.</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Normal,Emergency</range>
		/// <default>N</default>
		/// <versions>T9000.26.01.00.000</versions>
		public pscvtr_pttPriority_t DSDBM_PTTPRIORITY_3
		{
			// Input 3's priority.
			get { return (pscvtr_pttPriority_t)Parent.DSDBM_PTTPRIORITY_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTTPRIORITY_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Associates a microphone with a PTT instance. One PTT can be assigned to one mic</summary>
		/// <unit>Enumerated Value</unit>
		/// <range>Front microphone,Rear microphone,PTT61 right microphone,PTT61 left microphone,PTT61 second right microphone (only for PTT61 2RT),PTT61 second left microphone (only for PTT61 2RT),Remote microphone</range>
		/// <defaulttext>Front microphone (0)</defaulttext>
		/// <versions>T9000.26.00.00.000</versions>
		public cpcmac_micIdentity_t DSDBM_MIC_SELECT_3
		{
			// Input 3's documented default is Front microphone (0), so a defaulted row reads back
			// the member with value 0.
			get { return (cpcmac_micIdentity_t)Parent.DSDBM_MIC_SELECT_3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MIC_SELECT_3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>Add 500ms PTT polite button between impolite button so that user can press PTT polite to cut off current impolite transmission. Also make it possible for PTT61 adding impolite PTT by pressing PTT button repeatly within 500ms  for two times, pressing three times will be normal transmission.  Impolite PTT61 button will not drop current group conversation.</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public int DSDBM_PTT_IMPOLITE_ON_2_CLICKS3
		{
			// Raw int for input 3's two-click option. There is no range check.
			get { return Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTT_IMPOLITE_ON_2_CLICKS3.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>0   = Disabled 1    = if DSTD402_CALL_TYPE is selected to single, then The PTT call to single call; if DSTD402_CALL_TYPE is selected to fleet map call, then the call is fleet map call, plus DSDBM_PTTPRIORITY_1 must be 0 (normal)</summary>
		/// <defaulttext>Disabled (0)</defaulttext>
		/// <range>Disabled,Enabled</range>
		/// <versions>T9000.21.02.00.000</versions>
		public dsdbm_enable_t DSDBM_MPT_SINGLE_PRESS_PTT_CALL3
		{
			// Input 3's MPT single-press flag.
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_SINGLE_PRESS_PTT_CALL3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Takes no arguments and does no setup. Parent and RecordNumber come from the Row base
		/// class, and every accessor above depends on them.
		/// </summary>
		public DSDBM_PTTRow()
			: base()
		{
		}
	}
}
