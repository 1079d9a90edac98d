/*
 * Binds table 1119 in the given partition to the zone ID, label and selector type field handles,
 * looked up by name once in the constructor for DSDBM_ZONESRow to use.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_ZONES : Garteno.DataSchema.DataSchemaItem<DSDBM_ZONESRow> {
	
		public readonly Types.IdbField DSDBM_1119_ZONE_ID;
		public readonly Types.IdbField DSDBM_ZONE_LABEL;
		public readonly Types.IdbField DSDBM_16_WAY_SELECTOR_TYPE;

		public DSDBM_ZONES(Types.IdbPartition partition) : base(1119, partition) {
			
			DSDBM_1119_ZONE_ID = GetField("ZoneID");
			DSDBM_ZONE_LABEL = GetField("ZoneLabel");
			DSDBM_16_WAY_SELECTOR_TYPE = GetField("DSDBM_16_WAY_SELECTOR_TYPE");
		}
	
	}
	
}
