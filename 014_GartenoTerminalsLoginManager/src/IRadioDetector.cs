/*
 * Contract for waiting asynchronously until a device answers on a serial port, and for exposing
 * that port.
 */
using System;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public interface IRadioDetector : IDisposable
    {
        IAsyncResult BeginConnecting(object callerState, AsyncCallback callback);

        void EndConnecting(IAsyncResult result);

        ISerialWrapper SerialPort { get; }
    }
}
