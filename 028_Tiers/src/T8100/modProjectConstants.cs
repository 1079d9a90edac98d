/*
 * Declares sub-band frequency limits, enums that lay out fixed-format burst slots, index enums for
 * Type 99 test data and durations, and message box styles. The burst count enum feeds the burst
 * offset enum, so the two must change together.
 */
#pragma warning disable
using Microsoft.VisualBasic;

namespace Tiers.T8100
{
   public struct ChanSubBands
    {
      public double SubBandMinFreq;
      public double SubBandMaxFreq;
      public double SubBandMinTolerance;
      public double SubBandMaxTolerance;
    } //ChanSubBands
    /// <summary>
    /// Number of slots each burst type occupies. Changing a count shifts every later offset in
    /// eFixedFormatBurstOffset.
    /// </summary>
    public enum eFixedFormatBurstCount
    {
      effbRepeaterCount = 5,
      effbCallerIDCount = 2,
      effbTxCallCount = 10,
      effbStatusCount = 24,
      effbRepeaterAccessTonesCount = 5,
      effbLeadInTonesCount = 5,
    } //eFixedFormatBurstCount

    /// <summary>
    /// Values run from 0 to 6 in the same order as the count and offset enums. effbtEndOfBurstTypes
    /// equals the number of real types, which is 6.
    /// </summary>
    public enum eFixedFormatBurstType
    {
      effbtRepeater = 0,
      effbtCallerID,
      effbtTxCall,
      effbtStatus,
      effbtRepeaterAccessTones,
      effbtLeadInTones,
      effbtEndOfBurstTypes
    } //eFixedFormatBurstType

    public enum eFixedFormatBurstOffset
    {
      effbRepeaterOffset = 1,
      /// <summary>
      /// Each offset is the previous offset plus the previous type's count, so the blocks sit end
      /// to end from 1: Repeater 1, CallerID 6, TxCall 8, Status 18, RepeaterAccessTones 42,
      /// LeadInTones 47.
      /// </summary>
      effbCallerIDOffset = effbRepeaterOffset + (int)eFixedFormatBurstCount.effbRepeaterCount,
      effbTxCallOffset = effbCallerIDOffset + (int)eFixedFormatBurstCount.effbCallerIDCount,
      effbStatusOffset = effbTxCallOffset + (int)eFixedFormatBurstCount.effbTxCallCount,
      effbRepeaterAccessTonesOffset = effbStatusOffset + (int)eFixedFormatBurstCount.effbStatusCount,
      effbLeadInTonesOffset = effbRepeaterAccessTonesOffset + (int)eFixedFormatBurstCount.effbRepeaterAccessTonesCount,
      /// <summary>
      /// One past the last lead-in slot: 47 + 5 = 52.
      /// </summary>
      effbEndOfBurstOffsets = effbLeadInTonesOffset + (int)eFixedFormatBurstCount.effbLeadInTonesCount,
    } //eFixedFormatBurstOffset

    //Type 99 Test Data Constraints
    public enum eType99Constraint
    {
      eMin = 0,
      eMax = 1,
      eDefaultValue = 2,
      eStep = 3,
      eExcluded = 4
    } //eType99Constraints

    //Type99 Configured Durations
    public enum eType99Duration
    {
       eFirstToneMin = 0,
       eFirstToneMax = 1,
       eGapMin = 2,
       eGapMax = 3,
       eSecondToneMin = 4,
       eSecondToneMax = 5,
       eAllCallToneMin = 6,
       eAllCallToneMax = 7
    } //eType99Durations

    //Type99 Format
    public enum eType99Format
    {
       eMotorola = 0,
       eCNE = 1
    } //eType99Format

   internal static class modProjectConstants
    {
      #region Other Constants
      public const MsgBoxStyle cERRORSTYLE = MsgBoxStyle.Exclamation;
      public const MsgBoxStyle cWARNINGSTYLE = MsgBoxStyle.Information;
      /// <summary>
      /// Bitwise OR combines the YesNo buttons with the Information icon.
      /// </summary>
      public const MsgBoxStyle cWARNINGYNSTYLE = MsgBoxStyle.YesNo | MsgBoxStyle.Information;
      #endregion
   } //modProjectConstants
}
