/*
 * Binds the last programming session keys schema item to its single field, looked up by name once
 * in the constructor for the row class to use.
 */
using Garteno.DataSchema;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS : DataSchemaItem<DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYSRow>
	{
		public readonly IdbField DSDBM_TASK_PROGRAMMING_SESSION_KEY;
	
		public DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS(IdbPartition partition)
			: base(224, partition)
		{
			DSDBM_TASK_PROGRAMMING_SESSION_KEY = GetField("DSDBM_TASK_PROGRAMMING_SESSION_KEY");
		}
	}
}
