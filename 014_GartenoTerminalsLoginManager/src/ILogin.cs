/*
 * Contract for logging into a device over a serial port: a synchronous login with Begin/End pairs,
 * a login that skips the reset exchange, and two reset calls, one with a time limit.
 */
using System;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public interface ILogin : IDisposable
    {
        ISerialWrapper SerialPort { get; }

        IMode Mode { get; }

        IAsyncResult BeginLogin(AsyncCallback callback, object state);

        byte[] LoginToDevice();

        void EndLogin(IAsyncResult result);

        IAsyncResult BeginLoginWithoutReset(AsyncCallback callback, object state);
        
        void LoginWithoutReset();
        
        void EndLoginWithoutReset(IAsyncResult result);

        void Reset();

        bool TryReset(int timeout);
    }
}
