/*
 * Shuts down the running calibration test when a form is validated, choosing the component by form
 * name. Other forms are deferred to the delegate tier's validator.
 */
using Tiers;
using Types;


namespace Tiers.CalTmbTpd
{
    static class modvalFormValidation
    {
        public static bool FormValidationByFormName(string formName, ICalTier tier, ICalTier delegateTier)
        {
            // UI updates on field change are switched off during shutdown. The previous setting is
            // restored in the finally block, even when a shutdown throws.
            bool oldupdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                // Unlike the other modules, this switch compares formName case-sensitively, so a
                // name in different casing reaches the delegate instead.
                switch (formName)
                {
                    case "usrctlDigitalCalReceiver":
                        return TierSupport.gobjLocalTier.ReceiverCalibration.TestShutdown(tier);
                    case "usrctlCalHPMClampPower":
                        return TierSupport.gobjLocalTier.ClampPower.TestShutdown(tier);
                    case "usrctlCalTxPowerControl":
                        return TierSupport.gobjLocalTier.PowerControl.TestShutdown(tier);
                    // Both gate bias forms share the CalFinalBias shutdown.
                    case "usrctlCalFinalGateBias1":
                    case "usrctlCalFinalGateBias2":
                        return  TierSupport.gobjLocalTier.CalFinalBias.TestShutdown(tier);
					case "usrctlCalTxDriverBiasLimit":
						return TierSupport.gobjLocalTier.TxDriverBiasLimit.TestShutdown(tier);
                    default:
                        return delegateTier.Validator.FormValidationByFormName(formName);
                }


            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = oldupdateUIOnFieldChange;

            }
		}
    }
}
