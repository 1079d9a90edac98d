/*
 * Converts tone-set frequency and period data for item 37 between the stored record and the UI
 * fields. Stored frequencies are integers in tenths, so 5175 means 517.5, while UI fields hold
 * localized strings. GetToneFrequencies expands the stored list into either the standard or the
 * custom UI fields, chosen by T99CustomSet. SetToneFrequencies reverses this and also derives
 * sorted bounds, a remap table and a mixing frequency. SetDefaultValues resets the fields and the
 * tone periods, and the accessors pick CNE values for eCNE and MOT values for any other format.
 */
using System;
using Microsoft.VisualBasic;
using XpaCore;
using ComVectorLib1;
using Types;
namespace Tiers.T8100
{
	static class modType99
	{
		#region Frequency Constants

		/// <summary>
		/// Separator for every comma-joined list below; it is also converted to a char for
		/// string.Split.
		/// </summary>
		private const string cLIST_DELIMITER = ",";

		//CNE-specific standard frequencies
		private const string cCNE_FREQUENCY_DEFAULT = "0";
		private const short cCNE_FREQUENCY_LB_OFFSET = 75;
		private const short cCNE_FREQUENCY_UB_OFFSET = 75;
		private const string cCNE_STD_TONE_FREQUENCIES = "0,517.5,532.5,547.5,562.5,577.5,592.5,607.5,622.5,637.5,652.5,667.5,682.5,697.5,712.5,727.5,742.5,757.5,772.5,787.5,802.5,817.5,832.5,847.5,862.5,877.5,892.5,907.5,922.5,937.5,952.5,967.5";
		private const short cCNE_MIXING_FREQUENCY = 1100;
		private const double cCNE_FREQUENCY_MIN = 517.5;
		private const double cCNE_FREQUENCY_MAX = 967.5;
		private const string cCNE_FREQUENCY_EXCLUSIONS = "";
		//custom frequency precision
		private const short cCNE_CUSTOM_FREQ_PRECISION = 1;

		//MOT-specific standard frequencies
		private const short cMOT_FREQUENCY_LB_OFFSET = 75;
		private const short cMOT_FREQUENCY_UB_OFFSET = 75;
		private const string cMOT_FREQUENCY_DEFAULT = "0";
		/// <summary>
		/// Standard MOT list. Entry 0 is "0", as in the CNE list, and each "." is swapped for the
		/// local decimal symbol on first use by GetToneFrequencyList.
		/// </summary>
		private const string cMOT_STD_TONE_FREQUENCIES = "0,288.5,296.5,304.7,313.0,321.7,330.5,339.6,349.0,358.6,368.5,378.6,389.0,399.8,410.8,422.1,433.7,445.7,457.9,457.9,470.5,483.5,496.8,510.5,524.6,539.0,553.9,569.1,584.8,600.9,617.4,634.5,651.9,669.9,688.3,707.3,726.8,746.8,767.4,788.5,810.2,832.5,855.5,879.0,903.2,928.1,953.7,979.9,1006.9,1034.7,1063.2,1092.4,1122.5,1153.4,1185.2,1217.8,1251.4,1285.8,1321.2,1357.6,1395.0,1433.4,1472.9,1513.5,1555.2,1598.0,1642.0,1687.2,1733.7,1781.5,1830.5,1881.0,1930.2,1989.0,2043.8,2094.5,2155.6,2212.2,2271.7,2334.6,2401.0,2468.2";
		private const short cMOT_MIXING_FREQUENCY = 1413;
		private const double cMOT_FREQUENCY_MIN = 288.5;
		private const double cMOT_FREQUENCY_MAX = 2468.2;
		/// <summary>
		/// GetFrequencyExclusions returns this single range string, localized, for every format
		/// other than eCNE.
		/// </summary>
		private const string cMOT_FREQUENCY_EXCLUSIONS = "1397.5 - 1431.5";
		/// <summary>
		/// SetToneFrequencies writes this whenever a UI frequency parses to 0. Divided by 10 it is
		/// 3100.0, above either format's maximum, so GetToneFrequencies shows it as 0 again.
		/// </summary>
		private const short cMOT_TONE_D_VALUE = 31000;
		//custom frequency precision
		private const short cMOT_CUSTOM_FREQ_PRECISION = 1;

		// common to both formats
		private const string cTONE_FREQ_FIELD_ALL = "37.T99ToneA,37.T99ToneB,37.T99ToneC,37.T99ToneD,37.T99ToneA2,37.T99ToneB2,37.T99ToneC2,37.T99ToneD2,37.T99ToneA3,37.T99ToneB3,37.T99ToneC3,37.T99ToneD3,37.T99ToneA4,37.T99ToneB4,37.T99ToneC4,37.T99ToneD4";
		/// <summary>
		/// First group of four tone fields. Groups 2 to 4 below end in 2, 3 and 4, and
		/// GetFrequencyFields keys on that last character.
		/// </summary>
		private const string cTONE_FREQ_FIELD = "37.T99ToneA,37.T99ToneB,37.T99ToneC,37.T99ToneD";
		private const string cTONE_FREQ_FIELD2 = "37.T99ToneA2,37.T99ToneB2,37.T99ToneC2,37.T99ToneD2";
		private const string cTONE_FREQ_FIELD3 = "37.T99ToneA3,37.T99ToneB3,37.T99ToneC3,37.T99ToneD3";
		private const string cTONE_FREQ_FIELD4 = "37.T99ToneA4,37.T99ToneB4,37.T99ToneC4,37.T99ToneD4";
		/// <summary>
		/// Custom counterparts of the sixteen standard tone fields, in the same order, so index i
		/// lines up across both lists and T99TableFreq.
		/// </summary>
		private const string cCUSTOM_TONE_FREQ_FIELD_ALL = "37.T99CustomToneA,37.T99CustomToneB,37.T99CustomToneC,37.T99CustomToneD,37.T99CustomToneA2,37.T99CustomToneB2,37.T99CustomToneC2,37.T99CustomToneD2,37.T99CustomToneA3,37.T99CustomToneB3,37.T99CustomToneC3,37.T99CustomToneD3,37.T99CustomToneA4,37.T99CustomToneB4,37.T99CustomToneC4,37.T99CustomToneD4";
		private const string cCUSTOM_TONE_FREQ_FIELD = "37.T99CustomToneA,37.T99CustomToneB,37.T99CustomToneC,37.T99CustomToneD";
		#endregion

		#region Frequency Variables

		/// <summary>
		/// Set once both standard lists have been split and localized. The two arrays are then
		/// reused for every later call.
		/// </summary>
		private static bool static_GetToneFrequencyList_IsLoaded;
		private static string[] static_GetToneFrequencyList_strCNEFrequencies = null;
		private static string[] static_GetToneFrequencyList_strMOTFrequencies = null;

		/// <summary>
		/// Holds the list chosen by the latest GetFrequencyFields call. Each call overwrites it
		/// before splitting, so nothing carries over between calls.
		/// </summary>
		private static string static_GetFrequencyFields_strToneFields = null;

		#endregion

		#region Frequency Accessors

		/// <summary>
		/// Both branches return the localized "0". SetDefaultValues and GetToneFrequencies write it
		/// into fields that are reset or not in use.
		/// </summary>
		public static string GetDefaultFrequency(eType99Format eFormat)
		{
			if (eFormat == eType99Format.eCNE)
			{
				return CommonGlobals.LocalizeString("0");
			}
			else
			{
				return CommonGlobals.LocalizeString("0");
			}
		}

		/// <summary>
		/// Gets the frequency lower bound offset.
		/// </summary>
		/// <param name="eFormat">The e format.</param>
		// Gets the frequency lower bound offset
		public static int GetLowerBoundOffset(eType99Format eFormat)
		{
			// Returns 75 for every format, the value both formats' offset constants hold.
			// SetToneFrequencies subtracts it from each tenth-unit frequency, so 5175 gets a lower
			// bound of 5100.
			return cMOT_FREQUENCY_LB_OFFSET;
		}

		/// <summary>
		/// Gets the frequency upper bound offset.
		/// </summary>
		/// <param name="eFormat">The e format.</param>
		// Gets the frequency upper bound offset
		public static int GetUpperBoundOffset(eType99Format eFormat)
		{
			// Also 75 for every format. SetToneFrequencies adds it, so 5175 gets an upper bound of
			// 5250.
			return cMOT_FREQUENCY_UB_OFFSET;
		}

		/// <summary>
		/// Gets the mixing frequency.
		/// </summary>
		/// <param name="eFormat">The e format.</param>
		// Gets the mixing frequency
		public static int GetMixingFrequency(eType99Format eFormat)
		{
			// Gives 1100 for eCNE and 1413 for any other format. SetToneFrequencies stores the
			// result in T99ToneSetMixingFreq.
			if (eFormat == eType99Format.eCNE)
			{
				return cCNE_MIXING_FREQUENCY;
			}
			else
			{
				return cMOT_MIXING_FREQUENCY;
			}
		}
		/// <summary>
		/// Gets the tone frequency list.
		/// </summary>
		/// <param name="Format">The format.</param>
		public static string[] GetToneFrequencyList(Iprovider provider, eType99Format Format)
		{

			// Get list by format
			if (! static_GetToneFrequencyList_IsLoaded)
			{
				// The flag is set before the lists are built. The first call splits and localizes
				// both lists together, whatever format it asks for.
				static_GetToneFrequencyList_IsLoaded = true;
				static_GetToneFrequencyList_strCNEFrequencies = CommonGlobals.SplitString(cCNE_STD_TONE_FREQUENCIES, cLIST_DELIMITER);
				static_GetToneFrequencyList_strMOTFrequencies = CommonGlobals.SplitString(cMOT_STD_TONE_FREQUENCIES, cLIST_DELIMITER);

				for (int i = 0; i < static_GetToneFrequencyList_strCNEFrequencies.Length; i++)
				{
					// With a comma as the decimal symbol, "517.5" becomes "517,5", so the strings
					// match how the current culture parses numbers.
					static_GetToneFrequencyList_strCNEFrequencies[i] = Strings.Replace(static_GetToneFrequencyList_strCNEFrequencies[i], ".", CommonGlobals.DecimalSymbol());
				}

				for (int i = 0; i < static_GetToneFrequencyList_strMOTFrequencies.Length; i++)
				{
					static_GetToneFrequencyList_strMOTFrequencies[i] = Strings.Replace(static_GetToneFrequencyList_strMOTFrequencies[i], ".", CommonGlobals.DecimalSymbol());
				}
			}

			// The cached arrays themselves are returned, so a caller that changes an element
			// changes it for every later call too.
			if (Format == eType99Format.eCNE)
			{
				return static_GetToneFrequencyList_strCNEFrequencies;
			}

			return static_GetToneFrequencyList_strMOTFrequencies;
		}

		// constraints
		private static readonly int[,] CNE_PERIODS = new int[,]{
			{200, 1000, 500, 50, -1}, // Lbound  = 200, Ubound = 1000, Default = 500
			{1000, 4000, 1500, 50, -1}, // Lbound  = 1000, Ubound = 4000, Default = 1500
			{0, 200, 0, 50, 50}, // Lbound  = 0, Ubound = 200, Default = 0, .... Fixed (Linked)
			{0, 1000, 500, 50, 50}, // Lbound  = 0, Ubound = 1000, Default = 500, .... Fixed (Linked)
			{200, 1000, 500, 50, -1}, // Lbound  = 200, Ubound = 1000, Default = 500
			{3000, 6000, 4000, 50, -1}, // Lbound  = 3000, Ubound = 6000, Default = 4000
			{0, 0, 0, 0, -1}, // Lbound  = 0, Ubound = 0, Default = 0
			{0, 0, 0, 0, -1} // Lbound  = 0, Ubound = 0, Default = 0
                };
		
        /// <summary>
        /// Same shape as CNE_PERIODS: eight rows by five columns. In both tables the third and
        /// fourth rows end in 50 and the others end in -1.
        /// </summary>
        private static readonly int[,] MOT_PERIODS = new int[,]{
			{200, 1000, 500, 50, -1}, // Lbound  = 200, Ubound = 1000, Default = 500
			{1000, 12000, 5000, 50, -1}, // Lbound  = 1000, Ubound = 12000, Default = 5000
			{0, 200, 0, 50, 50}, // Lbound  = 0, Ubound = 200, Default = 0, .... Fixed (Linked)
			{0, 1000, 500, 50, 50}, // Lbound  = 0, Ubound = 1000, Default = 500, .... Fixed (Linked)
			{200, 4000, 2000, 50, -1}, // Lbound  = 200, Ubound = 4000, Default = 2000
			{1000, 12000, 12000, 50, -1}, // Lbound  = 1000, Ubound = 12000, Default = 12000
			{1000, 8000, 7000, 50, -1}, // Lbound  = 1000, Ubound = 8000, Default = 7000
			{8000, 12000, 12000, 50, -1} // Lbound  = 8000, Ubound = 12000, Default = 12000
,
                };
		
        /// <summary>
        /// Casts eDuration to a row index and eConstraint to a column index, so those enums'
        /// numeric values must follow the tables' row and column order. For example, row 1, column
        /// 2 gives 1500 for eCNE and 5000 otherwise. Indexes outside 0 to 7 or 0 to 4 throw
        /// IndexOutOfRangeException.
        /// </summary>
        public static int GetToneDurationConstraint(eType99Format eFormat, eType99Duration eDuration, eType99Constraint eConstraint)
		{
			if (eFormat == eType99Format.eCNE)
			{
				return CNE_PERIODS[(int) eDuration, (int) eConstraint];
			}
			else
			{
				return MOT_PERIODS[(int) eDuration, (int) eConstraint];
			}
		}

		/// <summary>
		/// Sets the default values.
		///  This method always sets the default value to the tone frequency fields not in use,
		///  and to the fields in use when the custom set is off or a record is added
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="format">The format.</param>
		/// <param name="recordNumber">The record number.</param>
		public static void SetDefaultValues(Iprovider provider, eType99Format format, int recordNumber, bool isAddRecord)
		{
			string[] arrActiveFields = null;
			string[] arrInactiveFields = null;
			IdbItem item = provider.Items[37];
			// Custom mode is on only when T99CustomSet holds exactly 1; any other value counts as
			// off.
			bool bIsCustom = (item.Fields["T99CustomSet"].get_ValueLong(recordNumber) == 1);

			// In custom mode the custom fields are active and the standard fields inactive;
			// otherwise it is the reverse.
			if (bIsCustom)
			{
				arrActiveFields = GetCustomFrequencyFields(provider);
				arrInactiveFields = GetFrequencyFields(provider);
			}
			else
			{
				arrActiveFields = GetFrequencyFields(provider);
				arrInactiveFields = GetCustomFrequencyFields(provider);
			}
			// Active fields keep their values only when custom mode is on and the record is not
			// being added. In every other case they are reset, and inactive fields are always
			// reset below.
			if (bIsCustom == false || isAddRecord == true)
			{
				foreach (string fieldName in arrActiveFields)
				{
					provider.get_Field(fieldName).set_ValueString(recordNumber, GetDefaultFrequency(format));
				}
			}
			foreach (string fieldName in arrInactiveFields)
			{
				provider.get_Field(fieldName).set_ValueString(recordNumber, GetDefaultFrequency(format));
			}

			// All eight tone-period fields get the table defaults on every call, regardless of
			// custom mode or isAddRecord.
			item.Fields["T99MinFirstTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eFirstToneMin, eType99Constraint.eDefaultValue));
			item.Fields["T99MaxFirstTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eFirstToneMax, eType99Constraint.eDefaultValue));
			item.Fields["T99MinGapPeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eGapMin, eType99Constraint.eDefaultValue));
			item.Fields["T99MaxGapPeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eGapMax, eType99Constraint.eDefaultValue));
			item.Fields["T99MinSecondTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eSecondToneMin, eType99Constraint.eDefaultValue));
			item.Fields["T99MaxSecondTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eSecondToneMax, eType99Constraint.eDefaultValue));
			item.Fields["T99MinAllCallTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eAllCallToneMin, eType99Constraint.eDefaultValue));
			item.Fields["T99MaxAllCallTonePeriod"].set_ValueLong(recordNumber, GetToneDurationConstraint(format, eType99Duration.eAllCallToneMax, eType99Constraint.eDefaultValue));
		}

		/// <summary>
		/// Gets the custom frequency fields.
		/// </summary>
		public static string[] GetCustomFrequencyFields(Iprovider provider)
		{
			// The TierName check takes the first four custom fields for that one tier and all
			// sixteen for any other. The constant is split on every call, so each caller gets a
			// fresh array.
			if (provider.TierName == "TM8200")
			{
				string str = cCUSTOM_TONE_FREQ_FIELD;
				return str.Split(Convert.ToChar(cLIST_DELIMITER));
			}
			else
			{
				string str = cCUSTOM_TONE_FREQ_FIELD_ALL;
				return str.Split(Convert.ToChar(cLIST_DELIMITER));
			}
		}

		/// <summary>
		/// Gets the frequency fields.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="strFieldName">The field name.</param>
		public static string[] GetFrequencyFields(Iprovider provider, string strFieldName = "")
		{
			// With no field name, the tier picks four or sixteen fields, as in
			// GetCustomFrequencyFields. With a name, its last character picks a group:
			// "37.T99ToneB3" gives the third group, while "37.T99ToneA" ends in a letter and falls
			// to the first.
			if (string.IsNullOrEmpty(strFieldName))
			{
				if (provider.TierName == "TM8200")
				{
					static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD;
				}
				else
				{
					static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD_ALL;
				}
			}
			else
			{
				switch (Strings.Right(strFieldName, 1))
				{
					case "2":
						static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD2;
						break;
					case "3":
						static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD3;
						break;
					case "4":
						static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD4;
						break;
					default:
						static_GetFrequencyFields_strToneFields = cTONE_FREQ_FIELD;
						break;
				}
			}
			
			return static_GetFrequencyFields_strToneFields.Split(Convert.ToChar(cLIST_DELIMITER));
		}

		/// <summary>
		/// Gets the tone frequencies.
		/// </summary>
		/// <param name="provider">The provider.</param>
		/// <param name="derivedFieldID">The derived field ID.</param>
		/// <param name="recordNumber">The record number.</param>
		public static void GetToneFrequencies(Iprovider provider, string derivedFieldID, int recordNumber)
		{
			string[] strActiveToneFields = null;
			string[] strInactiveToneFields = null;
			string strFrequency = string.Empty;
			IdbItem item = provider.Items[37];
			bool bIsCustom = item.Fields["T99CustomSet"].get_ValueLong(recordNumber) == 1;
			// The record's table format drives the non-custom range check and the default written
			// to inactive fields.
			eType99Format eType99Format = (eType99Format)item.Fields["T99TableFormat"].get_ValueLong(recordNumber);
			// Stored frequencies in tenths, in the same order as the active field list. It must
			// hold at least as many entries as there are active fields.
			VLong vTableFreq = item.Fields["T99TableFreq"].get_ValueNumList(recordNumber);

			if (bIsCustom)
			{
				strActiveToneFields = GetCustomFrequencyFields(provider);
				strInactiveToneFields = GetFrequencyFields(provider);
			}
			else
			{
				strActiveToneFields = GetFrequencyFields(provider);
				strInactiveToneFields = GetCustomFrequencyFields(provider);
			}

			for (int i = 0; i <= strActiveToneFields.Length - 1; i++)
			{
				// A stored 5175 becomes 517.5.
				double frequency = vTableFreq[i] / 10.0;
				if (bIsCustom)
				{
					// Custom values are checked against the MOT range, 288.5 to 2468.2, whatever
					// the table format. Out-of-range values, including 3100.0 from a stored 31000,
					// show as 0.
					if (frequency < GetFrequencyMin(eType99Format.eMotorola) | frequency > GetFrequencyMax(eType99Format.eMotorola))
					{
						frequency = 0;
					}
				}
				else
				{
					// Standard values use the record's own format range. So 300.0 passes for a
					// non-CNE format but becomes 0 for eCNE, whose minimum is 517.5.
					if (frequency < GetFrequencyMin(eType99Format) | frequency > GetFrequencyMax(eType99Format))
					{
						frequency = 0;
					}
				}
			
				// Zero is written with no decimals ("0"). Anything else gets one decimal and a
				// leading digit in the current culture's number format.
				if (frequency == 0.0)
				{
					strFrequency = Strings.FormatNumber(frequency, 0, TriState.True);
				}
				else
				{
					strFrequency = Strings.FormatNumber(frequency, 1, TriState.True);
				}
				provider.get_Field(strActiveToneFields[i]).set_ValueString(recordNumber, strFrequency);
			}
			// The other set of fields is reset to the format default, so only one set holds values
			// at a time.
			foreach (string sFields in strInactiveToneFields)
			{
				provider.get_Field(sFields).set_ValueString(recordNumber, GetDefaultFrequency(eType99Format));
			}
		}

		/// <summary>
		/// Transform Tone Frequencies from UI to Sw Item
		/// </summary>
		/// <param name="provider"></param>
		/// <param name="recordNumber"></param>
		public static void SetToneFrequencies(Iprovider provider, int recordNumber)
		{            
			// Reads the custom fields when T99CustomSet is 1 and the standard fields otherwise.
			// Either way, the results go into the same stored lists.
			IdbItem item = provider.Items[37];			
			bool bIsCustom = item.Fields["T99CustomSet"].get_ValueLong(recordNumber) == 1;
			eType99Format eType99Format = (eType99Format)item.Fields["T99TableFormat"].get_ValueLong(recordNumber);			
			string[] strCustomToneFields = null;
			VLong vCustomFrequency = new VLong();
			vCustomFrequency.Capacity = 16;
			VString vStringNumericSort = new VString();
			// Keeps the keys built below in order. Their fixed-width zero padding makes string
			// order follow numeric frequency order.
			vStringNumericSort.Sorted = true;
			vStringNumericSort.Capacity = 16;

			if (bIsCustom)
			{
				strCustomToneFields = GetCustomFrequencyFields(provider);
			}
			else
			{
				strCustomToneFields = GetFrequencyFields(provider);
			}
			int fieldCount = strCustomToneFields.Length;
			int iFrequency, iNumericValue;
			string sNumericSort;
			for (int i = 0; i <= fieldCount - 1; i++)
			{
				// Parses the UI string with the current culture, which matches the localized
				// decimal symbol, then scales to tenths: "517.5" gives 5175.
				iFrequency = Convert.ToInt32(Convert.ToDouble(provider.get_Field(strCustomToneFields[i]).get_ValueString(recordNumber)) * 10);
				// A zero is stored as 31000, so it sorts after every real frequency, since the
				// largest is 24682.
				if (iFrequency == 0)
				{
					iFrequency = cMOT_TONE_D_VALUE;
				}
				vCustomFrequency.Add(iFrequency);
				iNumericValue = (int)((i + 1));
				// Each key is seven digits of frequency plus the three-digit, 1-based field
				// position: 5175 in field 1 gives "0005175001".
				sNumericSort = iFrequency.ToString("0000000") + iNumericValue.ToString("000");
				vStringNumericSort.Add(sNumericSort);
			}
			int mixingFrequency = GetMixingFrequency(eType99Format);
			int lowerBoundOffset = GetLowerBoundOffset(eType99Format);
			int upperBoundOffset = GetUpperBoundOffset(eType99Format);
			VLong vToneSetRemapTable = new VLong();
			vToneSetRemapTable.Capacity = 16;
			VLong vToneSetUpperBound = new VLong();
			vToneSetUpperBound.Capacity = 16;
			VLong vlToneSetLowerBound = new VLong();
			vlToneSetLowerBound.Capacity = 16;

			int iPosition, iNum;
			string sValue;
			// Walks the keys in ascending frequency order and splits each back into frequency and
			// position. Suppose fields 1 and 2 hold 600.0 and 517.5. The keys sort as "0005175002"
			// then "0006000001", giving remap 2,1, lower bounds 5100,5925 and upper bounds
			// 5250,6075.
			for (iPosition = 0; iPosition <= fieldCount - 1; iPosition++)
			{
				sValue = vStringNumericSort[iPosition];
				iNum = Convert.ToInt32(Strings.Left(sValue, sValue.Length - 3));
				vToneSetRemapTable.Add(Convert.ToInt32(Strings.Right(sValue, 3)));
				// A value of 0 or 31000 is used as both bounds, with no offset.
				if (iNum == 0 | iNum == cMOT_TONE_D_VALUE)
				{
					vlToneSetLowerBound.Add(iNum);
					vToneSetUpperBound.Add(iNum);
				}
				else
				{
					vlToneSetLowerBound.Add((int)((iNum - lowerBoundOffset)));
					vToneSetUpperBound.Add((int)((iNum + upperBoundOffset)));
				}
			}
			// T99TableFreq keeps the unsorted field order, while the bounds and remap table follow
			// sorted order. The mixing frequency depends only on the format.
			item.Fields["T99TableFreq"].set_ValueNumList(recordNumber, vCustomFrequency);
			item.Fields["T99ToneSetUpperBound"].set_ValueNumList(recordNumber, vToneSetUpperBound);
			item.Fields["T99ToneSetLowerBound"].set_ValueNumList(recordNumber, vlToneSetLowerBound);
			item.Fields["T99ToneSetRemapTable"].set_ValueNumList(recordNumber, vToneSetRemapTable);
			item.Fields["T99ToneSetMixingFreq"].set_ValueLong(recordNumber, mixingFrequency);
		}
		/// <summary>
		/// Gets the minimum frequency.
		/// </summary>
		/// <param name="format">The format.</param>
		// Gets the minimum frequency
		public static double GetFrequencyMin(eType99Format format)
		{
			// Gives 517.5 for eCNE and 288.5 for any other format. GetToneFrequencies uses this as
			// the lowest value it shows unchanged.
			if (format == eType99Format.eCNE)
			{
				return cCNE_FREQUENCY_MIN;
			}
			else
			{
				return cMOT_FREQUENCY_MIN;
			}
		}

		/// <summary>
		/// Gets the maximum frequency.
		/// </summary>
		/// <param name="format">The format.</param>
		public static double GetFrequencyMax(eType99Format format)
		{
			// Gives 967.5 for eCNE and 2468.2 for any other format. Values above this show as 0 in
			// GetToneFrequencies.
			if (format == eType99Format.eCNE)
			{
				return cCNE_FREQUENCY_MAX;
			}
			else
			{
				return cMOT_FREQUENCY_MAX;
			}
		}

		/// <summary>
		/// Gets the frequency exclusions.
		/// </summary>
		/// <param name="format">The format.</param>
		// Gets the frequency exclusions
		public static string[] GetFrequencyExclusions(eType99Format format)
		{
			// eCNE gets an empty array. Any other format gets a one-element array holding the
			// localized MOT range string.
			if (format == eType99Format.eCNE)
			{
				return new string[0];
			}
			else
			{
				return new string[] { CommonGlobals.LocalizeString(cMOT_FREQUENCY_EXCLUSIONS) };
			}
		}

		#endregion
	}
}
