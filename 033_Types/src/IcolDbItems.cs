using System.Collections;

namespace Types
{
    /// <summary>
    /// The items of one partition, keyed by item number, with a lookup of the item that holds a
    /// field by its UIID.
    /// </summary>
    public interface IcolDbItems : IEnumerable
    {
        void Add(IdbItem item, string key);

        void AddUIID(string strUIID, string strFieldId);

        int Count { get; }

        bool DoesUiidExist(string uiid);

        bool Exists(int key);

        IdbField Field(string strId);

        IdbItem GetItemByUiid(string uiid);

        IdbItem this[int key] { get; }

        void RemoveAll();
    }
}
