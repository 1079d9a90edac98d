/*
 * Marks whether an item's records may be edited or only read.
 */
namespace Types
{
  public enum ItemAccessType
  {
    ReadWrite,
    ReadOnly
  }
}
