using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace DataProvider
{
	/// <summary>
	/// Tells from a device's hardware identification string (HIS) what it is. The HIS reads
	/// "TMAB12-H601 0000": the product code (family "TMAB1", variant "2"), a dash, the band code
	/// ("H6") and the radio option ("01"), then the hardware revision after the space. The fourth
	/// letter of the family is B for a radio body and C for a control head.
	/// </summary>
	internal static class modRadioIdentification
	{
		private const string Unsupported = "Unsupported";

		/// <summary>
		/// The programming tier of each body family.
		/// </summary>
		private static readonly Dictionary<string, string> ProgTiers = new Dictionary<string, string>
		{
			{ "TMAB1", CommonConstants.cRADIO_TIER_TM8100 },
			{ "TMAB2", CommonConstants.cRADIO_TIER_TM8200 },
			{ "TMAB3", CommonConstants.cRADIO_TIER_TM9000 },
			{ "TPAB1", CommonConstants.cRADIO_TIER_TP9000 },
			{ "TMBB1", CommonConstants.cRADIO_TIER_TM9400 },
			{ "TPDB1", CommonConstants.cRADIO_TIER_TP9400 },
		};

		/// <summary>
		/// The calibration tier of each body product code; the TPDB12 options 01 and 02 are the
		/// intrinsically safe variants.
		/// </summary>
		private static readonly Dictionary<string, string> CalTiers = new Dictionary<string, string>
		{
			{ "TMAB12", CommonConstants.cCAL_TMA_Unsupported },
			{ "TMAB13", CommonConstants.cCAL_TMA_TB_Unsupported },
			{ "TMAB14", CommonConstants.cCAL_TMA_HP_Unsupported },
			{ "TMAB15", CommonConstants.cCAL_TMA_HP_TB_Unsupported },
			{ "TMAB22", CommonConstants.cCAL_TMA_Unsupported },
			{ "TMAB23", CommonConstants.cCAL_TMA_TB_Unsupported },
			{ "TMAB24", CommonConstants.cCAL_TMA_HP_Unsupported },
			{ "TMAB25", CommonConstants.cCAL_TMA_HP_TB_Unsupported },
			{ "TMAB32", CommonConstants.cCAL_TMA_STD },
			{ "TMAB33", CommonConstants.cCAL_TMA_TB },
			{ "TMAB34", CommonConstants.cCAL_TMA_HP },
			{ "TMAB35", CommonConstants.cCAL_TMA_HP_TB },
			{ "TPAB12", CommonConstants.cCAL_TPA },
			{ "TPAB13", CommonConstants.cCAL_TPA },
			{ "TMBB12", CommonConstants.cCAL_TMB },
			{ "TMBB13", CommonConstants.cCAL_TMB_TB },
			{ "TMBB14", CommonConstants.cCAL_TMB_HP },
			{ "TMBB15", CommonConstants.cCAL_TMB_HP_TB },
			{ "TPDB12", CommonConstants.cCAL_TPD },
		};

		/// <summary>
		/// Trims the padding a radio may send after the HIS and tells whether it has the form of
		/// one.
		/// </summary>
		public static bool ValidateHISRecord(ref string his)
		{
			his = (his ?? string.Empty).TrimEnd('\0', ' ');
			return Regex.IsMatch(his, "^[A-Z]{4}[0-9]{1,2}(-|$)");
		}

		public static bool IsControlHead(string his)
		{
			return his.Length >= 4 && his[3] == 'C';
		}

		/// <summary>
		/// The device type (DeviceType) of a device with this product code or HIS.
		/// </summary>
		public static int DeviceTypeFromHIS(string productCode)
		{
			return (int)(IsControlHead(productCode ?? string.Empty) ? DeviceType.Head : DeviceType.Body);
		}

		public static string GetCalTier(string his)
		{
			string calTier;
			if (his.Length < 6 || !CalTiers.TryGetValue(his.Substring(0, 6), out calTier))
			{
				return Unsupported;
			}
			if (calTier == CommonConstants.cCAL_TPD && his.Length >= 11)
			{
				switch (his.Substring(9, 2))
				{
					case "01":
						return CommonConstants.cCAL_TPD_IS_01;
					case "02":
						return CommonConstants.cCAL_TPD_IS_02;
				}
			}
			return calTier;
		}

		/// <summary>
		/// The programming tier of a body that runs software; a device without software cannot be
		/// programmed.
		/// </summary>
		public static string GetProgTier(string software, string his)
		{
			string progTier;
			if (string.IsNullOrEmpty(software) || his.Length < 5 || !ProgTiers.TryGetValue(his.Substring(0, 5), out progTier))
			{
				return Unsupported;
			}
			return progTier;
		}
	}
}
