/*
 * Decides whether a calibration form may open. It maps the form's name to the radio state that
 * form needs and passes that state to the base class's EnsureRadioIsInCorrectState, which switches
 * the radio, runs checks and initialises the form's test. Names are matched case-insensitively.
 * The specifications form and any unlisted name need the Ready state; each other listed form needs
 * CCTM. The specifications form opens even when the radio state is unknown or the state change
 * fails.
 */
using Types;
using XpaCore;

namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// Supplies the form-to-state mapping and the InitialiseTest hook that PermitOpenFormBase calls
    /// at the end of a successful state change.
    /// </summary>
    class CalTmaTpaPermitOpenForm : PermitOpenFormBase
    {
        // A not entirely apropriate name. If false is returned, open is not permitted.
        // If true is returned, open is permitted. If the open is permitted, the radio interface
        // may have been initialised, or cancelled. But the result is then true (for some reason).
        public bool PermissionToOpenFormByFormName(string formName, ICalTier tier)
        {
            // Starting at Ready means names that fall through to default need the same state as
            // the specifications form.
            ePhoenix_Radio_State desiredState = ePhoenix_Radio_State.ePhoenix_Radio_Ready;
            // ToUpperInvariant makes the match independent of the name's case, e.g.
            // "usrCtlCalMute" hits the USRCTLCALMUTE case.
            switch(formName.ToUpperInvariant())
            {
                case "USRCTLCALSPECIFICATIONS":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_Ready;
                    break;
                    
                case "USRCTLCALDATA":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;
                
                case "USRCTLCALTCXO":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;
                
                case "USRCTLCALAD6521":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;
                
                case "USRCTLCALRECEIVER":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALMUTE":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALFINALGATEBIAS1":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALFINALGATEBIAS2":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALTXDRIVERBIASLIMIT":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;
                    
                case "USRCTLCALTXPOWERCONTROL":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;
                    
                case "USRCTLCALVARIABLEPARAMS":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALDIAGNOSTICS":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALFETUNINGRSSI":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALHPMCLAMPPOWER":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALVCOMODDEVIATION":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALPORFINALGATEBIAS":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLCALDATAPORTABLE":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                case "USRCTLMOVESENSE":
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                    break;

                default:
                    desiredState = ePhoenix_Radio_State.ePhoenix_Radio_Ready;
                    break;
            }

            // The specifications form always returns true. While the radio state is Unknown no
            // state change is attempted; otherwise the attempt is made and its result is ignored.
            if(CommonGlobals.EqualsIgnoreCaseInvariant(formName, "USRCTLCALSPECIFICATIONS"))
            {
                if(tier.Messenger.PhoenixRadioState != ePhoenix_Radio_State.ePhoenix_Radio_Unknown)
                {
                    EnsureRadioIsInCorrectState(tier, desiredState, formName);
                }
                return true;
            }
            else
            {
                // Every other form opens only if the radio reached the desired state and passed
                // the base class checks.
                return EnsureRadioIsInCorrectState(tier, desiredState, formName);
            }
        }


        public override void InitialiseTest(ICalTier tier, string formName)
        {
            // The base class calls this as its last step, after the radio state and band checks
            // have passed.
            modvalTestInitialisation.
                InitialiseTest(
                tier, 
                formName);
        }

    }
}
