/*
 * Resolves the single column handle of a one-field table once, at construction, from the given
 * partition.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_LOG_ENTITIES : DataSchemaItem<DSDBM_LOG_ENTITIESRow>
    {
        
        public readonly Types.IdbField DSDBM_LOG_ENTITY;

        public DSDBM_LOG_ENTITIES(Types.IdbPartition partition) : base(151, partition)
        {
            DSDBM_LOG_ENTITY = GetField("DSDBM_LOG_ENTITY");
        }
    }
}
