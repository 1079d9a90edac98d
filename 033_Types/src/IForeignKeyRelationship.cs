using System.Collections.Generic;

namespace Types
{
    /// <summary>
    /// Gives the key/label pairs a foreign key field may take, read from the provider.
    /// </summary>
    public interface IForeignKeyRelationship
    {
        IEnumerable<KeyValuePair<int, string>> GetItems(Iprovider provider);
    }
}
