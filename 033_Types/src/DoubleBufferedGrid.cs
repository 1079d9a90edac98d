using System.Windows.Forms;

namespace Types
{
	/// <summary>
	/// Class provides the DataGridView with double buffering to 
	/// improve performance 
	/// </summary>
	public class DoubleBufferedGrid : DataGridView
	{
		/// <summary>
		/// Cuts flicker while repainting; the setter is protected, so a subclass is needed.
		/// </summary>
		public DoubleBufferedGrid()
		{
			this.DoubleBuffered = true;
		}
	}
}
