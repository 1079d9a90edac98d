using System.Collections;

namespace Types
{
    /// <summary>
    /// The fields of one item, keyed by field name (case-insensitive). Enumerates the IdbField
    /// objects.
    /// </summary>
    public interface IcolDbFields : IEnumerable
    {
        void Add(IdbField obj, string strKey);

        int Count { get; }

        bool Exists(string strKey);

        IdbField this[string strKey] { get; }

        /// <summary>
        /// The number of fields that are not Derived.
        /// </summary>
        int NonDerivedCount { get; }

        void Remove(int index);

        void Remove(string key);

        IdbField First();
    }
}
