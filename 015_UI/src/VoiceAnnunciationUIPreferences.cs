/*
 * Voice annunciation preferences panel that builds the designer layout and then removes the
 * battery-level group for a known tier that is not portable.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using static Microsoft.VisualBasic.Constants;
using Transformer;
using Garteno.VoiceAnnunciation;
using XpaCore;

namespace UI
{
	[DesignerGenerated()]
	public partial class VoiceAnnunciationUIPreferences : UserControl
	{

		public VoiceAnnunciationUIPreferences()
		{
			InitializeComponent();

			// When there is no transformer interface, the battery group stays in place.
			if (modProjectGlobals.TransformerInterface is not null && !CommonGlobals.IsPortableTier(modProjectGlobals.TransformerInterface.TierName))
			{
				Controls.Remove(fraBatteryLevels);
			}

            return;
		}
	}
}
