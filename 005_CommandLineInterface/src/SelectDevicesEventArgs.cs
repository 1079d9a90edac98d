/*
 * Carries device labels to an event handler and lets the handler hand back one selection flag per
 * label.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources;

namespace CommandLineInterface
{
    public class SelectDevicesEventArgs: EventArgs
    {
        private IEnumerable<bool> _deviceSelections;
        public SelectDevicesEventArgs(IEnumerable<string> deviceLabels)
        {
            DeviceLabels = deviceLabels;
        }

        public IEnumerable<string> DeviceLabels { get; private set; }

        public IEnumerable<bool> DeviceSelections
        {
            get
            {
                return _deviceSelections;
            }

            set
            {
                // Null is accepted; otherwise the counts must match, so 3 labels need exactly 3
                // flags, or ArgumentException is thrown. Both sequences are enumerated here, so
                // lazy sequences get evaluated.
                if (value != null && value.Count() != DeviceLabels.Count())
                    throw new ArgumentException(NotTranslated.DeivceSelectionCountMustEqualDeviceCount);

                _deviceSelections = value;
            }
        }
    }
}
