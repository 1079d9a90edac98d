/*
	WARNING: This is a generated file and will be overwritten if the code generator is run. 
	Unless you are modifying the code generator, do not change this file.
*/

using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;


namespace Garteno.DataSchema.Torso
{
    #region DataSchemaItem

    /// <summary>
    /// Schema item for the talkgroup lookup table, identifier 174, with one field.
    /// </summary>
    public class DSDBM_DMR_TALKGROUP_LOOKUP : DataSchemaItem<DSDBM_DMR_TALKGROUP_LOOKUPRow>
    {
        #region Field Declarations
    
        /// <summary>
        /// Integer stored per lookup record, exposed through the row's Int32 property.
        /// </summary>
        public readonly Types.IdbField DSDBM_ASSIGNMENT_POINTER;
        
        #endregion
        #region Constructor

        public DSDBM_DMR_TALKGROUP_LOOKUP(Types.IdbPartition partition) : base(174, partition)
        {
            // Assign all the fields to local variables
            DSDBM_ASSIGNMENT_POINTER = GetField("DSDBM_ASSIGNMENT_POINTER");
            
        }

        #endregion
    }

    #endregion
    #region DataSchemaItemRow

    /// <summary>
    /// Row view of a lookup record. Setting the pointer writes straight into the table at
    /// RecordNumber.
    /// </summary>
    public class DSDBM_DMR_TALKGROUP_LOOKUPRow : Row<DSDBM_DMR_TALKGROUP_LOOKUP>
    {
        #region Exposed Record Members
    
        public Int32 DSDBM_ASSIGNMENT_POINTER
        {
            get { return Parent.DSDBM_ASSIGNMENT_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ASSIGNMENT_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
          
        #endregion
    }

    #endregion
}
