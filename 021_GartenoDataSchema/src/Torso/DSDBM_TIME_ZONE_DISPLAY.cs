/*
 * Maps one schema table of time zone labels and UTC offsets onto typed C# access.
 * DSDBM_TIME_ZONE_DISPLAY is built once per partition. Its constructor passes 93 and the partition
 * to the base class, then resolves four IdbField handles by column name.
 * DSDBM_TIME_ZONE_DISPLAYRow holds no values of its own. Each of its properties reads or writes
 * through the parent's handle at the row's RecordNumber, so the parent must be constructed before
 * any row is used.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Torso Time Zone Label and Offset Definitions
    /// </summary>
    public class DSDBM_TIME_ZONE_DISPLAY : DataSchemaItem <DSDBM_TIME_ZONE_DISPLAYRow>
    {
        /// <summary>
        /// Unique number which identifies this record
        /// </summary>
        public readonly IdbField DSDBM_TIME_ZONE_LABEL_POINTER;

        /// <summary>
        /// Holds the offset column, which the row exposes as an int and not as a time span.
        /// </summary>
        public readonly IdbField DSDBM_TIME_ZONE_UTC_OFFSET;

        public readonly IdbField DSDBM_TIME_ZONE_LABEL;

        /// <summary>
        /// This and the label field are read as strings, unlike the two int columns above.
        /// </summary>
        public readonly IdbField DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL;

        /// <summary>
        /// Initializes this DSDBM_TIME_ZONE_DISPLAY DataSchemaItem
        /// </summary>
        /// <param name="partition">Partition this item is in</param>
        public DSDBM_TIME_ZONE_DISPLAY(IdbPartition partition) : base(93, partition)
        {
            // Lookup is by string, so each literal must match the schema's column name exactly;
            // renaming the C# field leaves the lookup unchanged. The fields are readonly, so these
            // assignments can only happen in this constructor.
            DSDBM_TIME_ZONE_LABEL_POINTER=GetField("DSDBM_TIME_ZONE_LABEL_POINTER");
            DSDBM_TIME_ZONE_UTC_OFFSET=GetField("DSDBM_TIME_ZONE_UTC_OFFSET");
            DSDBM_TIME_ZONE_LABEL=GetField("DSDBM_TIME_ZONE_LABEL");
            DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL=GetField("DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL");
        }
    }
    
    /// <summary>
    /// Row for 'DSDBM_TIME_ZONE_DISPLAY'
    /// </summary>
    public class DSDBM_TIME_ZONE_DISPLAYRow : Row<DSDBM_TIME_ZONE_DISPLAY>
    {
        /// <summary>
        /// Unique number which identifies this record
        /// </summary>
        public int DSDBM_TIME_ZONE_LABEL_POINTER
        {
            get
            {
                // The result is returned without a cast, so the getter's return type already
                // converts to int.
                return Parent.DSDBM_TIME_ZONE_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                // Writes go straight to the parent's field for this RecordNumber; the row keeps no
                // cached copy to refresh.
                Parent.DSDBM_TIME_ZONE_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    
        public int DSDBM_TIME_ZONE_UTC_OFFSET
        {
            get
            {
                return Parent.DSDBM_TIME_ZONE_UTC_OFFSET.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TIME_ZONE_UTC_OFFSET.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    
        public string DSDBM_TIME_ZONE_LABEL
        {
            get
            {
                // The string getter and setter follow the same record-indexed path as the int
                // columns, using the string accessor pair.
                return Parent.DSDBM_TIME_ZONE_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TIME_ZONE_LABEL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
    
        public string DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL
        {
            get
            {
                return Parent.DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
    }
    
}
