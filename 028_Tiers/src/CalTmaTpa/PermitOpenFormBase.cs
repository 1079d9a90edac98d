using System;
using System.Threading;
using TerminalSupportSoftwareResources;
using Properties = TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{    
    /// <summary>
    /// Checks and switches the radio state before a calibration form opens; subclasses supply the
    /// test set-up that runs after.
    /// </summary>
    public abstract class PermitOpenFormBase
    {
        public abstract void InitialiseTest(ICalTier tier, string formName);

        /// <summary>
        /// Return true if the radio is in an acceptable state.
        /// Typically this is Phoenix controlled, currently we have no formes with Target mode requirements.
        /// This will also handle switching of the radio into the desired state if required.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="desiredState"></param>
        /// <param name="formName"></param>
        /// <returns></returns>
        public bool EnsureRadioIsInCorrectState(ICalTier tier, ePhoenix_Radio_State desiredState, string formName)
        {

            ITransMessage messenger = tier.Messenger;
            // Saved before the switch so it can tell whether control was only just gained.
            ePhoenix_Radio_State PreviousMessengerState = messenger.PhoenixRadioState;
            // User events stay disabled until the finally block, on every return and exception
            // path.
            messenger.RaiseDisableUserEvents(true);
            try
            {
                string commPort = messenger.GetSetting("CommPort");
                // A false result ends here with no tier or band checks.
                if(!messenger.ChangePhoenixRadioState(desiredState, commPort, false))
                {
                    // User probably cancelled from the errors dialog.
                    return false;
                }
                else if (messenger.PhoenixRadioState == ePhoenix_Radio_State.ePhoenix_Radio_CCTM &&
                         PreviousMessengerState != ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
                {
                    // Just established communications with the radio.

                    // Check that the radio's tier type is the same as the CPS' tier type.
                    if (!string.Equals(tier.CurrentTierInfo.TierName, tier.Messenger.GetLastDecodedConfigData().TierName, StringComparison.OrdinalIgnoreCase))
                    {
                        messenger.MsgBox(Properties.Resources.cal_TheAttachedRadioDoesNotMatchTheSelectedTier, MsgBoxStyle.Critical);
                        return false;
                    }

                    if (!tier.CalParameters.IsConnectedRadioSupported(tier))
                    {
                        messenger.MsgBox(Properties.Resources.Info_AttachedRadioUnsupported, MsgBoxStyle.Critical);
                        return false;
                    }

                    // The pause comes before the command 700 that follows.
                    Thread.Sleep(200);
                    // On radios where command 700 is flagged unstable, it is sent later per form
                    // instead of here.
                    if(!modCal.RadioHasUnstableSevenHundredCommand(tier))
                    { 
                        // A null reply means the command failed, and the form does not open.
                        if(messenger.PhoenixCommand(700, "0") == null)
                        {
                            // failed to go Target
                            return false;
                        }
                    }
                }

                // This is an extra check that asserts the radio that we are calibrating is the same
                // one that is attached. Without this, you cannot open the calibration form if the attached
                // radio has a sufficiently low power output.
                if (desiredState == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
                {
                    // Check that the band of the radio matches the selected tier.

                    string strHardwareBandDesc = messenger.GetLastDecodedConfigData().BandDescription;
                    // Throws ArgumentException when the radio band is not among the supported
                    // bands.
                    int iTierBand = tier.BandLimits.GetBandLimitsByBandDesc(strHardwareBandDesc).BandType;

                    // use Band_t9k_cal, TFG on the other hand programs it with the radio band type & uses Band_t9k_tfg Config
                    if (tier.CurrentProvider.get_Field("Band_t9k_cal").get_ValueLong(1) != iTierBand)
                    {
                        messenger.MsgBox(Properties.Resources.ConnectedRadioBand_DoesNotMatchSelected, MsgBoxStyle.Exclamation, strHardwareBandDesc);
                        return false;
                    }
                    Thread.Sleep(200);
                    if (modCal.RadioHasUnstableSevenHundredCommand(tier))
                    {
                        // Forms in this list get argument "0"; every other form gets "2".
                        switch(formName.ToUpperInvariant())
                        {
                            case "USRCTLCALFINALGATEBIAS1":
                            case "USRCTLCALFINALGATEBIAS2":
                            case "USRCTLCALTXDRIVERBIASLIMIT":
                            case "USRCTLCALTXPOWERCONTROL":
                            case "USRCTLCALHPMCLAMPPOWER":
                            case "USRCTLCALPORFINALGATEBIAS":
                            case "USRCTLCALDATAPORTABLE":
                            // Transmit Other is in two places, targetForm is USRCTLCALPOWERCONTROL and USRCTLCALPORFINALGATEBIAS
                            if(messenger.PhoenixCommand(700, "0") == null)
                            {
                                // failed to go Target
                                return false;
                            }
                            break;

                            default:
                            if(messenger.PhoenixCommand(700, "2") == null)
                            {
                                // failed to go Target
                                return false;
                            }
                            break;
                        }
                    }
                }                            
                
                // Runs only after all checks pass and the radio is in the wanted state.
                InitialiseTest(tier, formName);

                return true;
            }
            finally
            {
                // Re-enables user events even if a check threw.
                messenger.RaiseDisableUserEvents(false);
            }
        }
    }
}
