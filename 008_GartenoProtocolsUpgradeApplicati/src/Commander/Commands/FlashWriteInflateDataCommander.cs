using System.Collections.Generic;
using System.IO;
using System.Linq;
using log4net;
using Ionic.Zlib;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashWriterCommander"/> implementation.
	/// </summary>
	public class FlashWriteInflateDataCommander : FlashWriterCommander
	{
        /// <summary>
        /// Initialization of the <see cref="FlashWriteInflateDataCommander"/>.
        /// </summary>
        /// <param name="log">A logger to use.</param>
        /// <param name="transactor">A transactor to use.</param>
        public FlashWriteInflateDataCommander(ILog log, ITransactor transactor)
			: base(log, transactor)
	    {
	    }

        /// <summary>
        /// Prevent object construction,
        /// Note: this member was created to workaround
        /// mocking limitations.
        /// </summary>
        protected FlashWriteInflateDataCommander()
        { }

		/// <summary>
		/// Must be implemented to create a packet.
		/// </summary>
		/// <returns>
		/// The packet object.
		/// </returns>
		protected override FlashWriter CreateFlashWriter(IEnumerable<byte> data)
		{
			// Each chunk carries compressed bytes for the device to expand.
			return new FlashWriteInflateData(data);
		}

		/// <summary>
		/// Writes deflated firmware to the radio.
		/// </summary>
		/// <param name="data">The non deflated fimware bytes.</param>
		/// <returns>
		/// True, if the command was sent
		/// successfully; otherwise false.
		/// </returns>
		public override bool FlashWrite(IEnumerable<byte> data)
		{
			// The whole image is compressed before splitting, so chunk boundaries fall inside the
			// zlib stream rather than on firmware boundaries.
			return base.FlashWrite(Compress(data));
		}

		/// <summary>
		/// Compresses the specified data.
		/// </summary>
		/// <param name="data">The non compressed data.</param>
		/// <returns>
		/// The compressed data.
		/// </returns>
		public static IEnumerable<byte> Compress(IEnumerable<byte> data)
		{
			var memoryStream   = new MemoryStream();
			var compressStream = new ZlibStream(memoryStream,
			                                    Ionic.Zlib.CompressionMode.Compress,
			                                    leaveOpen: true);

			// Close flushes the final zlib block. leaveOpen keeps memoryStream usable for padding
			// and ToArray.
			compressStream.Write(data.ToArray(), 0, data.Count());
			compressStream.Flush();
			compressStream.Close();

			// The padded zero byte lies after the zlib stream ends, so decompression ignores it.
			if((memoryStream.Length % 2) != 0)
			{
				// Pad to an even length.
				memoryStream.WriteByte(0);
			}
			
			return memoryStream.ToArray();
		}

		/// <summary>
		/// Decompresses the specified data.
		/// </summary>
		/// <param name="data">The compressed data.</param>
		/// <returns>
		/// The non compressed data.
		/// </returns>
		public static IEnumerable<byte> Decompress(IEnumerable<byte> data)
		{
			MemoryStream memoryStream  = new MemoryStream(data.ToArray());
			// leaveOpen leaves the source MemoryStream undisposed when the zlib stream closes.
			var          deflateStream = new ZlibStream(memoryStream, CompressionMode.Decompress, leaveOpen: true);

			return ReadEntireStream(deflateStream);
		}

		/// <summary>
		/// Read an entire stream contents.
		/// </summary>
		/// <param name="stream">The stream to read from.</param>
		/// <returns>the entire stream contents.</returns>
		private static IEnumerable<byte> ReadEntireStream(Stream stream)
		{
			MemoryStream memoryStream = new MemoryStream();

			var buffer = new byte[1024];
			var bytesRead = stream.Read(buffer, 0, buffer.Length);

			// Read returns 0 only at the end of the stream, so short reads keep the loop going.
			while(bytesRead > 0)
			{
				memoryStream.Write(buffer, 0, bytesRead);

				bytesRead = stream.Read(buffer, 0, buffer.Length);
			}
			memoryStream.Flush();

			return memoryStream.ToArray();
		}
	}
}
