/*
 * Checks a chosen function key against related configuration and warns the user when the key may
 * have no effect. Two of the three handled keys only show warnings and still return true. Only the
 * backlight timer key can return false, which happens when BacklightMode on record 1 is not 1. Any
 * other key value returns true at once.
 */
using System;
using XpaCore;
using Microsoft.VisualBasic;
using Types;
namespace Tiers.T8100
{

	internal static class modvalKeySettings
	{
		public static bool ValidateFunctionKeys(Itier tier, string uiid, Garteno.DataSchema.pcapps_functionKey_t value, int recordNumber)
		{
			Iprovider objProvider = tier.CurrentProvider;
			switch (value)
			{
				case Garteno.DataSchema.pcapps_functionKey_t.TS_PHONESELECTIVE:
					int SigSysRecordCount = objProvider.get_Field("ToneSigSystemID").RecordCount;
					int DTMFNetworkRecordCount = objProvider.get_Field("DTMFNetworkSigSystemID").RecordCount;
					// The non-short-circuit & reads both counts. The first message appears only
					// when both tables are empty.
					if ((SigSysRecordCount < 1) & (DTMFNetworkRecordCount < 1))
					{
						tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisOptionIsNotValidAsThereAreNoDtmfOrSelcallSystemsDefinedEitherDefineASystemWithNetworkPresetCalls, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
					}
					else
					{
						bool sequencesFound = false;
						int i;
						// Records are 1-based.
						for (i = 1; (i <= SigSysRecordCount); i++)
						{
							// The flag is set as soon as a signalling system reports zero
							// populated free-format sequences.
							int populatedNetworkPresetCalls = modPhoenixCommon.CountPopulatedFreeFormatSequencesForSigSys(tier, objProvider.Items[29].Fields["SignalSystemId"].get_ValueLong(i));
							if (populatedNetworkPresetCalls == 0)
							{
								sequencesFound = true;
								// This break leaves only the first loop, so the DTMF loop still
								// runs after it.
								break;
							}
						}
						for (i = 1; (i <= DTMFNetworkRecordCount); i++)
						{
							// A DTMF network sets the flag only when all four of its sequences are
							// empty.
							if (string.IsNullOrEmpty(objProvider.get_Field("DTMFNetworkSequence1").get_ValueString(i)) && string.IsNullOrEmpty(objProvider.get_Field("DTMFNetworkSequence2").get_ValueString(i)) && string.IsNullOrEmpty(objProvider.get_Field("DTMFNetworkSequence3").get_ValueString(i)) && string.IsNullOrEmpty(objProvider.get_Field("DTMFNetworkSequence4").get_ValueString(i)))
							{
								sequencesFound = true;
								break;
							}
						}
						if (sequencesFound)
						{
							tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreSelectiveSystemsInUseDoNotHaveAnyNetworkPresetCallsDefinedThisFunctionKeyOptionMayNotWorkAs, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
						}
					}
					break;
				case Garteno.DataSchema.pcapps_functionKey_t.TS_EMERGENCYMODE:
					int i2;
					for (i2 = 1; i2 <= objProvider.get_Field("NetworkID").RecordCount; i2++)
					{
						if (objProvider.get_Field("EmergencyEnabled").get_ValueLong(i2) != 1)
						{
							tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreNetworksDoNotHaveEmergencyModeEnabledThisMayResultInTheFunctionKeyHavingNoEffect, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
							// Stops at the first network whose EmergencyEnabled is not 1, so at
							// most one warning is shown.
							break;
						}
					}
					break;
				case Garteno.DataSchema.pcapps_functionKey_t.TS_BACKLIGHTS_TOGGLETIMER:
					int backlightOperatingMode = objProvider.get_Field("BacklightMode").get_ValueLong(1);
					if (backlightOperatingMode != 1)
					{
						// The label of the field being edited fills the {0} placeholder in the
						// message.
						string fieldLabel = tier.Messenger.GetFieldLabel(uiid);
						string msg = String.Format(TerminalSupportSoftwareResources.Properties.Resources.YouCanOnlySet_Tk0_ToBacklightingTimerOrBacklightTimertoggleWhenTheBacklightModeIsWithActivity, fieldLabel);
						tier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
						return false;
					}
					break;
			}
			return true;
		}
	}

}
