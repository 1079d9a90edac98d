/*
	WARNING: This is a generated file and will be overwritten if the code generator is run. 
	Unless you are modifying the code generator, do not change this file.
*/

using Garteno.DataSchema;
using Garteno.DataSchema.Torso;


namespace Garteno.DataSchema.Torso
{
    #region DataSchemaItem

    /// <summary>
    /// Schema item for virtual zones in the current network, identifier 2006. It declares fields
    /// only; this file has no matching row class.
    /// </summary>
    public class DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK : DataSchemaItem<DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORKRow>
    {
        #region Field Declarations
    
        /// <summary>
        /// The label reference, zone name, network id and the three zone flags are each resolved by
        /// name in the constructor.
        /// </summary>
        public readonly Types.IdbField DSDBM_MPT_DMR_ZONES_LABEL_REF;
        
        public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_ZONE_NAME;
        
        public readonly Types.IdbField DSDBM_MPT_DMR_ZONES_NETWORK_ID;
        
        public readonly Types.IdbField DSDBM_MPT_DMR_ZONE_HIDDEN;
        
        public readonly Types.IdbField DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY;
        
        public readonly Types.IdbField DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE;
        
        #endregion
        #region Constructor

        /// <summary>
        /// Binds the fields by their schema names. Each string, including its spelling, must match
        /// the stored field name.
        /// </summary>
        public DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK(Types.IdbPartition partition) : base(2006, partition)
        {
            // Assign all the fields to local variables
            DSDBM_MPT_DMR_ZONES_LABEL_REF = GetField("DSDBM_MPT_DMR_ZONES_LABEL_REF");
            
            DSDBM_VIRTUAL_MATRIX_ZONE_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ZONE_NAME");
            
            DSDBM_MPT_DMR_ZONES_NETWORK_ID = GetField("DSDBM_MPT_DMR_ZONES_NETWORK_ID");
            
            DSDBM_MPT_DMR_ZONE_HIDDEN = GetField("DSDBM_MPT_DMR_ZONE_HIDDEN");
            
            // The field name is spelled exactly as the schema spells it, since the lookup is by
            // string.
            DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY = GetField("DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY");
            
            DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE = GetField("DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE");
            
        }

        #endregion
    }

    #endregion
}
