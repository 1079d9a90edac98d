#pragma warning disable
namespace Tiers.Tx9100
{
   public enum EMDC1200SequenceDefaults : int
   {
      /// <summary>
      /// ANI and Emergency use different default sequence codes.
      /// </summary>
      ANI = 0x8001,
      Emergency = 1,
      Stun = 0xD400,
      Revive = 0xD430
   }//eMDC1200SequenceDefaults

   internal static class ProjectConstants
    {
      #region Other Constants
      /// <summary>
      /// Defines the step size and maximum size of the channel spacing 
      /// parameters.
      /// </summary>
      public const float cSTEP_CHANNEL_SPACING = 0.125f;
      /// <summary>
      /// At a step of 0.125, the spacing range from 0 to 25 holds 200 steps.
      /// </summary>
      public const short cMAX_CHANNEL_SPACING = 25;
      #endregion
   }
}
