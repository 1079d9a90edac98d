/*
 * Lists the internal states of a serial worker.
 */
namespace Garteno.Protocols.UpgradeApplication.Serial
{
    internal enum SerialWorkerState
    {
        ReceivingDataFromSerialWrapper,
        WaitingOnInstructions,
        BeingRead
    }
}
