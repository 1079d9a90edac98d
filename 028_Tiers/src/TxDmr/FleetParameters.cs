/*
 * Accepts an emergency identity only inside either of two fixed ranges. Any other value shows a
 * warning with the field's label and the range bounds, then returns false.
 */
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Types;
using Garteno.DataSchema.Torso;
using Tiers.T8200.TxDmr;
using XpaCore;
using TSupport = Tiers.TxDmr.TierSupport;
using DSUt = Garteno.DataSchema.Util;
using PR = TerminalSupportSoftwareResources.Properties.Resources;


namespace Tiers.TxDmr
{
    public class FleetParameters : Tiers.T8200.clsFleetParameters
    {
        public virtual bool ValidateEmergencyIdent(Itier tier, int newValue)
        {
            // Allow 0 - 8100 and 8170 - 8180
            if (newValue >= 0 && newValue <= 8100 || newValue >= 8170 && newValue <= 8180)
                return true;

            // The label comes from the prime emergency address field of the fleet identity table.
            // For example, 8150 falls in neither range and reaches this warning.
            string label = tier.Messenger.GetFieldLabel(ProviderExtensions.Torso(tier.CurrentProvider).DSDBM_MPT_FLEET_IDENTITY.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT.UIID);
            tier.Messenger.MsgBox(PR.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2_Or_Tk3_To_Tk4_, MsgBoxStyle.Exclamation, label, "0", "8100", "8170", "8180");

            return false;
        }
    }
}
