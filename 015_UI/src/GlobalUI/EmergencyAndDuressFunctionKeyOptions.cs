/*
 * User control grouping the emergency, duress and cancel-call key hold-time fields with a custom
 * keypress-duration option.
 */
using System.Windows.Forms;

namespace UI.GlobalUI {
    public partial class EmergencyAndDuressFunctionKeyOptions : UserControl {
        public EmergencyAndDuressFunctionKeyOptions() {
            // Builds the child fields; every text field starts disabled.
            InitializeComponent();
        }
    }
}
