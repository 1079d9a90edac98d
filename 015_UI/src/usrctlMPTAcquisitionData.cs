using Garteno.Utilities;
using Garteno.DataSchema;
namespace UI
{
	// This user control displays the zone data of the MT, including the "Home Zone",
	// and its acquisition authorisation data.
	//
	// It also displays data which is used by the MT when it needs dialling information (e.g. for
	// manual dialling).
	internal partial class usrctlMPTAcquisitionData:  XPAUserControlBase
	{
		/// <summary>
		/// InitializeComponent creates the frames and grids, so any code using them must come after
		/// it.
		/// </summary>
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlMPTAcquisitionData() : base() 
		{
			//This call added by the designer
			InitializeComponent();

		}
	}
}
