using Garteno.DataSchema;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// Captures information about the foreign key

  /// </summary>
  public class ProfileForeignKey
  {
    /// <summary>
    /// Gets the item containing the foreign keys

    /// </summary>
    public dsdbm_items_main Item { get; private set; }

    /// <summary>
    /// Gets the field containing the id

    /// </summary>
    public string IdField { get; private set; }

    /// <summary>
    /// Gets the field containing the pointer

    /// </summary>
    public string PointerField { get; private set; }

    /// <summary>
    /// Initialises a new instance of the <see cref="ProfileForeignKey"/> class.
    /// </summary>
    /// <param name="item">The item.</param>
    /// <param name="idField">The id field.</param>
    /// <param name="pointerField">The pointer field.</param>
    public ProfileForeignKey(dsdbm_items_main item, string idField, string pointerField)
    {
      // The setters are private, so the item and field names stay fixed once the key is built.
      Item = item;
      IdField = idField;
      PointerField = pointerField;
    }
  }
}
