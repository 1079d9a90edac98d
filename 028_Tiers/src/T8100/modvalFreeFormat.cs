/*
 * Checks an edited free-format burst, status or gap value for the current selcall record, then
 * rebuilds and stores the whole free-format sequence. ValidateFreeFormatBurst applies the value
 * checks and may normalise varValue through its ref parameter. It then calls
 * GetFreeFormatSequenceFromBursts, which joins five bursts with dash gaps and puts the edited
 * value in place of the stored field it names. The result is written twice: to FreeFormSequence at
 * lngRecordNr and to the per-record field at the selcall record.
 */
using System;
using Types;
using XpaCore;
using Microsoft.VisualBasic;
namespace Tiers.T8100
{
	internal static class modvalFreeFormat
	{
		public static bool ValidateFreeFormatBurst(Itier objTier, string strUIID, ref string varValue, int lngRecordNr, string RepeatTone = "")
		{
			//Rejects use of the "Repeat Tone" character in a function sequence.
			string strMsg = string.Empty;
			int lngSelcallRecord = 0;
			string strFieldName = string.Empty;
			string strRepeatTone = string.Empty;
			string strFieldValue = string.Empty;
			Iprovider objProvider = objTier.CurrentProvider;

			// The current selcall record number always comes from record 1 of
			// CURRENTSELCALLNUMBER.
			lngSelcallRecord = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

			if ((strUIID != "FreeFormStatus"))
			{
				if (! string.IsNullOrEmpty(RepeatTone))
				{
					strRepeatTone = RepeatTone;
				}
				else
				{
					// The repeat tone is the hex text of the stored number, so a stored 10 becomes
					// "A", and any "A" in the value is then rejected.
					strRepeatTone = Conversion.Hex(objProvider.get_Field("RepeatTone").get_ValueLong(objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1)));
				}
				// InStr is 1-based and returns 0 when the text is absent, so any match in a
				// binary, case-sensitive search fails the check.
				if (Strings.InStr(varValue, strRepeatTone, Microsoft.VisualBasic.CompareMethod.Binary) > 0)
				{
					strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;
					objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strRepeatTone);
					return false;
				}
			}

			if ((strUIID == "FreeFormStatus"))
			{
				if (Strings.InStr(objProvider.get_Field("TxFormat_t9k").get_ValueString(lngSelcallRecord), "SS", Microsoft.VisualBasic.CompareMethod.Binary) > 0)
				{
					//---> There are two S's.
					if (varValue != "V" && varValue != "VV" && ! string.IsNullOrEmpty(varValue) && Strings.InStr("ABCDEF", Strings.Left(varValue, 1), Microsoft.VisualBasic.CompareMethod.Binary) > 0 | Strings.InStr("ABCDEF", Strings.Right(varValue, 1), Microsoft.VisualBasic.CompareMethod.Binary) > 0)
					{
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereAre2SsInTheTxFormatSoTheStatusValueMustBeBetween0And99OrV;
						objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
						return false;
					}
				}
				else if (Strings.InStr(objProvider.get_Field("TxFormat_t9k").get_ValueString(lngSelcallRecord), "S", Microsoft.VisualBasic.CompareMethod.Binary) > 0)
				{
					//---> There is one S.
					if (Strings.InStr(varValue, "V", Microsoft.VisualBasic.CompareMethod.Binary) > 0)
					{
						varValue = "V";
					}
				}
				else
				{
					//--> There's no "S" in the TxFormat so you can't set a Status Burst.
					if (! string.IsNullOrEmpty(varValue))
					{
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst;
						objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
						return false;
					}
				}

				// Runs after the TxFormat checks, so "VV" is accepted under two S's and then
				// stored as a single "V".
				if (varValue == "VV")
				{
					varValue = "V";
				}

				// A two-character value is rejected when exactly one character is V, for example
				// "V3" or "3V".
				if (varValue.Length == 2)
				{
					if (Strings.Mid(varValue, 1, 1) == "V" && Strings.Mid(varValue, 2, 1) != "V" || Strings.Mid(varValue, 1, 1) != "V" && Strings.Mid(varValue, 2, 1) == "V")
					{
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveAVWithAnotherCharacterInTheStatusBurstIfAVIsDefinedItMustBeTheOnlyCharacterInThisField;
						objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
						return false;

					}
				}
			}

			// The edited value is passed in because the stored field does not hold it yet; for
			// burst fields the builder may also rewrite varValue.
			strFieldValue = GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, strUIID, ref varValue);

			objProvider.get_Field("FreeFormSequence").set_ValueString(lngRecordNr, strFieldValue);

			strFieldName = modFreeFormat.GetFreeFormatFieldName(lngRecordNr);
			// The sequence is stored per record at lngRecordNr, but its copy under the per-record
			// field name goes to the selcall record.
			objProvider.get_Field(strFieldName).set_ValueString(lngSelcallRecord, strFieldValue);

			return true;
		}

		/// <summary>
		/// With an empty UIID no field matches, so every burst and gap is read from stored fields
		/// and nothing is written back.
		/// </summary>
		public static string GetFreeFormatSequenceFromBursts(Itier objTier, int lngRecordNr)
		{

			string strVarValue = string.Empty;
			return GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, string.Empty, ref strVarValue);
		}

		/// <summary>
		/// Walks five bursts in a fixed order and adds gaps FreeFormGap1 to FreeFormGap4 between
		/// them, but never after the last. Example: bursts "12", "34", "", "", "5" with gaps 2, 0,
		/// 1, 0 give "12--34-5".
		/// </summary>
		public static string GetFreeFormatSequenceFromBursts(Itier objTier, int lngRecordNr, string strUIID, ref string varValue)
		{
			string strBurst = string.Empty;
			string strBurstValue = string.Empty;
			int lngGapLength = 0;

			Iprovider objProvider = objTier.CurrentProvider;
			string strTone = string.Empty;
			int lngSelcallNumber = 0;
			string strSequence = string.Empty;
			string strField = string.Empty;
			string[] arrFieldNames = new string[] {"FreeFormBurstB", "FreeFormBurstR1", "FreeFormBurstR2", "FreeFormBurstR3", "FreeFormStatus"};
			string[] arrUIIDs = new string[] {"49.FreeFormBurstB_UI", "49.FreeFormBurstR1_UI", "49.FreeFormBurstR2_UI", "49.FreeFormBurstR3_UI", "49.FreeFormStatus_UI"};

			strSequence = string.Empty;
			for (int i = 0; i <= arrFieldNames.Length - 1; i++)
			{
				strBurst = arrFieldNames[i];
				// strUIID is matched against the plain field names, while stored values are read
				// from the "49."-prefixed UI fields at lngRecordNr.
				if (strUIID == strBurst)
				{
					strBurstValue = varValue;
					lngSelcallNumber = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

					if (strBurst != "FreeFormStatus")
					{
						//--> We need to reverse the group tone you have entered to be the 1200.
						strTone = CommonGlobals.ConvertToneToString(objProvider.get_Field("GroupTone").get_ValueLong(lngSelcallNumber));
						strBurstValue = modvalSelcall.SwapTone1WithTone2(strBurstValue, strTone, "G");
						// The swapped burst is passed back through varValue, so the caller sees
						// the converted text.
						varValue = strBurstValue;
					}
				}
				else
				{
					//--> Use current field value.
					strBurstValue = objProvider.get_Field(arrUIIDs[i]).get_ValueString(lngRecordNr);
				}
				strSequence = strSequence + strBurstValue;

				//--> Add any gap.
				if (i < arrFieldNames.Length - 1)
				{
					strBurst = "FreeFormGap" + Convert.ToString(i + 1);
					strField = "49." + strBurst;
					//--> Which gap length?
					if (strUIID == strBurst)
					{
						// The edited gap text must parse as an integer, or Convert.ToInt32 throws.
						lngGapLength = Convert.ToInt32(varValue);
					}
					else
					{
						lngGapLength = objProvider.get_Field(strField).get_ValueLong(lngRecordNr);
					}
					// new string throws ArgumentOutOfRangeException when the gap length is
					// negative.
					strSequence = strSequence + new string('-', lngGapLength);
				}

			}

			return strSequence;
		}
	}
}
