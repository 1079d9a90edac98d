/*
 * Validates and reacts to data-setting changes on a tier's current provider. Each method reads and
 * writes provider fields directly, and the confirmation handlers ask through the tier's Messenger
 * before resetting dependent fields to their defaults, returning false when the user declines so
 * the caller can reject the change. TransferConvDataParamsTM8200ToTx9300 reuses
 * ValidateTHSDModemEnabled with its dialog suppressed. FinalValidateFlowControl checks the whole
 * configuration at once, and OnChangeGPSPortEnabled moves conflicting ports off value 1 before
 * adjusting the baud rate. The class keeps no state of its own.
 */
using Microsoft.VisualBasic;
using System.Windows.Forms;
using Garteno.DataSchema;
using Types;
using XpaCore;

namespace Tiers.T8200
{
	public class clsData
	{
		#region Field and Value Changed

		public void EnableCCDIFields(Itier objTier, bool blnCCDIEnabled)
		{
			// The non-short-circuit & reads DataOptionsEnabled even when CCDI is enabled.
			// MuteOnFFSKReceiving on record 1 is cleared only when CCDI is off and data options
			// are 0; otherwise nothing changes.
			if (!blnCCDIEnabled & objTier.CurrentProvider.get_Field("DataOptionsEnabled").get_ValueLong() == 0)
				objTier.CurrentProvider.get_Field("MuteOnFFSKReceiving").set_ValueLong(1, 0);
		}
		#endregion

		#region Value Validation

		/// <summary>
		/// Sets the GPS poll response channel fields according to the selected
		/// GPS poll response channel type.
		/// </summary>
		public bool ValidateGPSPollResponseChannelType(Itier objTier, int value, int lngRec)
		{
			// Only 0 clears the channel. Any other value, such as 2, takes the else branch and
			// stores the type as 1.
			if (value == 0)
				objTier.CurrentProvider.get_Field("GPSPollResponseChannel").set_ValueLong(lngRec, 0);
			else //1- Channel option selected, so reference the channel fields
				{
					objTier.CurrentProvider.get_Field("GPSPollResponseChannelType").set_ValueLong(lngRec, 1);
					// Zone and channel number come from item 1123, read without a record number,
					// and are stored on record lngRec.
					IdbItem tempRef_objItm = objTier.CurrentProvider.Items[1123];
					objTier.CurrentProvider.get_Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").set_ValueLong(lngRec, tempRef_objItm.Fields["ZoneID"].get_ValueLong());
					objTier.CurrentProvider.get_Field("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").set_ValueLong(lngRec, tempRef_objItm.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong());

				}


			// Always succeeds, so the caller never rejects the selected type.
			return true;

		}

		public bool ValidateFFSKModeEnabled(Itier objTier, int lngValue, bool blnMsgDisplay = true)
		{
			// Only a value of 0 prompts and resets; any other value is accepted unchanged.
			if (lngValue == 0) {
				MsgBoxResult result = default(MsgBoxResult);
				// With blnMsgDisplay false, the reset runs silently as though the user answered
				// Yes.
				if (blnMsgDisplay)
                    result = objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetBaudRateControlFlowAndUartWriteDelayBackToTheirDefaultValuesDoYouStillWantToContinue, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
				else
					result = MsgBoxResult.Yes;

				if (result == MsgBoxResult.Yes) {
					//Set the dependent params to their defaults
                    objTier.CurrentProvider.get_Field("DataTMBaudRate").ResetToDefault();
                    objTier.CurrentProvider.get_Field("DataTMFlowControl").ResetToDefault();
				} else {
					// Declining leaves both dependent fields untouched and rejects the change.
					return false;
				}
			}
			return true;
		}

		public void TransferConvDataParamsTM8200ToTx9300(Iprovider sourceProvider, Itier destTier)
		{
            // Record 1 of item 9 on the destination is disabled whatever the source holds.
            destTier.CurrentProvider.Items[9].Fields["DataTHSDModemEnabled"].set_ValueLong(1, 0);
			// A source powerup state of 2 is not copied; the destination gets its default instead.
			if (sourceProvider.Items[9].Fields["DataPowerupState"].get_ValueLong() == 2)
				destTier.CurrentProvider.Items[9].Fields["DataPowerupState"].ResetToDefault();

            // Passing false suppresses the dialog, so the HSD baud rate and flow control reset
            // without asking.
            ValidateTHSDModemEnabled(destTier, dsdbm_enable_t.DSDBM_DISABLED, false);
		}

		public bool ValidateTHSDModemEnabled(Itier objTier, dsdbm_enable_t lngValue, bool blnDisplayMessage = true)
		{
			MsgBoxResult result = default(MsgBoxResult);

			// Only disabling triggers the prompt and reset; enabling returns true with no side
			// effects.
			if (lngValue == dsdbm_enable_t.DSDBM_DISABLED) {
				if (blnDisplayMessage)
					result = objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetBaudRateAndControlFlowBackToTheirDefaultValuesDoYouStillWantToContinue, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
				else
					result = MsgBoxResult.Yes;

				if (result == MsgBoxResult.Yes) {
					//Set the dependent params to their defaults
                    objTier.CurrentProvider.get_Field("DataHSDBaudRate").ResetToDefault();
                    objTier.CurrentProvider.get_Field("DataHSDFlowControl").ResetToDefault();
				} else {
					return false;
				}
			}
			return true;
		}
		
		public bool FinalValidateFlowControl(Itier objTier)
		{
			bool blnNoCTSorRTS = false;
			bool blnControlFlowInUse = false;
			string msg = string.Empty;
			Iprovider objProv = objTier.CurrentProvider;
			IdbItem objCtsRts = objProv.Items[1109];

			// Either line being 0 is enough. For example, IOPCTS=1 and IOPRTS=0 with
			// DataCMFlowControl=2 fails validation.
			if (objCtsRts.Fields["IOPCTS"].get_ValueLong() == 0 | objCtsRts.Fields["IOPRTS"].get_ValueLong() == 0) {
				blnNoCTSorRTS = true;
			}

			if (blnNoCTSorRTS) {
				IdbItem objItmAac = objProv.Items[9];
				if (objItmAac.Fields["DataCMFlowControl"].get_ValueLong() == 2) {
					blnControlFlowInUse = true;
				}
				// TM flow control is counted only while data options are enabled, and HSD flow
				// control also needs the THSD modem enabled.
				if (objItmAac.Fields["DataOptionsEnabled"].get_ValueLong() == (long)dsdbm_enable_t.DSDBM_ENABLED) {
					if (objItmAac.Fields["DataTMFlowControl"].get_ValueLong() == 2) {
						blnControlFlowInUse = true;
					}
					if (objItmAac.Fields["DataTHSDModemEnabled"].get_ValueLong() == (long)dsdbm_enable_t.DSDBM_ENABLED && objItmAac.Fields["DataHSDFlowControl"].get_ValueLong() == 2) {
						blnControlFlowInUse = true;
					}

				}
				// Item 236 is optional; when it is absent, the PPP serial port adds no conflict.
				if (objProv.Items.Exists(236)) {
					IdbItem objPppSerPort = objProv.Items[236];
					if (objPppSerPort.Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].get_ValueLong() == (long)dsdbm_enable_t.DSDBM_ENABLED & objPppSerPort.Fields["DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"].get_ValueLong() == 2) {
						blnControlFlowInUse = true;
					}
				}
			}

			if (blnControlFlowInUse) {
				// The message text depends on whether the tier is an APCO programming tier; both
				// paths return false.
				if (CommonGlobals.IsApcoProgTier(objTier.TierName)) {
					msg = TerminalSupportSoftwareResources.Properties.Resources.CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenHardwareFlowControlIsUsedInCommandModeTransparentM;
				} else {
					msg = TerminalSupportSoftwareResources.Properties.Resources.CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenCommandModeOrFfskOrThsdTransparentModeHardwareFlow;
				}
				objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}
		#endregion


        public bool OnChangeGPSPortEnabled(Itier objTier, int lngEnabledState, int lngRecordNr)
		{
			
			bool blnValueAccepted = false;
			dsdbm_enable_t lngPortEnabled = dsdbm_enable_t.DSDBM_DISABLED;
			string strMsg = string.Empty;
			MsgBoxResult msgResult = default(MsgBoxResult);
			string strCcdiPortFieldLabel = string.Empty;
			string strRapOrMap27PortFieldLabel = string.Empty;
			// The raw int is cast straight to the enum, so only the value matching DSDBM_ENABLED
			// starts the conflict checks.
			lngPortEnabled = (dsdbm_enable_t)lngEnabledState;
			blnValueAccepted = true;

			
			// 1. Grab the field names. 
			string rapOrMap27PortFieldName = TierSupport.gobjLocalTier.SerialPortSettings.RapOrMap27SerialPortFieldName(objTier.CurrentProvider);
			string rapOrMap27EnabledFieldName = TierSupport.gobjLocalTier.SerialPortSettings.RapOrMap27EnabledFieldName( objTier.CurrentProvider);

			if (lngPortEnabled == dsdbm_enable_t.DSDBM_ENABLED) {
				IdbItem objOpcSysCfg = objTier.CurrentProvider.Items[9];
				// May be needed for message.
				strCcdiPortFieldLabel = objTier.Messenger.GetFieldLabel( "DataCCDIPort");
				strRapOrMap27PortFieldLabel = objTier.Messenger.GetFieldLabel(rapOrMap27PortFieldName );
				
				// CCDI counts as occupying the port only when it is enabled and its port value is
				// 1.
				bool ccdiOnAuxPort = objOpcSysCfg.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(lngRecordNr) == 1 && objOpcSysCfg.Fields["DataCCDIPort"].get_ValueLong(lngRecordNr) == 1;
				// APCO tiers check CCDI alone; other tiers also check the RAP/MAP27 port named by
				// the serial-port settings.
				if ( XpaCore.CommonGlobals.IsApcoProgTier( objTier.CurrentTierInfo.TierName)) {
					if ( ccdiOnAuxPort && ( objTier.CurrentProvider.Items[69].Fields["GPSSerialPort"].get_ValueLong(lngRecordNr)==1))
						{
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_WillBeSetToMicDoYouWantToCon;
						msgResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[] { strCcdiPortFieldLabel });
						if (msgResult == MsgBoxResult.Yes) {
							// The enabled flag is checked again so a disabled CCDI keeps its port
							// value.
							if (objOpcSysCfg.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(lngRecordNr) == 1) {
								objOpcSysCfg.Fields["DataCCDIPort"].set_ValueLong(lngRecordNr, 0);
							}
						} else {
							blnValueAccepted = false;
						}
					}
				}
				else {
					// A conflict also needs GPSSerialPort equal to 1 in item 69.
					if((ccdiOnAuxPort || (objOpcSysCfg.Fields[rapOrMap27EnabledFieldName ].get_ValueLong(lngRecordNr) == 1 && objOpcSysCfg.Fields[rapOrMap27PortFieldName ].get_ValueLong(lngRecordNr) == 1)) 
						&& (objTier.CurrentProvider.Items[69].Fields["GPSSerialPort"].get_ValueLong(lngRecordNr)==1))
					{
						
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_Andor_Tk1_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_Andor_Tk1_WillBeSe;
						msgResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[] {strCcdiPortFieldLabel, strRapOrMap27PortFieldLabel });
						if (msgResult == MsgBoxResult.Yes) {
							if (objOpcSysCfg.Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(lngRecordNr) == 1) {
								objOpcSysCfg.Fields["DataCCDIPort"].set_ValueLong(lngRecordNr, 0);
							}
							// The RAP/MAP27 port is moved to 0 only when its own enabled field is
							// 1, even if CCDI caused the prompt.
							if (objOpcSysCfg.Fields[rapOrMap27EnabledFieldName ].get_ValueLong(lngRecordNr) == 1) {
								objOpcSysCfg.Fields[rapOrMap27PortFieldName ].set_ValueLong(lngRecordNr, 0);
							}
						} else {
							blnValueAccepted = false;
						}

					}
					
					}
			}
			
			// The portable GPS baud rate is adjusted only when enabling is accepted; a declined
			// prompt or a disable skips it.
			if (blnValueAccepted && lngPortEnabled == dsdbm_enable_t.DSDBM_ENABLED) {
				TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(objTier.CurrentProvider);
			}
			
			return blnValueAccepted;
		}
	}
}
