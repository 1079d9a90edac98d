using System;
using System.Collections.Generic;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication
{
    public partial class Uploader
    {
        /// <summary>
        /// Writes one component into one device when the device authorises it, and adds the
        /// component's id to the loaded list. An unauthorised component is left out of that list,
        /// so it is reported as not authorised.
        /// </summary>
        private void LoadComponentIntoDevice<TSourceComponent>(IDevice device, TSourceComponent component,
                                                              Func<TSourceComponent, IFirmwareComponent> getFirmwareComponent,
                                                              List<string> loadedComponents)
            where TSourceComponent : IExtendedComponent
        {
            if (!component.IsAuthorisedFor(device))
            {
                return;
            }
            UploadFlow.WriteData(device, getFirmwareComponent(component));
            loadedComponents.Add(component.Id);
        }
    }
}
