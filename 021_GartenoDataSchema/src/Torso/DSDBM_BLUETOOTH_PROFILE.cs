/*
 * Binds the Bluetooth profile schema item to its five setting fields. Each field is looked up by
 * name once in the constructor and kept readonly, so every DSDBM_BLUETOOTH_PROFILERow of the item
 * works through the same handles.
 */
using Garteno.DataSchema;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_BLUETOOTH_PROFILE : DataSchemaItem<DSDBM_BLUETOOTH_PROFILERow>
	{
		public readonly IdbField DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION;
	
		public readonly IdbField DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI;
	
		public readonly IdbField DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING;
	
		public readonly IdbField DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT;
	
		public readonly IdbField DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES;
	
		/// <summary>
		/// The field lookups run only after the base constructor has taken the number and
		/// partition, since GetField is inherited from DataSchemaItem.
		/// </summary>
		public DSDBM_BLUETOOTH_PROFILE(IdbPartition partition)
			: base(243, partition)
		{
			DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION = GetField("DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION");
			DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI = GetField("DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI");
			DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING = GetField("DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING");
			DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT = GetField("DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT");
			DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES = GetField("DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES");
		}
	}
}
