/*
 * Serves one partition's fields and items through two delegates. Fields are read directly on every
 * call, while items go through a caching ItemsReader kept for this reader's life.
 */
using System;

namespace Types
{
	public class PartitionReader : IPartitionReader
	{
		private Func<string, IdbField> _readField;
		private ItemsReader _items;
		
		public PartitionReader(Func<string, IdbField> readField, Func<int, IdbItem> readItem)
		{
			_readField = readField;
			_items = new ItemsReader(readItem);
		}

		public IdbField get_Field(string fieldId)
		{
			return _readField(fieldId);
		}

		public IcolDbItems Items
		{
			get { return _items; }
		}
	}
}
