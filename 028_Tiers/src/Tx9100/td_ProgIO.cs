/*
 * Plain holders for programmable I/O data: one describes an action by key, name, byte ID and
 * deactivation state, the other a pin by ID, name, interface and input or output capability.
 * Callers fill the public fields directly.
 */
using TierSupport = Tiers.TierSupport;
using Tiers;
using Tiers.Tx9100;
using XpaCore;
using Types;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;

namespace Tiers.Tx9100
{
    public class ProgIOActions
    {
        public string strKey = string.Empty;
        public string strName = string.Empty;
        public byte bytActionID;
        public bool blnDeactivationState;
    }
    class ProgIOPins
    {
        public byte bytPinID;
        public string strName = string.Empty;
        public string strInterface = string.Empty;
        public bool blnInputPin;
        public bool blnOutputPin;
    }
}
