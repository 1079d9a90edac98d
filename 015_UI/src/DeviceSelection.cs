/*
 * Holds one selectable entry's label and index, both fixed at construction, together with a
 * checkbox state that callers may read or change through Checked.
 */
using System;
using System.Windows.Forms;
using Transformer;

namespace UI
{
    public class DeviceSelection
    {
        private string _label;
        private selectDeviceCheckboxStates _checked;
        private int _index;

        /// <summary>
        /// The @ prefix lets the C# keyword checked be used as the parameter name.
        /// </summary>
        public DeviceSelection(string label, selectDeviceCheckboxStates @checked, int index)
        {
            _label = label;
            _checked = @checked;
            _index = index;
        }

        public string Label
        {
            get
            {
                return _label;
            }
        }

        public int Index
        {
            get
            {
                return _index;
            }
        }

        public selectDeviceCheckboxStates Checked
        {
            get
            {
                return _checked;
            }
            set
            {
                _checked = value;
            }
        }
    }
}
