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
    /// Schema item for the dial string table. 172 is the table identifier passed to the base class
    /// and must match the database schema.
    /// </summary>
    public class DSDBM_MPT_DMR_DIAL_STRING : DataSchemaItem<DSDBM_MPT_DMR_DIAL_STRINGRow>
    {
        #region Field Declarations
    
        /// <summary>
        /// Resolved once in the constructor and read-only after that. Rows reach it through Parent.
        /// </summary>
        public readonly Types.IdbField DSDBM_DIAL_STRING;
        
        #endregion
        #region Constructor

        /// <summary>
        /// Fields are looked up by name, so each string must match the schema's field name exactly.
        /// </summary>
        public DSDBM_MPT_DMR_DIAL_STRING(Types.IdbPartition partition) : base(172, partition)
        {
            // Assign all the fields to local variables
            DSDBM_DIAL_STRING = GetField("DSDBM_DIAL_STRING");
            
        }

        #endregion
    }

    #endregion
    #region DataSchemaItemRow

    /// <summary>
    /// Row view of one dial string record, addressed by RecordNumber.
    /// </summary>
    public class DSDBM_MPT_DMR_DIAL_STRINGRow : Row<DSDBM_MPT_DMR_DIAL_STRING>
    {
        #region Exposed Record Members
    
        public String DSDBM_DIAL_STRING
        {
            get { return Parent.DSDBM_DIAL_STRING.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
          
        #endregion
    }

    #endregion
}
