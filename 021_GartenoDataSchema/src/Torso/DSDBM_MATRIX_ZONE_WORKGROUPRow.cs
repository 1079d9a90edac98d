/*
	WARNING: This is a generated file and will be overwritten if the code generator is run. 
	Unless you are modifying the code generator, do not change this file.
*/

using System;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;


namespace Garteno.DataSchema.Torso
{

    /// <summary>
    /// Typed view of one record in the parent table. It stores no values of its own: each property
    /// read or write goes straight to the Parent's field of the same name, at this row's
    /// RecordNumber. Two row objects with the same Parent and RecordNumber therefore see each
    /// other's writes at once. A row whose RecordNumber is out of date reads whatever record now
    /// sits at that number.
    /// </summary>
    public class DSDBM_MATRIX_ZONE_WORKGROUPRow : Row<DSDBM_MATRIX_ZONE_WORKGROUP>
    {
        #region Exposed Record Members
    
        /// <summary>
        /// Integer columns use the long accessor pair. The getter's result is returned as Int32
        /// with no cast written here, and the setter passes the Int32 value straight through.
        /// </summary>
        public Int32 DSDBM_MATRIX_NETWORK_ID
        {
            get { return Parent.DSDBM_MATRIX_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_MATRIX_WORKGROUP_REF
        {
            get { return Parent.DSDBM_MATRIX_WORKGROUP_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_WORKGROUP_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_MATRIX_ZONE_REF
        {
            get { return Parent.DSDBM_MATRIX_ZONE_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ZONE_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The stored number is cast to the enum with no range check, so a number outside the
        /// declared members comes back as an unnamed enum value rather than failing. The setter
        /// stores the enum's underlying int.
        /// </summary>
        public uimpdm_matrixElementType_t DSDBM_MATRIX_ELEMENT_TYPE
        {
            get { return (uimpdm_matrixElementType_t)Parent.DSDBM_MATRIX_ELEMENT_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        public Int32 DSDBM_MATRIX_ELEMENT_REF
        {
            get { return Parent.DSDBM_MATRIX_ELEMENT_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_REF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public Int32 DSDBM_MATRIX_ELEMENT_LABEL
        {
            get { return Parent.DSDBM_MATRIX_ELEMENT_LABEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_LABEL.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// Like the element type, this enable flag is kept as a plain integer and cast on the way
        /// out. So are the prefix-ident and RCGA flags below, so any stored number is returned as a
        /// dsdbm_enable_t, named or not.
        /// </summary>
        public dsdbm_enable_t DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        public dsdbm_enable_t DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        /// <summary>
        /// This flag is stored in the same integer form as the enable flags around it but typed
        /// with the crypto enum. The cast checks nothing, so the stored number is returned
        /// unchanged.
        /// </summary>
        public cpdmcr_cryptoEnable_t DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT
        {
            get { return (cpdmcr_cryptoEnable_t)Parent.DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        public dsdbm_enable_t DSDBM_MATRIX_ELEMENT_RCGA
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MATRIX_ELEMENT_RCGA.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MATRIX_ELEMENT_RCGA.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        
        /// <summary>
        /// String columns use the string accessor pair instead. What a null or very long value does
        /// on write is decided by the field object, not by this property.
        /// </summary>
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The conventional zone and channel-or-group are two separate integer columns. Nothing
        /// here ties them together, so each can be written without the other.
        /// </summary>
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
        /// This column shares its name with one in DSDBM_VIRTUAL_MATRIX_ASSIGNMENTRow, as do most
        /// of the virtual assignment columns here. These reads and writes go through this row's own
        /// Parent, so in this code a value written here is not copied into that table.
        /// </summary>
        public Int32 DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        
        public String DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING
        {
            get { return Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }
        
        /// <summary>
        /// The cross-mapping network is an integer, while the cross-mapping workgroup and zone
        /// below are strings. The three therefore go through different accessors, and each is
        /// stored on its own.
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
        
          
        #endregion
    }
}
