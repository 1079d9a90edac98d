namespace Garteno.DataSchema {
  /// <summary>
  /// The setter is internal and write-only, so rows can be attached to a parent only from this
  /// assembly.
  /// </summary>
  public abstract class Row {
    internal abstract DataSchemaItem ParentObject { set; }

    public int RecordNumber;

    /// <summary>
    /// RecordNumber under the name that the older generated rows read it by.
    /// </summary>
    protected int m_nRecordNumber { get { return RecordNumber; } }
  }

  public abstract class Row<ParentItem> : Row where ParentItem : DataSchemaItem {

    public ParentItem Parent;

    internal override DataSchemaItem ParentObject {
      // The cast throws if the row is given a parent of another table type.
      set { Parent = (ParentItem)value; }
    }

    public void ResetToDefault() {
      // An empty array is passed here rather than a list of field names.
      Parent.DbItem.ResetToDefault(RecordNumber, new string[0]);
    }
  }
}
