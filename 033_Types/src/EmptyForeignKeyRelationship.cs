/*
 * Supplies a single blank entry, key 0 with an empty string, whatever the provider holds; the
 * provider is not read.
 */
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;

namespace Types
{
	public class EmptyForeignKeyRelationship : IForeignKeyRelationship
	{
		public IEnumerable<KeyValuePair<int, string>> GetItems(Iprovider provider)
		{
			return new[] { new KeyValuePair<int, string>(0, string.Empty) }.ToList();
		}
	}
}
