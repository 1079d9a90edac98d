using System;
using System.Threading;
using System.IO.Ports;

namespace Garteno.Utilities.IO.Serial
{
	/// <summary>
	/// Every member outside the ISerialPort region throws ObjectDisposedException after Dispose;
	/// the members inside that region go straight to the port without that check.
	/// </summary>
	public class SerialWrapper : ISerialWrapper
	{
		#region Private Properties
		private Object EventObject { get; set; }
		private SerialPort Port { get; set; }
		private EventHandler<EventArgs> DataReceivedEvent { get; set; }
		#endregion

		#region Construction and Destruction
		public SerialWrapper(SerialPort serialPort)
		{
			// disposed check
			PerformDisposeCheck();
			
			EventObject = new Object();
			// The wrapper takes ownership of the port: Dispose disposes it.
			Port = serialPort;
			
			// connect to the event that the serial port is firing
			Port.DataReceived += new SerialDataReceivedEventHandler(OnDataReceived);
		}

		/// <summary>
		/// SerialPort raises DataReceived on a secondary thread, so subscribers run there, not on
		/// the thread that opened the port.
		/// </summary>
		private void OnDataReceived(object sender, SerialDataReceivedEventArgs e)
		{
			// disposed check
			PerformDisposeCheck();
			
			// Forwarded with the wrapper as sender and empty arguments, so subscribers read the
			// data themselves through Read or ReadByte.
			EventFiringProxy.Fire(DataReceivedEvent, this, EventArgs.Empty);
		}
		#endregion

		#region Public Properties		
		public String PortName
		{
			get 
			{ 
				// disposed check
				PerformDisposeCheck();
				
				return Port.PortName; 
			}
			set
			{
				// disposed check
				PerformDisposeCheck();
				
				Port.PortName = value;
			}
		}
		
		public bool IsOpen
		{
			get 
			{ 
				// disposed check
				PerformDisposeCheck();
				
				return Port.IsOpen; 
			}
		}

		public void Open()
		{
			// disposed check
			PerformDisposeCheck();
			
			// Opening an already open SerialPort throws, so a repeated Open here does nothing.
			if (! Port.IsOpen)
			{
				Port.Open();
			}
		}

		public void Close()
		{
			// disposed check
			PerformDisposeCheck();
			
			if (Port.IsOpen)
			{
                // Waits for pending output to leave before closing, polling every 20 ms; there is
                // no time limit, so this blocks for as long as bytes remain.
                while (Port.BytesToWrite != 0)
                {
                    Thread.Sleep(20);
                }

				Port.Close();
			}
		}
		
		public int BytesToRead
		{
			get
			{
				// disposed check
				PerformDisposeCheck();
				
				// return zero if not open
				if (! Port.IsOpen)
				{
					// SerialPort throws when these counts are read on a closed port; returning 0
					// lets callers poll at any time.
					return 0;
				}
				
				return Port.BytesToRead;
			}
		}

		public int BytesToWrite
		{
			get
			{
				// disposed check
				PerformDisposeCheck();
				
				// return zero if not open
				if (! Port.IsOpen)
				{
					return 0;
				}
				
				return Port.BytesToWrite;
			}
		}
		
		public int ReadBufferSize
		{
		 	get 
		 	{ 
				// disposed check
				PerformDisposeCheck();
				
				return Port.ReadBufferSize; 
			}
		 	set
		 	{
				// disposed check
				PerformDisposeCheck();
				
				Port.ReadBufferSize = value;
			}
		}
		
		public int WriteBufferSize
		{
		 	get 
		 	{ 
				// disposed check
				PerformDisposeCheck();
				
				return Port.WriteBufferSize; 
			}
		 	set
		 	{
				// disposed check
				PerformDisposeCheck();
				
				Port.WriteBufferSize = value;
			}
		}
		
		public int BaudRate
		{
		 	get 
		 	{ 
				// disposed check
				PerformDisposeCheck();
				
				return Port.BaudRate; 
			}
		 	set
		 	{
				// disposed check
				PerformDisposeCheck();
				
				Port.BaudRate = value;
			}
		}
		#endregion
		
		#region Events
		public event EventHandler<EventArgs> DataReceived
		{
			add
			{
				// disposed check
				PerformDisposeCheck();
				
				// Combine and reassign is not atomic, so the lock keeps concurrent add and remove
				// from losing a handler.
				lock (EventObject)
				{
					DataReceivedEvent = (EventHandler<EventArgs>) Delegate.Combine(DataReceivedEvent, value);
				}
			}
			remove
			{
				// disposed check
				PerformDisposeCheck();
				
				lock (EventObject)
				{
					DataReceivedEvent = (EventHandler<EventArgs>) Delegate.Remove(DataReceivedEvent, value);
				}
			}
		}
		#endregion
		
		#region Public Methods
		public int ReadByte()
		{
			// disposed check
			PerformDisposeCheck();
			
			return Port.ReadByte();
		}
		
		public int Read(byte[] buffer, int offset, int count)
		{
			// disposed check
			PerformDisposeCheck();
			
			return Port.Read(buffer, offset, count);
		}

		public void Write(byte[] buffer, int offset, int bytesToWrite)
		{
			// disposed check
			PerformDisposeCheck();
			
			Port.Write(buffer, offset, bytesToWrite);
		}
		#endregion

		#region Private Methods
		private void PerformDisposeCheck()
		{
			if (Disposed)
			{
				throw new ObjectDisposedException(this.ToString());
			}
		}
		#endregion

		#region ISerialPort Members

		public int ReadTimeout
		{
			get
			{
				return Port.ReadTimeout;
			}
			set
			{
				Port.ReadTimeout = value;
			}
		}

		public string ReadTo(string value)
		{
			return Port.ReadTo(value);
		}

		public void Write(string text)
		{
			Port.Write(text);
		}

		public void DiscardInBuffer()
		{
			Port.DiscardInBuffer();
		}

		public void DiscardOutBuffer()
		{
			Port.DiscardOutBuffer();
		}
			
		#endregion
		
		#region IDisposable Members
		/// <summary>
		/// Dispose of all resources.
		/// </summary>
		public void Dispose()
		{
			// Do the disposing and set the flag to prevent any further disposes
			Dispose(true);
			// No finalization is needed any more
			GC.SuppressFinalize(this);
		}

        protected bool Disposed { get; private set; }

		/// <summary>
		/// Dispose off of all the resources that need to be disposed.
		/// </summary>
		/// <param name="disposing">Indicates if we have come through 
		/// the Dispose or destructor.</param>
		protected virtual void Dispose(bool disposing)
		{
			// A second call does nothing.
			if (!Disposed)
			{
				// if we are disposing (as opposed to the garbage collector doing it)
				if (disposing)
				{
					// dispose of the port
					if (Port != null)
					{
						// The port is disposed only on the disposing path, not when called with
						// false.
						Port.Dispose();
					}
				}
				
				// kill the event
				if (DataReceivedEvent != null)
				{
					DataReceivedEvent = null;
				}
				
				// kill the event lock
				if (EventObject != null)
				{
					// Safe to drop because add and remove check Disposed before they take this
					// lock.
					EventObject = null;
				}
				
				// we are now disposed
				Disposed = true;
			}
		}
		#endregion	
	}
}
