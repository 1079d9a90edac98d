/*
 * Describes a menu form with its access level, category and print flag.
 */
namespace Types
{
	public class clsForm
	{
		public string MenuItem { get; set; }

		private string _controlId = string.Empty;

		public string ActualControlID
		{
			get { return _controlId; }
		}

		public string ControlID
		{
			// Falls back to MenuItem when no control id is set; with id "X", Child true gives
			// "->X" and Child false gives "X".
			get	{ return string.IsNullOrEmpty(_controlId) ? MenuItem : (Child ? "->" : string.Empty) + _controlId; }
			set	{ _controlId = value; }
		}
		
		public bool Child { get; set; }
			
		public bool Printable { get; set; }

		public int AccessLevel { get; set; }
		
		public string Category { get; set; }
	}
}
