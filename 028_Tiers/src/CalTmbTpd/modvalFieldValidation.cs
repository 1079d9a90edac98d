/*
 * Validates a changed value on the receiver and transmitter calibration forms by routing it, by
 * upper-cased UIID, to the local tier component that owns the control. Checkbox cases pass a fixed
 * frequency index from 0 to 4, and slider cases send the value to the radio through each
 * component's SendDACToRadio. Cases that return the component's result let it refuse the change.
 * The power, final bias and driver bias-limit cases always report true. Unrecognised UIIDs go to
 * the delegate tier's validator with value passed by reference.
 */
using System;
using System.Windows.Forms;
using Tiers;
using Types;
using Tiers.CalTmbTpd;

namespace Tiers.CalTmbTpd
{
    static class modvalFieldValidation
    {
         public static bool ValidatingByUIID(ICalTier tier, ICalTier delegateTier, string uiid, object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "RECEIVERTESTFREQCHECKBOXF0":
                    // The checkbox suffix F0 to F4 becomes the frequency index:
                    // RECEIVERTESTFREQCHECKBOXF3 passes 3 together with the new checkbox value.
                    return TierSupport.gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 0, value);    
                case "RECEIVERTESTFREQCHECKBOXF1":
                    return TierSupport.gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 1, value);    
                case "RECEIVERTESTFREQCHECKBOXF2":
                    return TierSupport.gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 2, value);    
                case "RECEIVERTESTFREQCHECKBOXF3":
                    return TierSupport.gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 3, value);    
                case "RECEIVERTESTFREQCHECKBOXF4":
                    return TierSupport.gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 4, value);    
                case "TXDRIVERBIAS0":
                case "TXDRIVERBIAS1":
                case "TXDRIVERBIAS2":
                case "TXDRIVERBIAS3":
                case "TXDRIVERBIAS4":
                    // value is passed by reference, so the clamp-power component may replace it,
                    // but the change stays local because this method does not take value by
                    // reference.
                    return TierSupport.gobjLocalTier.ClampPower.SendDACToRadio(tier, ref value, uiid);
                case "TXPWRCHECKBOXF0":
                    // Unlike the receiver checkboxes, the transmit-power checkboxes pass only the
                    // index, not the value.
                    return TierSupport.gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 0);
                case "TXPWRCHECKBOXF1":
                    return TierSupport.gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 1);
                case "TXPWRCHECKBOXF2":
                    return TierSupport.gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 2);
                case "TXPWRCHECKBOXF3":
                    return TierSupport.gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 3);
                case "TXPWRCHECKBOXF4":
                    return TierSupport.gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 4);
                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    // The result is not used; the method returns true after the switch.
                    TierSupport.gobjLocalTier.PowerControl.SendDACToRadio(tier, value, uiid);
                    break;
                case "BIAS1DACSLIDERA":
                case "BIAS1DACSLIDERB":
                case "BIAS1DACSLIDERC":
                case "BIAS1DACSLIDERD":
                case "BIAS2DACSLIDERA":
                case "BIAS2DACSLIDERB":
                case "BIAS2DACSLIDERC":
                case "BIAS2DACSLIDERD":
                    TierSupport.gobjLocalTier.CalFinalBias.SendDACToRadio(tier, uiid, value);
                    break;
				case "TXDRIVERBIAS":
					// This single TXDRIVERBIAS control is separate from the numbered TXDRIVERBIAS0
					// to 4 controls. Its value must convert to Int32, or Convert.ToInt32 throws.
					TierSupport.gobjLocalTier.TxDriverBiasLimit.SendDACToRadio(tier, Convert.ToInt32(value), uiid);
					break;
					
                default:
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNumber);
            };

            return true;
        }
    }
}
