/*
 * Decides whether a configuration control, named by a string ID, should be enabled, based on the
 * values of other fields in the tier's current provider. The single method first rejects record 0.
 * It then reads the current selcall, network and channel numbers from record 1 of three provider
 * fields. Next it upper-cases the ID and switches to a rule for that ID. Most rules compare one or
 * two fields, taken either from the caller's record or from the current network record, against
 * small constants. A few rules look up a channel's network record, check an item's field list, or
 * ask modvalProgIO whether an action is assigned. IDs with no rule come back enabled.
 */
#define debug_expressions

#pragma warning disable 109

using System;

using Microsoft.VisualBasic;

using Garteno.DataSchema;

using TerminalSupportSoftwareResources.Properties;

using Types;

using XpaCore;

namespace Tiers.T8100
{
	/// <summary>
	/// Static container with no fields. Its one method reaches data only through the Itier
	/// argument, so separate calls share no state.
	/// </summary>
	static class modvalT8100FieldEnabled
	{
		/// <summary>
		/// Returns true when the control named by uiid should be enabled for record recordNumber,
		/// which defaults to 1. Matching ignores case because uiid is upper-cased with the
		/// invariant culture. That upper-casing happens after the three provider reads, so a null
		/// uiid throws only after the provider has been touched.
		/// </summary>
		public static bool GetEnabledStateByUIID(Itier tier, String uiid, int recordNumber = 1)
		{
			// Starts false for the record-0 exit below; for every other call it is replaced by
			// true before the switch runs.
			bool returnValue = false;
			int currNetworkNumber = 0;
			int selcallNumber = 0;
			int currChanNumber = 0;
			int NetworkRecordNum = 0;
			// Record 0 is treated as "no record": the method returns disabled without reading tier
			// or provider at all.
			if(recordNumber == 0)
			{
				return false;
			}

			// This is the result for any uiid the switch does not name. A new control that needs a
			// condition must get its own case, otherwise it stays always enabled.
			returnValue = true;
			// The provider is fetched once, and every rule below reads from this same instance.
			Iprovider provider = tier.CurrentProvider;
			// These three reads happen on every call, whatever the uiid, and each comes from
			// record 1 of its field. The (int) cast narrows the stored long. selcallNumber is used
			// only by the tone-set rule and currChanNumber only by the channel SIBT rule.
			// currNetworkNumber picks the record for most network-level rules.
			selcallNumber = (int)provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
			currNetworkNumber = (int)provider.get_Field("CurrentNetworkNr").get_ValueLong(1);
			currChanNumber = (int)provider.get_Field("CurrentChannelNr").get_ValueLong(1);


			// Rules index fields by either recordNumber (the caller's record) or currNetworkNumber
			// (the current network). Some cases mix the two, so one condition can compare fields
			// taken from different records.
			switch(uiid.ToUpperInvariant())
			{
				case "THIRDTONERESET_T9K":
					// This is an inequality test: any InvalidCallReset_t9k value other than 1,
					// including 0, enables the control.
					returnValue = provider.get_Field("InvalidCallReset_t9k").get_ValueLong(recordNumber) != 1;
					break;
				case "SDMENCODECALLERIDENABLED":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED":
					returnValue = provider.get_Field("CCDISDMOutputEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "SIGNALLINGONPTTPRESS_T9K":
				case "SIGNALLINGONPTTRELEASE_T9K":
					// The non-short-circuit `|` reads SignallingType three times on the current
					// network. Types 1, 2 and 4 enable; for example, type 3 gives false.
					returnValue = provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 1 | provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 2 | provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 4;
					break;
				case "TONEBLANKINGTIMER":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "DATATHSDMODEMENABLED":
					returnValue = provider.get_Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "THSDLEADOUTDELAY":
					// Always disabled, whatever the data.
					returnValue = false;
					break;
				case "THSDFORWARDERRORCORRECTION":
				case "THSDLEADINDELAY":
					// Both THSD modem options follow the modem flag of the caller's record; only
					// the value 1 enables.
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "SCANTYPE_T9K":
				case "SCANTXCHANNELSELECT_T9K":
				case "SUBAUDSCANNONPRIORITY_T9K":
					// Group type 0 enables these scan settings. Group type 1 instead enables the
					// voting settings further down, so the two sets never apply to the same record
					// at once.
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "STOPSCANONPTT_T9K":
					// When GroupType_t9k is 0, the result is whether OffHookScan_t9k equals 1. For
					// any other group type the result is false, and OffHookScan_t9k is not read.
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0 ? provider.get_Field("OffHookScan_t9k").get_ValueLong(recordNumber) == 1 : false;
					break;
				case "SCANGROUPDISPLAYINDICATOR_T9K":
					// `&` evaluates both comparisons even when the first is already false, so
					// ScanType_t9k is always read here.
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0 & provider.get_Field("ScanType_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "SCANDEFAULTTXCHANNEL_T9K":
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "PRIORITYSCAN_T9K":
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "REVOTEONPTTRELEASE":
				case "VOTEWITHSIGNALLING":
				case "GROUPVOTINGLEADINDELAY_T9K":
				case "REVOTEINTERVAL_T9K":
				case "GROUPVOTE":
					returnValue = provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "RXDECODEONEENABLED_T9K":
				case "RXDECODETWOENABLED_T9K":
				case "GROUPCALLDECODE_T9K":
				case "REPEATERACCESSTONEINDEX_T9K":
				case "LEAD-IN-TONEINDEX_T9K":
				case "REPEATERBURSTINDEX_T9K":
				case "CALLERIDBURSTINDEX_T9K":
				case "TXCALLBURSTINDEX_T9K":
				case "STATUSBURSTINDEX_T9K":
					// The network record is derived from the channel number in CurrentChannelNr
					// record 1, not from recordNumber. These decode and burst controls therefore
					// follow the current channel's network and enable only for SignallingType 1.
					NetworkRecordNum = modPhoenixCommon.GetChannelNetworkRecordNr(tier.CurrentProvider, (int)provider.get_Field("CurrentChannelNr").get_ValueLong(1));
					returnValue = provider.get_Field("SignallingType").get_ValueLong(NetworkRecordNum) == 1;
					break;
				case "DTMFPRESETCALLSEQUENCE":
					// Unlike the case above, recordNumber itself is passed to
					// GetChannelNetworkRecordNr as the channel number. SignallingType 2 on that
					// network enables.
					NetworkRecordNum = modPhoenixCommon.GetChannelNetworkRecordNr(tier.CurrentProvider, recordNumber);
					returnValue = provider.get_Field("SignallingType").get_ValueLong(NetworkRecordNum) == 2;
					break;
				case "DATATMBAUDRATE":
					// The terminal-modem data options all follow DataOptionsEnabled of the
					// caller's record, where 1 enables.
					returnValue = provider.get_Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DATATMFLOWCONTROL":
					returnValue = provider.get_Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DATAIGNOREESC":
					returnValue = provider.get_Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DSDBM_DATA_UART_WRITE_DELAY":
					returnValue = provider.get_Field("DataOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DATAHSDBAUDRATE":
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DATAHSDFLOWCONTROL":
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DATATHSDLAYER2ENABLED":
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "MICSELECT1_T9K":
					// Each of the three PTT inputs has three dependent controls, enabled when its
					// transmission type is non-zero. The digit in the uiid selects
					// PTTTransmissionType1, 2 or 3.
					returnValue = provider.get_Field("PTTTransmissionType1_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTPRIORITY1_T9K":
					returnValue = provider.get_Field("PTTTransmissionType1_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTINHIBITEDBYMICONHOOK1_T9K":
					returnValue = provider.get_Field("PTTTransmissionType1_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "MICSELECT2_T9K":
					returnValue = provider.get_Field("PTTTransmissionType2_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTPRIORITY2_T9K":
					returnValue = provider.get_Field("PTTTransmissionType2_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTINHIBITEDBYMICONHOOK2_T9K":
					returnValue = provider.get_Field("PTTTransmissionType2_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "MICSELECT3_T9K":
					returnValue = provider.get_Field("PTTTransmissionType3_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTPRIORITY3_T9K":
					returnValue = provider.get_Field("PTTTransmissionType3_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "PTTINHIBITEDBYMICONHOOK3_T9K":
					returnValue = provider.get_Field("PTTTransmissionType3_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "TXINHIBIT_T9K":
					// RxFreq_t9k is read as text and converted by CommonGlobals.CDblLocal.
					// Transmit inhibit is enabled when the converted value is non-zero.
					returnValue = CommonGlobals.CDblLocal(provider.get_Field("RxFreq_t9k").get_ValueString(recordNumber)) != 0;
					break;
				case "MONITORCALLRECEIVED_T9K":
					// signalingmode is declared in this section and reused by the next case
					// without var. Both sections sit in the one switch-block scope, and each case
					// assigns the variable before reading it.
					var signalingmode = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(recordNumber);
					// SignallingType comes from recordNumber, but the two monitor flags come from
					// currNetworkNumber. The type must be SelCall or eSTARTONE, and at least one
					// monitor flag must equal 1.
					returnValue = (signalingmode == cpcvnw_networkType_t.SelCall | signalingmode == cpcvnw_networkType_t.eSTARTONE)
						&
						(provider.get_Field("RxSeqOneMonitorOn").get_ValueLong(currNetworkNumber) == 1 | provider.get_Field("RxSeqTwoMonitorOn").get_ValueLong(currNetworkNumber) == 1);
					break;
				case "MONITORONCALLACK_T9K":
					 signalingmode = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(recordNumber);
					// Narrower than the previous case: only SelCall enables, and eSTARTONE gives
					// false.
					returnValue = signalingmode == cpcvnw_networkType_t.SelCall;
					break;
				case "EXPECTACK":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "NOACKRETRYNUMBER":
					// Both acknowledgement settings depend on ExpectAck of the current network,
					// which the EXPECTACK case above itself enables only for SignallingType 1.
					returnValue = provider.get_Field("ExpectAck").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "WAITFORACKTIME":
					returnValue = provider.get_Field("ExpectAck").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "NETWORKTONEBLANKING":
					// Enabled when ToneBlankingTimer on the current network is 1. That field is
					// governed by the TONEBLANKINGTIMER rule earlier.
					returnValue = provider.get_Field("ToneBlankingTimer").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "TONEBLANKINGDEACTIVATIONTIMER":
					returnValue = provider.get_Field("ToneBlankingTimer").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "NETWORKPREEMPHASISESIGNALLING_T9K":
					var signallingType = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(recordNumber);
					returnValue = (signallingType == cpcvnw_networkType_t.SelCall || signallingType == cpcvnw_networkType_t.eSTARTONE);
					break;
				case "SELCALLRMRACKNOWLEDGE":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "SELCALLRMRALERT":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "SELCALLRMRCALLCLEAR":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "EMCYCLINGALERTTONE":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DEFERREDCALLING_T9K":
					returnValue = false;
					break;
				case "SUPPRESSPTTPRESSWHENBUSY_T9K":
					// The field is looked up by the prefixed name shown, at the current network
					// record. Any non-zero value enables.
					returnValue = provider.get_Field("21.SignallingOnPTTPress").get_ValueLong(currNetworkNumber) != 0;
					break;
				case "NETWORKSIGNALLINGID":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) != 0;
					break;
				case "SUBAUDVALIDATE_T9K":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 1 | provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 3;
					break;
				case "DATASDMWAITFORACK":
					// These SDM rules read record 1 regardless of recordNumber. Both flags must
					// equal 1, and both are read because `&` does not short-circuit.
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1 & provider.get_Field("TextSDMAutoAckReception").get_ValueLong(1) == 1;
					break;
				case "AUTOACKTYPE":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "AUTOACKDELAY":
					returnValue = provider.get_Field("SignallingType").get_ValueLong(recordNumber) == 1;
					break;
				case "DATASDMAUTOACKDELAY":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1 & provider.get_Field("TextSDMAutoAckTransmission").get_ValueLong(1) == 1;
					break;
				case "SECURITYPIN1":
				case "SECURITYPIN2":
				case "SECURITYPIN3":
					// All three PIN fields share one global flag in record 1, so the PINs are
					// enabled or disabled together.
					returnValue = provider.get_Field("SecurityLockOnPowerUp").get_ValueLong(1) == 1;
					break;
				case "TXLOCKOUTTIMER":
				case "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL":
					// Any non-zero transmit duration timer on the current network enables both the
					// lockout timer and the post-timeout warning interval.
					returnValue = provider.get_Field("TxDurationTimer").get_ValueLong(currNetworkNumber) != 0;
					break;
				case "RTBPHASESHIFT":
					returnValue = provider.get_Field("ReverseToneBurstDuration_t9k").get_ValueLong(currNetworkNumber) != 0;
					break;
				case "TRAILINGANI_T9K":
					returnValue = provider.get_Field("AutoOverBeep").get_ValueLong(currNetworkNumber) == 0;
					break;
				case "SCANINCLCURRENTCHAN_T9K":
					// Scan types 1, 2 and 3 enable. Type 0, or any value above 3, disables.
					returnValue = provider.get_Field("ScanType_t9k").get_ValueLong(recordNumber) == 1 | provider.get_Field("ScanType_t9k").get_ValueLong(recordNumber) == 2 | provider.get_Field("ScanType_t9k").get_ValueLong(recordNumber) == 3;
					break;
				case "SCANPRESETTXCHANNEL_T9K":
					// Requires a default transmit channel value of 0 and group type 0 on the same
					// record.
					returnValue = provider.get_Field("ScanDefaultTxChannel_t9k").get_ValueLong(recordNumber) == 0 & provider.get_Field("GroupType_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "PRIORITY1CHANNEL_T9K":
				case "DUALPRIORITYSCAN_T9K":
				case "NUISANCEDELETEPRIORITY1CHANNELS":
				case "DELETEPRIORITYCHANNELS_T9K":
					// The stored long is cast to the priority option enum. CURRENT or SCANINC
					// enables; every other option disables.
					var priorityscanOption = (cpcvgr_priorityChannelOption_t)provider.get_Field("PriorityScan_t9k").get_ValueLong(recordNumber);
					returnValue = priorityscanOption == cpcvgr_priorityChannelOption_t.CURRENT ? true : priorityscanOption == cpcvgr_priorityChannelOption_t.SCANINC ? true : false;
					break;
				case "NUISANCEDELETEPRIORITY2CHANNELS":
				case "PRIORITY2CHANNEL_T9K":
					// DualPriorityScan_t9k values 1 or 3 enable. The field is read a second time
					// only when the first test fails.
					returnValue = provider.get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == 1 ? true : provider.get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) == 3 ? true : false;
					break;
				case "SUBAUDSCANPRIORITY_T9K":
				case "CAPTUREDCHANPRISAMPLETIME_T9K":
				case "NONCAPTUREDCHANPRISAMPLETIME_T9K":
					returnValue = provider.get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) != 0 | provider.get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) != 0;
					break;
				case "BUSYPRIORITYSAMPLETIME_T9K":
					// The parentheses are needed because `&` binds tighter than `|` on bools.
					// Without them, the SubaudScanPriority_t9k test would apply only to the
					// dual-priority field.
					returnValue = (provider.get_Field("PriorityScan_t9k").get_ValueLong(recordNumber) != 0 | provider.get_Field("DualPriorityScan_t9k").get_ValueLong(recordNumber) != 0) & provider.get_Field("SubaudScanPriority_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "BASEDONTONESET":
				case "CUSTOMFREQUENCIES0":
				case "CUSTOMFREQUENCIES1":
				case "CUSTOMFREQUENCIES2":
				case "CUSTOMFREQUENCIES3":
				case "CUSTOMFREQUENCIES4":
				case "CUSTOMFREQUENCIES5":
				case "CUSTOMFREQUENCIES6":
				case "CUSTOMFREQUENCIES7":
				case "CUSTOMFREQUENCIES8":
				case "CUSTOMFREQUENCIES9":
				case "CUSTOMFREQUENCIESA":
				case "CUSTOMFREQUENCIESB":
				case "CUSTOMFREQUENCIESC":
				case "CUSTOMFREQUENCIESD":
				case "CUSTOMFREQUENCIESE":
				case "CUSTOMFREQUENCIESF":
				case "GROUPTONE":
				case "REPEATTONE":
					// All custom-frequency and group/repeat tone controls follow TONESET at the
					// current selcall record. Only the value 9 enables; every other tone set
					// disables them all.
					returnValue = provider.get_Field("TONESET").get_ValueLong(selcallNumber) == 9;
					break;
				case "DSDBM_NETWORK_MAX_CYCLING_TIME":
					returnValue = false;
					break;
				case "EMCALLOUTTYPE":
					// The emergency flag must be 1 on the caller's record. The network type is
					// then read through provider.Items[21].Fields rather than get_Field, also at
					// recordNumber. Monitor or eSTARTONE disables; every other type enables.
					if (provider.get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1)
					{
						cpcvnw_networkType_t netType = (cpcvnw_networkType_t)provider.Items[21].Fields["SignallingType"].get_ValueLong(recordNumber);
						if (netType == cpcvnw_networkType_t.Monitor || netType == cpcvnw_networkType_t.eSTARTONE)
						{
							returnValue = false;
						}
						else
						{
							returnValue = true;
						}
					}
					else
					{
						returnValue = false;
					}
					break;
				case "EMCALLOUTNUMBER":
					// Same shape as the callout-type rule, but EmCalloutType must also equal 2.
					// Here the network type is compared as the raw numbers 0 and 3.
					if (provider.get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1 & provider.get_Field("EmCalloutType").get_ValueLong(recordNumber) == 2)
					{
						int networkType = (int)provider.Items[21].Fields["SignallingType"].get_ValueLong(recordNumber);
						if (networkType == 0 || networkType == 3)
						{
							returnValue = false;
						}
						else
						{
							returnValue = true;
						}
					}
					else
					{
						returnValue = false;
					}
					break;
				case "EMCALLOUTREPEATINTERVAL":
					returnValue = false;
					// EmergencyEnabled is read at currNetworkNumber while the other fields use
					// recordNumber. Callout type 1 enables. Type 2 enables only when
					// EmCalloutNumber exceeds 1, so 1 gives false and 2 gives true. Any other type
					// keeps the false set above.
					if (provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1)
					{
						int networkType = (int)provider.Items[21].Fields["SignallingType"].get_ValueLong(recordNumber);
						if (networkType == 0 || networkType == 3)
						{
							returnValue = false;
						}
						else
						{
							switch ((int)provider.get_Field("EmCalloutType").get_ValueLong(recordNumber))
							{
								case 1:
									returnValue = true;
									break;
								case 2:
									returnValue = provider.get_Field("EmCalloutNumber").get_ValueLong(recordNumber) > 1;
									break;
							}
						}
					}
					break;
				case "EMCYCLINGNUMBER":
					// Cycling type must be exactly 2 and emergency must be enabled, both on the
					// current network.
					returnValue = provider.get_Field("EmCyclingType").get_ValueLong(currNetworkNumber) == 2 & provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "EMCYCLINGRXTIME":
				case "EMCYCLINGTXTIME":
					// Any non-zero cycling type enables the receive and transmit times, which is
					// broader than the exact-2 test used for the cycling number.
					returnValue = provider.get_Field("EmCyclingType").get_ValueLong(currNetworkNumber) != 0 & provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "EMCYCLINGTYPE":
					// The manual-response field is read only if item 21 contains it. If present,
					// emergency must be 1 and manual response 0; if absent, only EmergencyEnabled
					// decides.
					if (provider.Items[21].Fields.Exists("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"))
					{
						returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1 & provider.get_Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").get_ValueLong(currNetworkNumber) == 0;
					}
					else
					{
						returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					}
					break;
				case "EMCYTXBEGINTONEFREQ":
				case "EMCYTXENDTONEFREQ":
				case "EMCYTXBEGINTONEDURATION":
				case "EMCYTXENDTONEDURATION":
					// Only a 0 in either field disables. Any other values enable, so
					// EmergencyEnabled 2 with alert tone 1 gives true, unlike the ==1 tests used
					// elsewhere.
					if (provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 0 | provider.get_Field("EmCyclingAlertTone").get_ValueLong(currNetworkNumber) == 0)
					{
						returnValue = false;
					}
					else
					{
						returnValue = true;
					}
					break;
				case "EMCYCLINGUIID":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "EMCHANNELTYPE":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "EMTXONHIGHPOWER":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "STEALTHTOGGLECYCLING":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1 & provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "STEALTHFALSEPOWERDOWN":
					returnValue = provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "EMCHANNEL":
					// The emergency channel needs a channel type above 0 and emergency enabled,
					// both read from the current network.
					returnValue = provider.get_Field("EmchannelType").get_ValueLong(currNetworkNumber) > 0 & provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "NONSTEALTHINDICATOR":
				case "NONSTEALTHTXSIGNALLINGINDICATOR":
				case "NONSTEALTHMUTEAUDIO":
				case "NONSTEALTHFALSEPOWERDOWN":
				case "NONSTEALTHTOGGLECYCLING":
				case "STEALTHINDICATOR":
				case "STEALTHTXSIGNALLINGINDICATOR":
				case "STEALTHMUTEAUDIO":
					// These stealth and non-stealth options are always disabled, whatever the
					// data.
					returnValue = false;
					break;
				case "AUTOQUIETCOUNTDOWN_T9K":
					// A countdown applies only when the auto-quiet time on the current network is
					// positive.
					returnValue = provider.get_Field("AutoQuietTime_t9k").get_ValueLong(currNetworkNumber) > 0;
					break;
				case "ACTIONPARAMPRESETCHANNEL":
					// Each action parameter is enabled when the resource text for its action
					// appears in the list for field "1108.Action". That check is delegated to
					// modvalProgIO.IsProgIOActionInList with the same tier.
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.PresetChannel, tier);
					break;
				case "ACTIONPARAMHOMECHANNEL":
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.HomeChannel, tier);
					break;
				case "ACTIONPARAMEMERGENCYMODE":
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.EnterEmergencyMode, tier);
					break;
				case "ACTIONPARAMTOGGLEMUTEEXTERNALAUDIO":
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.MuteExternalAudioInput, tier);
					break;
				case "ACTIONPARAMMUTEAUDIOOUTPUT":
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.Info_ProgIOMuteAudioOutput, tier);
					break;
				case "ACTIONPARAMUNMUTEAUDIOOUTPUT":
					returnValue = modvalProgIO.IsProgIOActionInList("1108.Action", Resources.UnmuteAudioOutputPath, tier);
					break;
				case "CALLMUTE":
					// A distinct name is used because a netType declared earlier inside the same
					// switch block would clash with a second netType here. Enabled for SelCall or
					// eSTARTONE on the current network.
					cpcvnw_networkType_t netType2 = (cpcvnw_networkType_t)provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber);
					returnValue = netType2 == cpcvnw_networkType_t.SelCall || netType2 == cpcvnw_networkType_t.eSTARTONE;
					break;
				case "INHIBITPTTWHENCALLINACTIVE_T9K":
				case "INHIBITEPTT1WHENCALLINACTIVE_T9K":
				case "INHIBITEPTT2WHENCALLINACTIVE_T9K":
					// All three inhibit options follow CallMute on the current network; any
					// non-zero value enables.
					returnValue = provider.get_Field("CallMute").get_ValueLong(currNetworkNumber) != 0;
					break;
				case "GPSPOLLRESPONSECHANNELTYPE":
				case "GPSSENDONEMERGENCYCALLOUT":
					returnValue = provider.get_Field("GPSEnabled").get_ValueLong(1) == 1;
					break;
				case "GPSPOLLRESPONSEDELAYTIME":
				case "GPSSDMLEADINDELAY":
				case "GPSALARMCALLOUTINTERVAL":
				case "GPSMAXNUMBERCALLOUTS":
				case "GPSAVLDESPATCHERADDRESS":
					// All GPS parameters follow the global GPSEnabled flag in record 1, not the
					// caller's record.
					returnValue = provider.get_Field("GPSEnabled").get_ValueLong(1) == 1;
					break;
				case "GPSPOLLRESPONSECHANNEL":
					// The poll-response channel also requires the channel type in record 1 to
					// equal 1.
					returnValue = provider.get_Field("GPSEnabled").get_ValueLong(1) == 1 & provider.get_Field("GPSPollResponseChannelType").get_ValueLong(1) == 1;
					break;
				case "CHANNELSIBTENABLED_T9K":
					// The network record comes from currChanNumber. The two signalling fields of
					// recordNumber are stored as text and parsed with Convert.ToInt32, where null
					// converts to 0 and non-numeric text throws. All three conditions are
					// evaluated because of `&`.
					NetworkRecordNum = modPhoenixCommon.GetChannelNetworkRecordNr(tier.CurrentProvider, currChanNumber);
					returnValue = Convert.ToInt32(provider.get_Field("RxSignalling_t9k").get_ValueString(recordNumber)) == 0 & Convert.ToInt32(provider.get_Field("TxSignalling_t9k").get_ValueString(recordNumber)) == 0 & provider.get_Field("SIBTEnabled_t9k").get_ValueLong(NetworkRecordNum) == 1;
					break;
				case "SIBTTXCYCLINGENABLED_T9K":
					// SIBT must be on for the caller's record and emergency on for the current
					// network.
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1 & provider.get_Field("EmergencyEnabled").get_ValueLong(currNetworkNumber) == 1;
					break;
				case "SIBTTONEPOSITION_T9K":
					// The SIBT tone settings depend only on SIBTEnabled_t9k of the caller's record
					// equalling 1.
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "SIBTFREQUENCY_T9K":
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "SIBTTONEENCODEDURATION_T9K":
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "SIBTTONELEADINDELAY_T9K":
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "SIBTTONELEADOUTDELAY_T9K":
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "SIBTMINIMUMDECODEDURATION_T9K":
					returnValue = provider.get_Field("SIBTEnabled_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99TONEA_T9K":
				case "T99TONEA2_T9K":
				case "T99TONEA3_T9K":
				case "T99TONEA4_T9K":
					// Standard T99 tones apply when T99Custom_t9k is 0. The custom-tone cases
					// below take over when it is 1.
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "T99TONEB_T9K":
				case "T99TONEB2_T9K":
				case "T99TONEB3_T9K":
				case "T99TONEB4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "T99TONEC_T9K":
				case "T99TONEC2_T9K":
				case "T99TONEC3_T9K":
				case "T99TONEC4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "T99TONED_T9K":
				case "T99TONED2_T9K":
				case "T99TONED3_T9K":
				case "T99TONED4_T9K":
					// The D tones additionally need T99TableFormat_t9k equal to 1. Table format 0
					// instead enables the all-call period settings further down.
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 0 & provider.get_Field("T99TableFormat_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99CUSTOMTONEA_T9K":
				case "T99CUSTOMTONEA2_T9K":
				case "T99CUSTOMTONEA3_T9K":
				case "T99CUSTOMTONEA4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99CUSTOMTONEB_T9K":
				case "T99CUSTOMTONEB2_T9K":
				case "T99CUSTOMTONEB3_T9K":
				case "T99CUSTOMTONEB4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99CUSTOMTONEC_T9K":
				case "T99CUSTOMTONEC2_T9K":
				case "T99CUSTOMTONEC3_T9K":
				case "T99CUSTOMTONEC4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99CUSTOMTONED_T9K":
				case "T99CUSTOMTONED2_T9K":
				case "T99CUSTOMTONED3_T9K":
				case "T99CUSTOMTONED4_T9K":
					returnValue = provider.get_Field("T99Custom_t9k").get_ValueLong(recordNumber) == 1 & provider.get_Field("T99TableFormat_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "T99MINALLCALLTONEPERIOD_T9K":
					// The all-call period limits are enabled only for table format 0, the opposite
					// of the D-tone rows.
					returnValue = provider.get_Field("T99TableFormat_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "T99MAXALLCALLTONEPERIOD_T9K":
					returnValue = provider.get_Field("T99TableFormat_t9k").get_ValueLong(recordNumber) == 0;
					break;
				case "T99INDIVIDUALCALLRECEIVE_T9K":
				case "T99GROUPCALLRECEIVE_T9K":
				case "T99ALLCALLRECEIVE_T9K":
					// As with the DTMF preset rule, recordNumber is passed as the channel number.
					// SignallingType 3 on the resulting network enables these receive options.
					NetworkRecordNum = modPhoenixCommon.GetChannelNetworkRecordNr(tier.CurrentProvider, recordNumber);
					returnValue = provider.get_Field("SignallingType").get_ValueLong(NetworkRecordNum) == 3;
					break;
				case "SIBTENABLED_T9K":
					// SIBT is allowed for every signalling type except 3, the type that enables
					// the T99 receive options above.
					returnValue = provider.get_Field("SignallingType").get_ValueLong(currNetworkNumber) != 3;
					break;
				case "TEXTSDMAUTOACKTRANSMISSION":
					// SDM auto-acknowledge, identity and compatibility options follow the SDM flag
					// in record 1.
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1;
					break;
				case "TEXTSDMAUTOACKRECEPTION":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1;
					break;
				case "DATAIDENTITY":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1;
					break;
				case "GPSSDMCOMPATIBILITY":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1;
					break;
				case "AUTOOVERBEEPFREQUENCY":
					// Only the value 2 for signalling on PTT release enables the over-beep
					// frequency.
					returnValue = provider.get_Field("SignallingOnPTTRelease_t9k").get_ValueLong(recordNumber) == 2;
					break;
				case "PTTGPSSUPPRESSIONTIME":
					// Enabled when any of the three send-position fields differs from 2. It is
					// disabled only when PTT, EPTT1 and EPTT2 all equal 2.
					returnValue = provider.get_Field("GPSNetworkSendPosOnPTT").get_ValueLong(recordNumber) != 2 |
					              provider.get_Field("GPSNetworkSendPosOnEPTT1").get_ValueLong(recordNumber) != 2 |
					              provider.get_Field("GPSNetworkSendPosOnEPTT2").get_ValueLong(recordNumber) != 2;
					break;
				case "TAITWIDEBANDMODEM":
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "DSDBM_DATA_THSD_NUMBER_OF_FEC_CODEWORDS":
					returnValue = provider.get_Field("DataTHSDModemEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "TEXTSDMINDICATOR":
					// Unlike most SDM rules, this one reads DataSDMOptionsEnabled at recordNumber
					// instead of record 1.
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(recordNumber) == 1;
					break;
				case "HOOKSWITCHMONITOROVERRIDES_T9K":
					returnValue = provider.get_Field("HookswitchMonitor_t9k").get_ValueLong(recordNumber) == 1;
					break;
				case "ALLOWSDMOVERWRITE":
					returnValue = provider.get_Field("DataSDMOptionsEnabled").get_ValueLong(1) == 1;
					break;
				case "DSDBM_BACKLIGHT_FOR_RX_VOICE":
					// Backlight mode 1 in record 1 is required, and CommonGlobals.IsMobile(tier)
					// must return false.
					returnValue = provider.get_Field("BacklightMode").get_ValueLong(1) == 1 & !CommonGlobals.IsMobile(tier);
					break;
			}

			// Single exit point. Cases that set no value of their own leave the true assigned
			// before the switch.
			return returnValue;
		}

	}
}
