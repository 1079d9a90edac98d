/*
 * Exposes one Bluetooth profile record as typed settings. Each getter reads the parent's field for
 * this RecordNumber and casts the number to an enum, and each setter casts the enum back to int
 * before writing. The row does no checks or caching, so every access is a separate call on the
 * field.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_BLUETOOTH_PROFILERow : Row<DSDBM_BLUETOOTH_PROFILE>
	{
		/// <summary>
		/// C# enum casts do not check range, so a stored number with no matching
		/// dsdbm_bluetoothPowerOnAction_t member comes back as that raw value instead of failing.
		/// </summary>
		public dsdbm_bluetoothPowerOnAction_t DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION
		{
			get { return (dsdbm_bluetoothPowerOnAction_t)Parent.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_enable_t DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_enable_t DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_enable_t DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_enable_t DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}
}
