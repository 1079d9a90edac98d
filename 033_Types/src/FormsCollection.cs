using System.Collections.Generic;
using System.Linq;

namespace Types
{
	/// <summary>
	/// Keyed form entries; a duplicate key throws on Add.
	/// </summary>
	public class FormsCollection : Dictionary<string, clsForm>
	{
		//Inherits from Dictionary and doesn't implement anything specific
	}
}
