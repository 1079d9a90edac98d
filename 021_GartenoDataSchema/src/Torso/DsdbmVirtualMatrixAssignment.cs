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
    /// Table wrapper for virtual matrix assignments. It holds one field object per column, and its
    /// row type uses those objects to reach the stored values.
    /// </summary>
    public class DSDBM_VIRTUAL_MATRIX_ASSIGNMENT : DataSchemaItem<DSDBM_VIRTUAL_MATRIX_ASSIGNMENTRow>
    {
        #region Field Declarations
    
        /// <summary>
        /// Each field is readonly and bound once by name. Rows reach a column only through the
        /// field object held here, so replacing a field object is not possible after construction.
        /// </summary>
        public readonly Types.IdbField DSDBM_MATRIX_NETWORK_ID;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME;
        
        public readonly Types.IdbField DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME;
        
        /// <summary>
        /// The element type is declared here as an untyped field. The enum typing exists only in
        /// the row property, which casts the stored integer.
        /// </summary>
        public readonly Types.IdbField DSDBM_MATRIX_ELEMENT_TYPE;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE;
        
        /// <summary>
        /// The declaration order here differs from the row property order and from the other matrix
        /// row class. Order has no effect, because each field is bound by its name string, not by
        /// position.
        /// </summary>
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER;
        
        public readonly Types.IdbField DSDBM_MATRIX_ELEMENT_RCGA;
        
        #endregion
        #region Constructor

        /// <summary>
        /// The fixed number and the partition go to the base constructor first. Then each column is
        /// looked up by name. Rows built on this table use these fields, so they work only once
        /// this constructor has finished.
        /// </summary>
        public DSDBM_VIRTUAL_MATRIX_ASSIGNMENT(Types.IdbPartition partition) : base(2005, partition)
        {
            // Assign all the fields to local variables
            DSDBM_MATRIX_NETWORK_ID = GetField("DSDBM_MATRIX_NETWORK_ID");
            
            // The string passed to GetField decides which stored column is bound. Renaming the C#
            // member alone keeps the binding, while changing the string points the member at a
            // different column.
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME");
            
            DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME = GetField("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME");
            
            DSDBM_MATRIX_ELEMENT_TYPE = GetField("DSDBM_MATRIX_ELEMENT_TYPE");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP");
            
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE");
            
            DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER = GetField("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER");
            
            // The RCGA field is the last one bound. Like the others, it is assigned exactly once,
            // and only here, since it is readonly.
            DSDBM_MATRIX_ELEMENT_RCGA = GetField("DSDBM_MATRIX_ELEMENT_RCGA");
            
        }

        #endregion
    }

    #endregion
    #region DataSchemaItemRow

    /// <summary>
    /// Row view with no fields of its own. Every property reads or writes the Parent's column at
    /// RecordNumber, so two rows with the same Parent and RecordNumber share values.
    /// </summary>
    public class DSDBM_VIRTUAL_MATRIX_ASSIGNMENTRow : Row<DSDBM_VIRTUAL_MATRIX_ASSIGNMENT>
    {
        #region Exposed Record Members
    
        /// <summary>
        /// The network id is stored and returned as Int32 through the long accessor, with no
        /// conversion written in this class.
        /// </summary>
        public Int32 DSDBM_MATRIX_NETWORK_ID
        {
            get { return Parent.DSDBM_MATRIX_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The workgroup and zone names are strings, while the conventional zone further down is an
        /// integer. The two kinds go through different accessor pairs.
        /// </summary>
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// Stored as an integer and cast to dsdbm_enable_t on read without a range check, so
        /// numbers outside the named members pass through unchanged. On write, the enum is stored
        /// as its int value.
        /// </summary>
        public dsdbm_enable_t DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        /// <summary>
        /// The element type uses the same unchecked cast. Any stored integer comes back typed as
        /// uimpdm_matrixElementType_t, and writes store the enum's underlying int.
        /// </summary>
        public uimpdm_matrixElementType_t DSDBM_MATRIX_ELEMENT_TYPE
        {
            get { return (uimpdm_matrixElementType_t)Parent.DSDBM_MATRIX_ELEMENT_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        /// <summary>
        /// The talkgroup/individual prefix and ident are two separate integer columns. This row
        /// does not join or check them against each other.
        /// </summary>
        public Int32 DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The dial string is kept as text, not as a number. What happens on a null or oversized
        /// write depends on the field object's string setter.
        /// </summary>
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The cross-mapping network is stored as an integer, while the cross-mapping workgroup and
        /// zone that follow are strings. All three are read and written independently.
        /// </summary>
        public Int32 DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The MPT1343 number is a plain Int32 column, read and written through the long accessor
        /// like the other integer columns in this row.
        /// </summary>
        public Int32 DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The RCGA flag follows the same integer-backed enum pattern as the replace-workgroup
        /// flag. The stored number is cast to dsdbm_enable_t with no check.
        /// </summary>
        public dsdbm_enable_t DSDBM_MATRIX_ELEMENT_RCGA
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MATRIX_ELEMENT_RCGA.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_RCGA.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
          
        #endregion
    }

    #endregion
}
