/*
 * Keeps a provider's Bluetooth settings consistent. Device records hold a name and passcode twice:
 * as editable strings in the `_UI` fields and as UTF-8 byte lists in the stored fields.
 * `OnPostRead` decodes the bytes into the UI strings and `OnPreWrite` encodes them back, so edits
 * made between the two reach the stored fields only through the UI fields. The validators show an
 * exclamation message through the messenger and return false to reject a change. The power-on
 * action and the multi-device UI setting are checked against each other from both sides. Settings
 * on the general Bluetooth item are read from its record 1.
 */
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Types;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public class Bluetooth
    {
        /// <summary>
        /// Field identifier of the UI string that holds each device's name, shared by the naming
        /// and validation methods below.
        /// </summary>
        const string BluetoothDevices = "DSDBM_BLUETOOTH_DEVICE_NAME_UI";

        /// <summary>
        /// Renames a default-named device so default names stay unique. If more than one record
        /// still carries the field's default name, the record numbered `RecordCount` gets "default
        /// N", where N is the smallest value from 1 up that no record uses. Example: default
        /// "Headset" with records "Headset", "Headset 1" and a new "Headset" gives two defaults, so
        /// "Headset 1" is taken and "Headset 2" is written. The method returns true in every case.
        /// </summary>
        public virtual bool PostAddProcessingBluetoothDevice(Types.Iprovider provider, Types.ITransMessage messenger)
        {
            string deviceNameUpi = BluetoothDevices;
            IdbItem deviceItem = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE];
            IdbField deviceNameField = deviceItem.Fields[deviceNameUpi];
            var defaultRecords = from record in deviceNameField.RecordNumbers
                                 where deviceNameField.get_ValueString(record) == deviceNameField.DefaultValueString
                                 select record;
            // `defaultRecords` is a lazy query, so `Count()` reads every record's name here.
            if (defaultRecords.Count() > 1)
            {
                HashSet<string> hs = new HashSet<string>();
                foreach (var record in deviceNameField.RecordNumbers)
                    hs.Add(deviceNameField.get_ValueString(record));

                // The outer loop makes a single pass because of the `break`; the inner `while`
                // does the search by advancing `i` past every name already in the set.
                for (int i = 1; true; i++)
                {
                    string s = string.Format("{0} {1}", deviceNameField.DefaultValueString, i);
                    while (hs.Contains(s))
                    {
                        i++;
                        s = string.Format("{0} {1}", deviceNameField.DefaultValueString, i);
                    }
                    // Writes to the record whose number equals `RecordCount`, which is the last
                    // record when records are numbered from 1.
                    deviceNameField.set_ValueString(deviceItem.RecordCount, s);
                    break;
                }
            }
            return true;
        }

        /// <summary>
        /// The limit is checked in UTF-8 bytes, not characters, because `OnPreWrite` stores these
        /// strings as UTF-8 bytes. For example, "Café" is 4 characters but 5 bytes, so it fails
        /// when `Max` is 4.
        /// </summary>
        private bool ValidateBluetoothField(ITransMessage messenger, IdbField field, string value)
        {
            if (System.Text.Encoding.UTF8.GetByteCount(value) > field.Max)
            {
                messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources._Tk0_ContainsTooManyComplexChars, value),
                    MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// The byte-length check runs first; `&amp;&amp;` skips the duplicate check when it fails,
        /// so the user sees at most one message.
        /// </summary>
        public bool ValidateDeviceName(Itier tier, string newDeviceName, int recordNr)
        {
            return ValidateBluetoothField(tier.Messenger,
                tier.CurrentProvider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE].Fields[BluetoothDevices],
                newDeviceName)
                && ValidateDeviceNamesAreDistinct(tier.CurrentProvider, tier.Messenger, newDeviceName, recordNr);
        }

        /// <summary>
        /// A passcode is checked only for its UTF-8 byte length against the passcode UI field's
        /// `Max`; duplicates are allowed.
        /// </summary>
        public bool ValidatePassCode(Itier tier, string newPassCode)
        {
            return ValidateBluetoothField(tier.Messenger, tier.CurrentProvider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE].Fields["DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI"], newPassCode);
        }

        /// <summary>
        /// Seeds the set with the proposed name and skips the record being edited. Any other record
        /// whose name is already in the set fails, using the default case-sensitive string
        /// comparison. Example: renaming record 2 to "A" while record 1 is "A" fails. Two other
        /// records that already share a name also fail, and the message still names
        /// `newDeviceName`.
        /// </summary>
        private bool ValidateDeviceNamesAreDistinct(Iprovider provider, ITransMessage messenger, string newDeviceName, int recordNumber)
        {
            IdbItem deviceItem = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE];
            IdbField deviceNameField = deviceItem.Fields[BluetoothDevices];
            HashSet<string> hs = new HashSet<string>();
            hs.Add(newDeviceName);
            foreach (var record in deviceNameField.RecordNumbers)
                if (record != recordNumber && !hs.Add(deviceNameField.get_ValueString(record)))
                {
                    messenger.MsgBox(string.Format(Resources._Tk0_IsADuplicateWirelessHeadsetDeviceName, newDeviceName),
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            return true;
        }

        /// <summary>
        /// Rejects disabling the multi-device UI while record 1's headset power-on action is
        /// "reconnect to last headset". `ValidatingHeadsetPowerOnAction` enforces the same pairing
        /// from the other field and uses the same message.
        /// </summary>
        public bool ValidatingMultiDeviceUi(Itier tier, dsdbm_enable_t value)
        {
            if (tier.CurrentProvider
                .Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH]
                .Fields["DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION"]
                .get_ValueLong(1)
                == (int)dsdbm_bluetoothPowerOnAction_t.DSDBM_RECONNECT_TO_LAST_HEADSET
                && value == dsdbm_enable_t.DSDBM_DISABLED)
            {
                tier.Messenger.MsgBox(
                    TerminalSupportSoftwareResources.Properties.Resources.HeadsetPowerOnActionCantBeConnectToMyWirelessHeadsetIfMultiDeviceUINotTicked,
                    MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Rejects choosing "reconnect to last headset" while record 1's multi-device UI value is
        /// 0.
        /// </summary>
        public bool ValidatingHeadsetPowerOnAction(Itier tier, dsdbm_bluetoothPowerOnAction_t value)
        {
            if (tier.CurrentProvider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH].Fields["DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"].get_ValueLong(1) == 0
                && value == dsdbm_bluetoothPowerOnAction_t.DSDBM_RECONNECT_TO_LAST_HEADSET)
            {
                tier.Messenger.MsgBox(
                    Resources.HeadsetPowerOnActionCantBeConnectToMyWirelessHeadsetIfMultiDeviceUINotTicked,
                    MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Before a write, encodes each device record's UI name and passcode into the stored
        /// byte-list fields. Without this, edits in the UI fields would not reach the written data.
        /// </summary>
        public void OnPreWrite(Iprovider provider)
        {
            IdbItem bluetoothDevice = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE];

            IdbField deviceName = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_NAME"];
            IdbField passcode = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_PASSCODE"];

            IdbField deviceNameUi = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_NAME_UI"];
            IdbField passcodeUi = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI"];

            foreach (int r in bluetoothDevice.RecordNumbers)
            {
                ConvertToUtf8(deviceNameUi, deviceName, r);
                ConvertToUtf8(passcodeUi, passcode, r);
            }
        }

        /// <summary>
        /// Each UTF-8 byte is widened to an int from 0 to 255 and appended, so one character may
        /// become several entries. For example, "é" becomes two entries.
        /// </summary>
        private void ConvertToUtf8(IdbField source, IdbField destination, int record)
        {
            string value = source.get_ValueString(record);
            byte[] bytes = System.Text.Encoding.UTF8.GetBytes(value);
            ComVectorLib1.VLong vector = new ComVectorLib1.VLong();
            foreach (var b in bytes)
                vector.Add((int)b);
            destination.set_ValueNumList(record, vector);
        }

        /// <summary>
        /// After a read, rebuilds each device record's UI name and passcode strings from the stored
        /// byte lists; this reverses `OnPreWrite`.
        /// </summary>
        public void OnPostRead(Iprovider provider)
        {
            IdbItem bluetoothDevice = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE];

            IdbField deviceName = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_NAME"];
            IdbField passcode = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_PASSCODE"];

            IdbField deviceUiName = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_NAME_UI"];
            IdbField passcodeUi = bluetoothDevice.Fields["DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI"];

            foreach (var r in bluetoothDevice.RecordNumbers)
            {
                ConvertFromUtf8(deviceName, deviceUiName, r);
                ConvertFromUtf8(passcode, passcodeUi, r);
            }
        }

        /// <summary>
        /// Narrows each stored int to a byte and decodes the sequence as UTF-8. Invalid sequences
        /// come out as the replacement character, through `Encoding.UTF8`'s default fallback.
        /// </summary>
        private void ConvertFromUtf8(IdbField source, IdbField destination, int record)
        {
            List<byte> bytes = new List<byte>();
            ComVectorLib1.VLong vector = source.get_ValueNumList(record);
            foreach (int value in vector)
                bytes.Add((byte)value);

            byte[] array = bytes.ToArray();
            string value2 = new string(System.Text.Encoding.UTF8.GetChars(array));

            destination.set_ValueString(record, value2);
        }

        /// <summary>
        /// Reads the multi-device UI flag from the general Bluetooth item at the given record, not
        /// from a device record. Only the value 1 gives true.
        /// </summary>
        public bool ShouldConfirmBeforeConnectingBeEnabled(Iprovider provider, int recordNumber)
        {
            IdbItem bluetoothField = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH];
            IdbField useMultipleDeviceUi = bluetoothField.Fields["DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"];
            return useMultipleDeviceUi.get_ValueLong(recordNumber) == 1;
        }

        /// <summary>
        /// Bluetooth counts as in use when any device record exists. Failing that, it counts as in
        /// use when record 1 has a power-on action other than "no action", or any of the three
        /// listed flags is enabled.
        /// </summary>
        public bool IsBluetoothEnabled(Iprovider provider)
        {
            if (provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE].RecordCount > 0)
                return true;
            IdbItem bluetooth = provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH];
            return bluetooth.Fields["DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION"].get_ValueLong(1) != (int)dsdbm_bluetoothPowerOnAction_t.DSDBM_NO_ACTION
                || bluetooth.Fields["DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED
                || bluetooth.Fields["DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED
                || bluetooth.Fields["DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED;
        }

        /// <summary>
        /// Menu actions that `ValidateEnableBluetoothMenu` refuses to enable on a mobile tier.
        /// </summary>
        uichwm_menuActionId_t[] _bluetoothMenuIds = new[] 
        { 
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ADD_DEVICES,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_CLEAR_24HR_RECONNECTION_DELAY,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_DISCONNECT_ALL,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_DISCONNECT_CURRENT_SELECTION,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ERASE_ALL_DEVICES,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ERASE_CURRENT_SELECTION,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_PAUSE_CONNECTION,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_PUT_DEVICE_INTO_PAIRING_MODE,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_RESTART_HDST_CONNECTION,
            uichwm_menuActionId_t.eDSDBM_UICHWM_MENU_ID_BLUETOOTH_RESUME_CONNECTION 
        };

        /// <summary>
        /// Only enabling is checked. Disabling, any non-mobile tier, and menu ids not in the list
        /// all pass; a listed id on a mobile tier shows a message and returns false.
        /// </summary>
        public virtual bool ValidateEnableBluetoothMenu(ITransMessage messenger, string tierName, bool newStateEnabled, uichwm_menuActionId_t menuId)
        {
            if (newStateEnabled)
            {
                if (CommonGlobals.IsMobileTier(tierName))
                {
                    if (_bluetoothMenuIds.Contains(menuId))
                    {
                        messenger.MsgBox(Resources.BluetoothNotAvailableOnMobile, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Maps a function key to the radio's Bluetooth connect and disconnect actions, as the PTT
        /// keys map theirs: slot 0 is connect and slot 1 is disconnect, both with the key's label,
        /// and functionKeyData needs at least 2 entries.
        /// </summary>
        public virtual void GetFunctionKeyActionsFromVirtual(IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
        {
            // `opMode` and `uiAction` only select the label, and both slots receive the same label
            // text.
            functionKeyData[1].actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO;
            functionKeyData[1].torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_BLUETOOTH_DISCONNECT;
            functionKeyData[1].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];

            functionKeyData[0].actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO;
            functionKeyData[0].torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_BLUETOOTH_CONNECT;
            functionKeyData[0].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
        }

        /// <summary>
        /// Clears both Bluetooth items, then adds one fresh record to the general item, so the
        /// record 1 read by the methods above exists again.
        /// </summary>
        public virtual void ResetAllBluetoothOptions(Iprovider provider)
        {
            provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH_DEVICE].EmptyItem(true);
            provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH].EmptyItem(true);
            provider.Items[(int)dsdbm_items_main.eDSDBM_BLUETOOTH].AddRecord();
        }

        /// <summary>
        /// Sets the bluetooth headset to not be the Mic/Ptt Main Audio Source. If no action taken, does nothing.
        /// </summary>
        public virtual void RemoveBluetoothMicAsMainPttAudioSource(Iprovider provider, ITransMessage messenger)
        {
            IdbField micSelectField = provider.Items[(int)dsdbm_items_main.eDSDBM_AUDIOMANAGEROPTSTD].Fields["MicSelect"];
            IdbField audioIoMic = provider.Items[(int)dsdbm_items_main.eDSDBM_AUDIOIO_CONFIG].Fields["AudioIOMicSource"];
            // `MicSelect` is treated as zero-based and turned into a record number of the audio IO
            // config; for example, `MicSelect` 0 reads record 1.
            int recordNr = micSelectField.get_ValueLong(1) + 1;

            if (audioIoMic.get_ValueLong(recordNr) == (int)dsdbm_audioIOMicSource_t.eDSDBM_AUDIOIO_MICSRC_BLUETOOTH)
            {
                audioIoMic.set_ValueLong(recordNr, (int)dsdbm_audioIOMicSource_t.eDSDBM_AUDIOIO_MICSRC_DFLT);
                // The message arguments are the display strings of the old source (Bluetooth) and
                // the new one (default), in that order.
                messenger.MsgBox(Resources.TheMicPttAudioSourceHasBeenResetFrom_To_, MsgBoxStyle.Exclamation, new string[] { audioIoMic.GetEnumString((int)dsdbm_audioIOMicSource_t.eDSDBM_AUDIOIO_MICSRC_BLUETOOTH), audioIoMic.GetEnumString((int)dsdbm_audioIOMicSource_t.eDSDBM_AUDIOIO_MICSRC_DFLT) });
            }
        }

        /// <summary>
        /// Uses the typed `Torso` view of the provider; true when its device collection has any
        /// entry.
        /// </summary>
        public bool HasDevices(Iprovider provider)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            return torso.DSDBM_BLUETOOTH_DEVICES.Any();
        }

        /// <summary>
        /// Meant to run after a device deletion. When no devices remain, turns off "allow only
        /// named devices" on profile record 1; otherwise nothing changes.
        /// </summary>
        public void PostDeleteProcessing(Iprovider provider)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();

            if (!HasDevices(provider))
            {
                torso.DSDBM_BLUETOOTH_PROFILE[1].DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES = dsdbm_enable_t.DSDBM_DISABLED;
            }
        }
    }
}
