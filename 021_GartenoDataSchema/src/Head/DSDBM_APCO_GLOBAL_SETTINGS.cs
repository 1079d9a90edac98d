/*
 * Gives typed access to a one-field settings table: the schema object looks up the field by name
 * when it is built, and each row reads or writes that field at its own record number.
 */
namespace Garteno.DataSchema.Head
{
  // *************************************
  //
  // APCO's Global Settings
  //
  // *************************************
  public class DSDBM_APCO_GLOBAL_SETTINGS : DataSchemaItem<DSDBM_APCO_GLOBAL_SETTINGSRow>
  {
    public readonly Types.IdbField DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT;
    public DSDBM_APCO_GLOBAL_SETTINGS(Types.IdbPartition partition) : base(226, partition)
    {
      DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT = GetField("DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT");
    }
  }
  public class DSDBM_APCO_GLOBAL_SETTINGSRow : Row<DSDBM_APCO_GLOBAL_SETTINGS>
  {
    /// <summary>
    /// Stored as a long value, so the enum is cast to int on write and cast back on read.
    /// </summary>
    public dsdbm_enable_t DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT { get { return (dsdbm_enable_t)Parent.DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_APCO_GLOBAL_SITE_ID_DISPLAY_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
  }
}
