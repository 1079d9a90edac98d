/*
 * Gives one record of the Bluetooth devices item typed properties. Each get and set goes straight
 * to the parent's field for this row's RecordNumber, so the row adds no state beyond what Row
 * provides.
 */
using ComVectorLib1;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_BLUETOOTH_DEVICESRow : Row<DSDBM_BLUETOOTH_DEVICES>
	{
		/// <summary>
		/// The name and passcode are exchanged as whole VLong values, while their _UI twins hold
		/// strings. Each setter writes only its own field, so setting one form leaves the other
		/// unchanged.
		/// </summary>
		public VLong DSDBM_BLUETOOTH_DEVICE_NAME
		{
			get { return Parent.DSDBM_BLUETOOTH_DEVICE_NAME.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_DEVICE_NAME.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		public VLong DSDBM_BLUETOOTH_DEVICE_PASSCODE
		{
			get { return Parent.DSDBM_BLUETOOTH_DEVICE_PASSCODE.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_DEVICE_PASSCODE.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		public string DSDBM_BLUETOOTH_DEVICE_NAME_UI
		{
			get { return Parent.DSDBM_BLUETOOTH_DEVICE_NAME_UI.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_DEVICE_NAME_UI.set_ValueStringUnsafe(RecordNumber, value); }
		}
	
		public string DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI
		{
			get { return Parent.DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}
}
