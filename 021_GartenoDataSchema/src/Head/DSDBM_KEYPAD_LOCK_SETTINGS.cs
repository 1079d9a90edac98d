/*
 * Binds a keypad lock settings schema item to its partition and resolves one field handle for each
 * key kind: push-to-talk, external push-to-talk, six function keys, menu, numeric, 3-way and
 * 16-way. Each handle is looked up by name once, in the constructor, and kept in a read-only
 * field.
 */
using Types;

namespace Garteno.DataSchema.Head
{
public class DSDBM_KEYPAD_LOCK_SETTINGS
  : DataSchemaItem<DSDBM_KEYPAD_LOCK_SETTINGSRow>
{
  public readonly IdbField DSDBM_PTT_KEYTYPE;
  public readonly IdbField DSDBM_EXT_PTT_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY1_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY2_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY3_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY4_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY5_KEYTYPE;
  public readonly IdbField DSDBM_FUNCTIONKEY6_KEYTYPE;
  public readonly IdbField DSDBM_MENU_KEYTYPE;
  public readonly IdbField DSDBM_NUMERIC_KEYTYPE;
  public readonly IdbField DSDBM_3WAY_KEYTYPE;
  public readonly IdbField DSDBM_16WAY_KEYTYPE;
  /// <summary>
  /// The base constructor receives the number and the partition and runs before this body, so every
  /// lookup below happens after it finishes. Each string must match the stored field name exactly,
  /// because the C# field name plays no part in the lookup.
  /// </summary>
  public DSDBM_KEYPAD_LOCK_SETTINGS(IdbPartition partition) : base(225, partition) 
  {
    DSDBM_PTT_KEYTYPE = GetField("DSDBM_PTT_KEYTYPE");
    DSDBM_EXT_PTT_KEYTYPE = GetField("DSDBM_EXT_PTT_KEYTYPE");
    DSDBM_FUNCTIONKEY1_KEYTYPE = GetField("DSDBM_FUNCTIONKEY1_KEYTYPE");
    DSDBM_FUNCTIONKEY2_KEYTYPE = GetField("DSDBM_FUNCTIONKEY2_KEYTYPE");
    DSDBM_FUNCTIONKEY3_KEYTYPE = GetField("DSDBM_FUNCTIONKEY3_KEYTYPE");
    DSDBM_FUNCTIONKEY4_KEYTYPE = GetField("DSDBM_FUNCTIONKEY4_KEYTYPE");
    DSDBM_FUNCTIONKEY5_KEYTYPE = GetField("DSDBM_FUNCTIONKEY5_KEYTYPE");
    DSDBM_FUNCTIONKEY6_KEYTYPE = GetField("DSDBM_FUNCTIONKEY6_KEYTYPE");
    DSDBM_MENU_KEYTYPE = GetField("DSDBM_MENU_KEYTYPE");
    DSDBM_NUMERIC_KEYTYPE = GetField("DSDBM_NUMERIC_KEYTYPE");
    DSDBM_3WAY_KEYTYPE = GetField("DSDBM_3WAY_KEYTYPE");
    DSDBM_16WAY_KEYTYPE = GetField("DSDBM_16WAY_KEYTYPE");
  }
}
}
