/*
 * Gives IdbItem.Access its values: 0 allows editing and 1 allows only reading.
 */
namespace Types
{
    public enum ItemAccessType
    {
        ReadWrite = 0,
        ReadOnly = 1
    }
}
