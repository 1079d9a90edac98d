/*
 * Defines two event-argument types: one carrying a sequence of devices for a configuration report,
 * the other carrying the names of skipped components, split into those not authorised and those
 * already loaded.
 */
using System;
using System.Collections.Generic;
using log4net;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    public class ReportConfigurationEventArgs : EventArgs<IEnumerable<IDevice>>
    {
        public ReportConfigurationEventArgs(IEnumerable<IDevice> devices) : base(devices) { }
    }

    public class ReportSkippedComponentsEventArgs : EventArgs
    {
        public IEnumerable<string> Unauthorised { get; private set; }
        public IEnumerable<string> AlreadyLoaded { get; private set; }

        public ReportSkippedComponentsEventArgs(IEnumerable<string> unauthorised, IEnumerable<string> alreadyLoaded)
        {
            Unauthorised = unauthorised;
            AlreadyLoaded = alreadyLoaded;
        }
    }
}
