/*
 * Runs the shutdown step of a calibration form when it closes, chosen by upper-cased form name,
 * and returns that step's result. The specifications form runs its validation and returns true, as
 * does any unlisted form. UI updates on field change are switched off meanwhile, and the finally
 * block restores the saved setting after every return and after an exception.
 */
using System;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    internal static class modvalFormValidation
    {
        /// <summary>
        /// Run form validation upon closing the form
        /// </summary>
        /// <param name="formName">FormName to perform form validation upon</param>
        public static bool FormValidationByFormName(string formName, ICalTier tier)
        {
            // The setting is saved before the try, so the finally block has the original value to
            // put back.
            bool myUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                // Temporarily disable CPS field change event handling to prevent unwanted UI updates, Tester Control should not create these UI update events
                tier.CurrentProvider.UpdateUIOnFieldChange = false;

                switch (formName.ToUpperInvariant())
                {
                    case "USRCTLCALRECEIVER":
                        {
                            return modvalCalReceiver.TestShutdown(tier);
                        }
                    case "USRCTLCALFINALGATEBIAS1":
                    case "USRCTLCALFINALGATEBIAS2":
                        {
                            return modvalCalFinalBias.TestShutdown(tier);
                        }
                    case "USRCTLCALTXPOWERCONTROL":
                        {
                            return modvalCalPwrControl.TestShutdown(tier);
                        }
                    case "USRCTLCALTXDRIVERBIASLIMIT":
                        {
                            return modvalCalTxDriverBiasLimit.TestShutdown(tier);
                        }
                    // The TCXO and VCO mod deviation forms share the one TestShutdown in
                    // modvalCalTcxoVcoModDeviation.
                    case "USRCTLCALTCXO":
                    case "USRCTLCALVCOMODDEVIATION":
                        {
                            return modvalCalTcxoVcoModDeviation.TestShutdown(tier);
                        }
                    case "USRCTLCALMUTE":
                        {
                            return modvalCalMute.TestShutdown(tier);
                        }
                    case "USRCTLCALSPECIFICATIONS":
                        {
                            modvalCalSpecifications.SpecificationsCalFormValidation(tier);
                            break;
                        }
                    case "USRCTLCALHPMCLAMPPOWER":
                        {
                            return modvalCalHPMClampPower.TestShutdown(tier);
                        }
                    case "USRCTLCALPORFINALGATEBIAS":
                        {
                            // The Por shutdown takes the tier by ref. The finally block restores
                            // the setting on whichever provider the tier variable holds at that
                            // point.
                            return modvalPorCalFinalBias.TestShutdown(ref tier);
                        }
                }
                return true;
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = myUpdateUIOnFieldChange;
            }
        }
    }
}
