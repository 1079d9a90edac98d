/*
 * Binds the single field DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION, passing number 137 to the
 * base and resolving it by name once at construction.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_PTT_OPERATION : DataSchemaItem<DSDBM_MPT_PTT_OPERATIONRow>
	{
		public readonly IdbField DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION;

		public DSDBM_MPT_PTT_OPERATION(IdbPartition partition) : base(137, partition)
		{
			DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION = GetField("DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION");
		}
	}
}
