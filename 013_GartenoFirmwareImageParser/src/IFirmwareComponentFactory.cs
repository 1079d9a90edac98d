/*
 * Builds components from an S-record stream; FirmwareArchive treats a null result as an invalid
 * file.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace Garteno.FirmwareImageParser
{
	public interface IFirmwareComponentFactory
	{
		IEnumerable<IFirmwareComponent> Build(Stream sRecordFileStream, long length);

		event EventHandler<LoadFileProgressEventArgs> LoadFileProgress;
	}
}
