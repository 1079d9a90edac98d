/*
 * Declares enums for local preset types and channel preset call states, plus message box styles
 * and trunk and area field limits.
 */
#pragma warning disable
using Microsoft.VisualBasic;

namespace Tiers.T8200
{
	/// <summary>
	/// No explicit values after the first, so members run from 0 to 4 in order. Reordering changes
	/// their numbers.
	/// </summary>
	public enum LocalPresetType : int
	{
		elptChannelSelcall = 0,
		elptChannelDTMF,
		elptNetworkSelcall,
		elptNetworkDTMF,
		elptNetworkPatchCall
	} //LocalPresetType

	public enum eChannelPresetCallState
	{
		ecpcsValid,
		ecpcsEmpty,
		ecpcsNoTxCall,
		ecpcsInvalid
	} //eChannelPresetCallState

   internal static class modProjectConstants
    {
      #region Other Constants
      public const MsgBoxStyle cERRORSTYLE = MsgBoxStyle.Exclamation;
      public const MsgBoxStyle cWARNINGSTYLE = MsgBoxStyle.Information;
      public const MsgBoxStyle cWARNINGYNSTYLE = MsgBoxStyle.YesNo | MsgBoxStyle.Information;
      /// <summary>
      /// Highest trunk channel value allowed, as a constant.
      /// </summary>
      public const int cMAX_TRUNK_CHANNELS = 1023;
      public const short cMAX_AREA_ZONE_SIL_FIELD_LGTH = 4;
      #endregion
   } //modProjectConstants
}
