/*
 * Pairs a radio result code with optional extra text; both are set only through the constructors.
 */
using Routines = TerminalSupportSoftwareResources.Properties.Resources;

namespace DataProvider
{
	public class RadioResponse
	{

		// Properties

		public Types.eRadioResult Result { get; private set; }
		public string ExtraInfo { get; private set; }


		// Constructors

		public RadioResponse(Types.eRadioResult result) : this(result, string.Empty)
		{

		}

		/// <summary>
		/// The one-argument constructor delegates here with string.Empty, so ExtraInfo is never
		/// null from that path.
		/// </summary>
		public RadioResponse(Types.eRadioResult result, string info)
		{
			this.Result = result;
			this.ExtraInfo = info;
		}

	}
}
