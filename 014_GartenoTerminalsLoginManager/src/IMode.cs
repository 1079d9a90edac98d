/*
 * Contract for a device mode: entering it over a serial port, checking whether it is already
 * active, and reporting baud rate changes.
 */
using System;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public interface IMode
    {
        event EventHandler<EventArgs<int>> BaudRateChanged;

        byte[] ActivateMode(ISerialWrapper serialPort, byte resetResponse);
        byte[] ActivateMode(ISerialWrapper serialPort);

        bool IsModeAreadyActive(ISerialWrapper serialPort);

    }
}
