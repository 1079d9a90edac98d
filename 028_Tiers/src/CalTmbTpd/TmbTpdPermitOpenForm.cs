/*
 * Decides whether a calibration form may open, and sets up its test. The listed receiver, ADC,
 * cal-data and transmitter forms require the radio to be in the ePhoenix_Radio_CCTM state, which
 * is checked through the inherited EnsureRadioIsInCorrectState. Any other form name is passed to
 * the delegate tier's validator. Test setup is handed to modvalTestInitialisation.
 */
using System;
using System.Windows.Forms;
using Tiers;
using Types;
using Tiers.CalTmaTpa;
using TerminalSupportSoftwareResources;

namespace Tiers.CalTmbTpd 
{
    class TmbTpdPermitOpenForm : PermitOpenFormBase
    {		
		
		  public bool PermissionToOpenFormByFormName(string formName, ICalTier tier, ICalTier delegateTier)
			{
				// Every case that reaches the state check below overwrites this starting value of
				// 0.
				ePhoenix_Radio_State requiredState = 0;
				// Names are matched upper-cased, so the casing of formName does not matter; a null
				// formName throws here.
				switch(formName.ToUpperInvariant())
				{
					
					case "USRCTLDIGITALCALRECEIVER":
					case "USRCTLDIGITALCALADC":
					case "USRCTLCALDATADIGITAL":
                    case "USRCTLCALDATADIGITALPORTABLE":
                        requiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
						break;
						
                    case "USRCTLCALHPMCLAMPPOWER":
                    case "USRCTLCALTXPOWERCONTROL":
                    case "USRCTLCALFINALGATEBIAS1":
                    case "USRCTLCALFINALGATEBIAS2":
                    case "USRCTLCALTXDRIVERBIASLIMIT":
                        requiredState = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
						break;
						
					default:
							return delegateTier.Validator.PermissionToOpenFormByFormName(formName);
				}
				
				
			
				return EnsureRadioIsInCorrectState(tier, requiredState, formName);
			}
		
		
		
		 public override void InitialiseTest(ICalTier tier, string formName)
        {
            modvalTestInitialisation.InitialiseTest(tier, formName);
        }
		
       
    }
}
