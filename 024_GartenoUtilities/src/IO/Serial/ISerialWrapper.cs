/*
 * Declares a disposable serial port contract: port name, baud rate, buffer sizes, opening and
 * closing, byte and string reads and writes, a read timeout, buffer discards and a data-received
 * event. BytesToRead and BytesToWrite are read-only counts.
 */
using System;


namespace Garteno.Utilities.IO.Serial
{
    public interface ISerialWrapper : IDisposable
    {
        int BytesToRead { get; }
        int BytesToWrite { get; }
        int ReadBufferSize { get; set; }
        int WriteBufferSize { get; set; }
        string PortName { get; set; }
        int BaudRate { get; set; }
        bool IsOpen { get; }
        void Open();
        void Close();
        event EventHandler<EventArgs> DataReceived;
        int ReadByte();
        int Read( byte[] buffer, int offset, int count );
        void Write( byte[] buffer, int offset, int bytesToWrite );
        int ReadTimeout { get; set; }
        string ReadTo(string value);
        void Write( string text );
        void DiscardInBuffer();
        void DiscardOutBuffer();
    }
}
