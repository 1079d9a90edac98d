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
    /// Table wrapper that binds four named fields once, in its constructor. Its row type reads and
    /// writes records only through these field objects.
    /// </summary>
    public class DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL : DataSchemaItem<DSDBM_MPT_DMR_TALKGROUP_INDIVIDUALRow>
    {
        #region Field Declarations
    
        public readonly Types.IdbField DSDBM_TALKGROUP_INDIVIDUAL_PREFIX;
        
        public readonly Types.IdbField DSDBM_TALKGROUP_INDIVIDUAL_IDENT;
        
        public readonly Types.IdbField DSDBM_FIRST_ASSIGNMENT;
        
        public readonly Types.IdbField DSDBM_ASSIGNMENT_COUNTS;
        
        #endregion
        #region Constructor

        /// <summary>
        /// Passes the fixed number and the partition to the base constructor, then looks up each
        /// field by its name string. The readonly fields can be set only here, so every row access
        /// depends on these lookups having run.
        /// </summary>
        public DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL(Types.IdbPartition partition) : base(173, partition)
        {
            // Assign all the fields to local variables
            DSDBM_TALKGROUP_INDIVIDUAL_PREFIX = GetField("DSDBM_TALKGROUP_INDIVIDUAL_PREFIX");
            
            DSDBM_TALKGROUP_INDIVIDUAL_IDENT = GetField("DSDBM_TALKGROUP_INDIVIDUAL_IDENT");
            
            DSDBM_FIRST_ASSIGNMENT = GetField("DSDBM_FIRST_ASSIGNMENT");
            
            DSDBM_ASSIGNMENT_COUNTS = GetField("DSDBM_ASSIGNMENT_COUNTS");
            
        }

        #endregion
    }

    #endregion
    #region DataSchemaItemRow

    /// <summary>
    /// Row view that holds no data. Each property forwards to the matching Parent field at
    /// RecordNumber, so it reflects the current stored value.
    /// </summary>
    public class DSDBM_MPT_DMR_TALKGROUP_INDIVIDUALRow : Row<DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL>
    {
        #region Exposed Record Members
    
        public Int32 DSDBM_TALKGROUP_INDIVIDUAL_PREFIX
        {
            get { return Parent.DSDBM_TALKGROUP_INDIVIDUAL_PREFIX.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_INDIVIDUAL_PREFIX.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_TALKGROUP_INDIVIDUAL_IDENT
        {
            get { return Parent.DSDBM_TALKGROUP_INDIVIDUAL_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_INDIVIDUAL_IDENT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The first-assignment and assignment-count values are plain Int32 columns. Nothing in
        /// this row validates them or ties them to each other or to another table.
        /// </summary>
        public Int32 DSDBM_FIRST_ASSIGNMENT
        {
            get { return Parent.DSDBM_FIRST_ASSIGNMENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_FIRST_ASSIGNMENT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_ASSIGNMENT_COUNTS
        {
            get { return Parent.DSDBM_ASSIGNMENT_COUNTS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_ASSIGNMENT_COUNTS.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
          
        #endregion
    }

    #endregion
}
