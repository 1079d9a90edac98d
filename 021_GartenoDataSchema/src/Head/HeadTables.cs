using Types;

// Head tables and rows that Head names, in the form of their generated neighbours. Item numbers come from dsdbm_items_head.
namespace Garteno.DataSchema.Head
{
    /// <summary>
    /// Table 1001 of the head items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_CONVENTIONAL : DataSchemaItem<DSDBM_MENU_STRUCTURE_CONVENTIONALRow>
    {
        public DSDBM_MENU_STRUCTURE_CONVENTIONAL(IdbPartition partition) : base(1001, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MENU_STRUCTURE_CONVENTIONAL.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_CONVENTIONALRow : Row<DSDBM_MENU_STRUCTURE_CONVENTIONAL>
    {
    }

    /// <summary>
    /// Table 1002 of the head items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_TRUNKED : DataSchemaItem<DSDBM_MENU_STRUCTURE_TRUNKEDRow>
    {
        public DSDBM_MENU_STRUCTURE_TRUNKED(IdbPartition partition) : base(1002, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MENU_STRUCTURE_TRUNKED.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_TRUNKEDRow : Row<DSDBM_MENU_STRUCTURE_TRUNKED>
    {
    }

    /// <summary>
    /// Table 1003 of the head items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_POPUPS : DataSchemaItem<DSDBM_MENU_STRUCTURE_POPUPSRow>
    {
        public DSDBM_MENU_STRUCTURE_POPUPS(IdbPartition partition) : base(1003, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MENU_STRUCTURE_POPUPS.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_POPUPSRow : Row<DSDBM_MENU_STRUCTURE_POPUPS>
    {
    }

    /// <summary>
    /// Table 1004 of the head items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_APCO : DataSchemaItem<DSDBM_MENU_STRUCTURE_APCORow>
    {
        public DSDBM_MENU_STRUCTURE_APCO(IdbPartition partition) : base(1004, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MENU_STRUCTURE_APCO.
    /// </summary>
    public class DSDBM_MENU_STRUCTURE_APCORow : Row<DSDBM_MENU_STRUCTURE_APCO>
    {
    }

    /// <summary>
    /// Table 1102 of the head items, with the columns that DSDBM_UTM_ELLIPSOID_LOOKUPRow reads.
    /// </summary>
    public class DSDBM_UTM_ELLIPSOID_LOOKUP : DataSchemaItem<DSDBM_UTM_ELLIPSOID_LOOKUPRow>
    {
        public readonly IdbField DSDBM_ELLIPSOID_KEY;
        public readonly IdbField DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE;
        public readonly IdbField DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE;

        public DSDBM_UTM_ELLIPSOID_LOOKUP(IdbPartition partition) : base(1102, partition)
        {
            DSDBM_ELLIPSOID_KEY = GetField("DSDBM_ELLIPSOID_KEY");
            DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE = GetField("DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE");
            DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE = GetField("DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_KEYPAD_LOCK_SETTINGS. Its callers read no columns.
    /// </summary>
    public class DSDBM_KEYPAD_LOCK_SETTINGSRow : Row<DSDBM_KEYPAD_LOCK_SETTINGS>
    {
    }
}
