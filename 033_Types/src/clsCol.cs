/*
 * Wraps a Visual Basic Collection so that items can be added with optional keys and then read by
 * key or by position.
 */
using System;
using System.Linq;

namespace Types
{
	public class clsCol
	{
		private Microsoft.VisualBasic.Collection _col = new Microsoft.VisualBasic.Collection();

		public void Add(object Item, string Key = null, object Before = null, object After = null)
		{
			_col.Add(Item, Key, Before, After);
		}

		public bool Exists(string Index)
		{
			return _col.Contains(Index);
		}

		/// <summary>
		/// DispId(0) makes this indexer the default member for COM callers; a number is taken as a
		/// 1-based position and a string as a key.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0)]
		public object this[object Index]
		{
			get{ return _col[Index]; }
		}
	}
}
