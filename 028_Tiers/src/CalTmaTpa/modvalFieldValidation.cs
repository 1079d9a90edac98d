/*
 * Validates a changed field by dispatching on its upper-cased UIID to the calibration step that
 * owns it. Slider changes are sent on to the radio, and checkbox changes pass a test frequency
 * index. Because value is passed by ref, some handlers can replace the value the caller sees.
 * Handlers that return a bool decide the result; the others, and any unlisted UIID, give true.
 */
using System;
using Types;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    internal static class modvalFieldValidation
    {
        public static bool ValidatingByUIID(ICalTier tier, string uiid, ref object value, int recordNumber)
        {
            switch (uiid.ToUpperInvariant())
            {
                // The whole band partition is checked in one call, whatever the record number.
                case "BAND_T9K_CAL":
                    {
                        modvalCalSpecifications.BandCalFieldValidation(tier);
                        break;
                    }
                case "TXDRIVERBIAS":
                    {
                        modvalCalTxDriverBiasLimit.SendDACToRadio(tier, value, uiid);
                        break;
                    }
                // Receiver checkboxes F0 to F4 map to indices 0 to 4 and pass the new value along
                // with the index.
                case "RECEIVERTESTFREQCHECKBOXF0":
                    {
                        return modvalCalReceiver.ChangeReceiverTestFreq(tier, 0, value);
                    }
                case "RECEIVERTESTFREQCHECKBOXF1":
                    {
                        return modvalCalReceiver.ChangeReceiverTestFreq(tier, 1, value);
                    }
                case "RECEIVERTESTFREQCHECKBOXF2":
                    {
                        return modvalCalReceiver.ChangeReceiverTestFreq(tier, 2, value);
                    }
                case "RECEIVERTESTFREQCHECKBOXF3":
                    {
                        return modvalCalReceiver.ChangeReceiverTestFreq(tier, 3, value);
                    }
                case "RECEIVERTESTFREQCHECKBOXF4":
                    {
                        return modvalCalReceiver.ChangeReceiverTestFreq(tier, 4, value);
                    }
                case "BIAS1DACSLIDERA":
                case "BIAS1DACSLIDERB":
                case "BIAS1DACSLIDERC":
                case "BIAS1DACSLIDERD":
                case "BIAS2DACSLIDERA":
                case "BIAS2DACSLIDERB":
                case "BIAS2DACSLIDERC":
                case "BIAS2DACSLIDERD":
                    {
                        // InStr with a binary compare is case-sensitive and returns 0 when TPA is
                        // absent. Only connected tier names containing TPA use the Por final bias
                        // handler, which takes both tier and value by ref.
                        if (Strings.InStr(tier.Messenger.GetLastDecodedConfigData().TierName, "TPA", CompareMethod.Binary) > 0)
                        {
                            modvalPorCalFinalBias.SendDACToRadio(ref tier, uiid, ref value);
                        }
                        else
                        {
                            modvalCalFinalBias.SendDACToRadio(tier, uiid, value);
                        }
                        break;
                    }
                // Power checkboxes map F0 to F4 to indices 0 to 4, but unlike the receiver ones
                // they do not pass the value.
                case "TXPWRCHECKBOXF0":
                    {
                        return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 0);
                    }
                case "TXPWRCHECKBOXF1":
                    {
                        return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 1);
                    }
                case "TXPWRCHECKBOXF2":
                    {
                        return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 2);
                    }
                case "TXPWRCHECKBOXF3":
                    {
                        return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 3);
                    }
                case "TXPWRCHECKBOXF4":
                    {
                        return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 4);
                    }
                case "TXPWRDACSLIDERVL":
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                case "TXPWRDACSLIDERH":
                    {
                        // The power slider handler gets value by ref, but nothing is returned from
                        // it here, so these UIIDs always validate as true.
                        modvalCalPwrControl.SendDACToRadio(tier, ref value, uiid);
                        break;
                    }

                case "TXDRIVERBIAS0":
                case "TXDRIVERBIAS1":
                case "TXDRIVERBIAS2":
                case "TXDRIVERBIAS3":
                case "TXDRIVERBIAS4":
                    {
                        // Driver bias 0 to 4 return the HPM clamp handler's result directly.
                        return modvalCalHPMClampPower.SendDACToRadio(tier, ref value, uiid);
                    }
            }
            return true;
        }
    }
}
