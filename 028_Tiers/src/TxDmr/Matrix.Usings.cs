using Garteno.CalibrationParametersReader.IDB;
using VectorComLib;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using System.Windows.Forms;

namespace Tiers.TxDmr
{
    public partial class Matrix
    {
    }
}
