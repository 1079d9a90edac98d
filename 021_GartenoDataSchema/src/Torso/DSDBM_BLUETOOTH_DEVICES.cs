/*
 * Binds the Bluetooth devices schema item to its four fields. The constructor passes its number
 * and partition to DataSchemaItem, then looks up each field by name once.
 * DSDBM_BLUETOOTH_DEVICESRow reads and writes through these handles.
 */
using Garteno.DataSchema;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_BLUETOOTH_DEVICES : DataSchemaItem<DSDBM_BLUETOOTH_DEVICESRow>
	{
		public readonly IdbField DSDBM_BLUETOOTH_DEVICE_NAME;
	
		public readonly IdbField DSDBM_BLUETOOTH_DEVICE_PASSCODE;
	
		public readonly IdbField DSDBM_BLUETOOTH_DEVICE_NAME_UI;
	
		public readonly IdbField DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI;
	
		public DSDBM_BLUETOOTH_DEVICES(IdbPartition partition)
			: base(247, partition)
		{
			DSDBM_BLUETOOTH_DEVICE_NAME = GetField("DSDBM_BLUETOOTH_DEVICE_NAME");
			DSDBM_BLUETOOTH_DEVICE_PASSCODE = GetField("DSDBM_BLUETOOTH_DEVICE_PASSCODE");
			DSDBM_BLUETOOTH_DEVICE_NAME_UI = GetField("DSDBM_BLUETOOTH_DEVICE_NAME_UI");
			DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI = GetField("DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI");
		}
	}
}
