/*
 * Error codes for port and queue failures; the worker reports the queued-command timeout code
 * through QueueError.
 */
namespace Garteno.XPASerial {
    public enum eError {
        eCOM_PORT_OPEN_FAILED = unchecked((int)0x80040401),
        eCOM_PORT_CLOSE_FAILED = unchecked((int)0x80040402),
        eCOM_PORT_WRITE_FAILURE = unchecked((int)0x80040403),
        eCOM_PORT_IN_USE = unchecked((int)0x80040404),
        eQUEUE_ASYN_COMMAND_TIMEOUT = unchecked((int)0x80040405),
    };
}
