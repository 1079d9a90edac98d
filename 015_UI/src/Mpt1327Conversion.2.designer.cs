using System;
using System.Data;
using System.Windows.Forms;
using Transformer;
using Garteno.Utilities;
using Garteno.DataSchema;
namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class Mpt1327Conversion:  XPAUserControlBase
	{
		public Mpt1327Conversion() : base() 
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}
		
		private void Mpt1327Conversion_Load(object sender, System.EventArgs e)
		{
			dsdbm_diallingScheme_t diallingScheme = (dsdbm_diallingScheme_t)System.Convert.ToInt32(DSDBM_MPT_DIALLING_SCHEME.GetValue());
			switch (diallingScheme)
			{
				// show MPT1343 parameters only
				case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343:
					_mpt1343Frame.Visible = true;

					_mpt1343Frame.Top = _nokiaAnnFrame.Top;
					this.Height = this.Height - _nokiaAnnFrame.Height;
					break;
				
				//show Nokia/Ascom parameters only
				case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN:
					_nokiaAnnFrame.Visible = true;
					this.Height = this.Height - _mpt1343Frame.Height;
					break;
				default:
					this.Height = this.Height - (_nokiaAnnFrame.Height + _mpt1343Frame.Height);
					break;
			}
		}
		
		public override string HelpId
		{
			get 
			{
				return "5932";
			}
		}
	}
}
