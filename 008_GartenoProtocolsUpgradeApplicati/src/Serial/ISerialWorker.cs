/*
 * Declares a serial port wrapper with an integer baud rate that raises DataReceived and
 * PacketComplete, sends raw bytes and starts receiving with a packet timeout.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Serial
{
    public interface ISerialWorker
    {
        int BaudRate { get; set; }
        event EventHandler<DataEventArgs> DataReceived;
        event EventHandler<DataEventArgs> PacketComplete;
        void Open();
        void Close();
        void Send(byte[] data);
        void StartReceive(int packetTimeout);
    }
}
