/*
 * Applies the clock rules in the head and torso partitions: turning the clock on or off and its
 * effects on GPS clock sync, clock menu items and the time and date function key, final checks on
 * the local time setup, and conversion of time zone display rows. A change to the enable setting
 * runs in two steps: ValidateEnableClock asks for confirmation, then OnEnableClockValidated
 * applies the side effects. Time zone rows keep UTC offsets as minutes in storage and as signed
 * hh:mm text in a virtual field. PostReadProcessLocalTimeEntries converts one way after reading
 * and PreWriteProcessLocalTimeEntries converts back before writing, and each also moves labels
 * through LabelUtil's alpha label table.
 */
using System;
using System.Linq;
using Garteno.DataSchema;
using Garteno.DataSchema.Head;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using dsdbm_items_head = Garteno.DataSchema.dsdbm_items_head;
using IdbField = Types.IdbField;
using IdbItem = Types.IdbItem;
using IdbPartition = Types.IdbPartition;
using ITransMessage = Types.ITransMessage;
using MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;

namespace XpaCore.CommonTier.UserInterface
{
    public class Clock
    {
        public const string TimeZoneDisplayGridId = "TimeZoneDisplay";

        /// <summary>
        /// The menu and function key services are used to remove clock actions when the clock is
        /// turned off, and LabelUtil handles time zone labels.
        /// </summary>
        private readonly FunctionKeys _functionKeys;
        private readonly Menu _menu;
        private readonly LabelUtil _labelUtil;

        public Clock(FunctionKeys functionKeys, Menu menu, LabelUtil labelUtil)
        {
            _functionKeys = functionKeys;
            _menu = menu;
            _labelUtil = labelUtil;
        }

        public virtual bool IsClockEnabled(Types.Iprovider provider)
        {
            return ((Garteno.DataSchema.Head.DSDBM_UIRow)provider.Head().DSDBM_UI[1]).DSDBM_CLOCK_ENABLED.ToBool();
        }

        public virtual bool ShouldSyncRtcFromGpsBeEnabled(Types.Iprovider provider)
        {
            // True only when the GPS serial port and the clock are both enabled.
            return ((Garteno.DataSchema.Torso.DSDBM_GPSRow)provider.Torso().DSDBM_GPS[1]).DSDBM_GPS_SERIAL_PORT_ENABLED.ToBool() && IsClockEnabled(provider);
        }

        /// <summary>
        /// Disables the DSDBM_SYNC_CLOCK_FROM_GPS if DSDBM_GPS_SERIAL_PORT_ENABLED is disabled
        /// </summary>
        public virtual void DisableRtcSync(Types.Iprovider provider, ITransMessage messenger, dsdbm_enable_t oldValue)
        {
            IdbField rtcSync = provider.Items[(int)dsdbm_items_torso.DSDBM_GPS_TORSO].Fields["DSDBM_SYNC_CLOCK_FROM_GPS"];
            // Acts only when the old value was enabled and sync is currently on, so a call with an
            // old value of disabled, or with sync already off, changes nothing and shows no
            // message.
            if (oldValue == dsdbm_enable_t.DSDBM_ENABLED && rtcSync.get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED)
            {
                rtcSync.set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_DISABLED);
                // The message names the setting by its user-facing field label rather than by its
                // identifier.
                string rtcSyncLabel = messenger.GetFieldLabel("DSDBM_SYNC_CLOCK_FROM_GPS");
                messenger.MsgBox(Resources._Tk0_HasAlsoBeenDisabled, MsgBoxStyle.Exclamation, rtcSyncLabel);
            }
        }

        public virtual void OnFunctionKeyOrMenuItemEnabled(Types.Iprovider provider, ITransMessage messenger)
        {
            IdbField clockEnabled = provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI].Fields["DSDBM_CLOCK_ENABLED"];
            // If the clock is already enabled nothing happens. Otherwise it is switched on and
            // OnEnableClockValidated runs with an old value of disabled, which neither turns off
            // GPS sync nor clears menu items.
            if (clockEnabled.get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_DISABLED)
            {
                clockEnabled.set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_ENABLED);
                OnEnableClockValidated(provider, messenger, dsdbm_enable_t.DSDBM_DISABLED);                
            }
        }

        public virtual bool ValidateEnableClock(ITransMessage messenger, dsdbm_enable_t newValue)
        {
            // Only turning the clock off needs confirmation. Any answer other than Yes vetoes the
            // change, and enabling is always accepted.
            if (newValue == dsdbm_enable_t.DSDBM_DISABLED)
            {
                MsgBoxResult result = messenger.MsgBox(Resources.DisablingTheClockWillDeactiveClockFunctionKeysAndMenus,
                                   MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                if (result != MsgBoxResult.Yes)
                {
                    return false;
                }
            }
            return true;
        }

        public virtual void OnEnableClockValidated(Types.Iprovider provider, ITransMessage messenger, dsdbm_enable_t oldValue)
        {
            DisableRtcSync(provider, messenger, oldValue);
            // An old value of enabled means the clock has just been turned off, so its menu
            // actions and the view time and date function key are removed.
            if (oldValue == dsdbm_enable_t.DSDBM_ENABLED)
            {
                ClearClockMenuItems(provider);
                _functionKeys.ResetFunctionKeysToNone(provider, pcapps_functionKey_t.PCAPPS_FK_VIEW_TIME_AND_DATE);
            }
        }

        private void ClearClockMenuItems(Types.Iprovider provider)
        {
            var menuItemsToDisable = new uichwm_menuActionId_t[]
                                         {
                                             uichwm_menuActionId_t.DSDBM_HCMI_SOME_CLOCK_TIME,
                                             uichwm_menuActionId_t.DSDBM_HCMI_SOME_CLOCK_FORMAT,
                                             uichwm_menuActionId_t.DSDBM_HCMI_SOME_TIME_SYNCH_FROM_GPS
                                         };

            var clockMenus = new[] { 
                provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL], 
                provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED],
                provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO]
            };

            // In each of the three menu structures the three clock actions are disabled first, and
            // then the structure's time and date settings entries are checked.
            foreach (IdbItem clockMenu in clockMenus)
            {
                foreach (uichwm_menuActionId_t menuItemToDisable in menuItemsToDisable)
                {
                    _menu.ChangeMenuItemState(clockMenu, menuItemToDisable, dsdbm_enable_t.DSDBM_DISABLED);
                }

                DisableParentTimeDateMenuIfNoChildrenEnabled(provider, clockMenu);
            }            
        }

        private void DisableParentTimeDateMenuIfNoChildrenEnabled(Types.Iprovider provider, IdbItem menuItem)
        {
            // Menu item 161 of this same structure is disabled only when both the time and date
            // settings action and the manual time and date settings action are off.
            if (!_menu.IsMenuItemEnabled(provider, (dsdbm_items_head)menuItem.ItemID, uichwm_menuActionId_t.DSDBM_HCMI_SOME_TIME_DATE_SETTINGS)
                && !_menu.IsMenuItemEnabled(provider, (dsdbm_items_head)menuItem.ItemID, uichwm_menuActionId_t.DSDBM_HCMI_SOME_TIME_DATE_SETTINGS_MANUAL))
            {
                // If any child nodes are visible, then don't disable the main menu item.
                _menu.SetMenuItemState(provider, 161, dsdbm_enable_t.DSDBM_DISABLED, (dsdbm_items_head)menuItem.ItemID);
            }
        }

        /// <summary>
        /// Validates the Local Time data if any Clock options are enabled
        /// </summary>
        public virtual bool FinalValidateLocalTime(Types.Iprovider provider, ITransMessage messenger)
        {
            // Any time zone display row makes the local time setup valid at once, and the later
            // checks are skipped.
            if (provider.Torso().DSDBM_TIME_ZONE_DISPLAY.Any())
            {
                return true;
            }

            // With no rows, an enabled time and date settings action in the conventional or APCO
            // menu structure is an error. The trunked structure is not checked here.
            if (_menu.IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL, uichwm_menuActionId_t.DSDBM_HCMI_SOME_TIME_DATE_SETTINGS)
                || _menu.IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO, uichwm_menuActionId_t.DSDBM_HCMI_SOME_TIME_DATE_SETTINGS))
            {
                messenger.MsgBox(Resources.LocalTimeConfigurationNotValid, MsgBoxStyle.Exclamation);
                return false;
            }

            // When there are no time zone rows, a GPS display option set to local time is also
            // rejected.
            if (provider.Torso().DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL.Any(
                r => r.DSDBM_GPS_DISPLAY_OPTION == uichwm_gpsScroll_t.GPS_SCROLL_LOCAL_TIME))
            {
                messenger.MsgBox(Resources.LocalTimeGpsDisplayOptionNotValid, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public virtual bool ValidateUtcOffset(ITransMessage messenger, string newValue)
        {
            var result = TryConvertUtcOffset(newValue);
            if (!result.Successful)
            {
                messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
            }

            return result.Successful;
        }

        private ValidationResult<TimeSpan> TryConvertUtcOffset(string value)
        {
            TimeSpan timeSpan;
            // A valid offset parses as a TimeSpan and lies between -12 and +14 hours inclusive.
            // Example: 05:30 gives 5.5 hours and passes, -13:00 fails, and a bare 5 parses as five
            // days and fails the range check.
            bool successful = TimeSpan.TryParse(value, out timeSpan) && timeSpan.TotalHours >= -12 && timeSpan.TotalHours <= 14;
            // The error text is always built, using the current UI culture's time separator, but
            // ValidateUtcOffset shows it only on failure.
            return new ValidationResult<TimeSpan>(successful,
                String.Format(Resources.UtcOffsetIsNotValid_, System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.TimeSeparator),
                timeSpan);
        }

        private string FormatTimeSpan(TimeSpan value)
        {
            // The hh and mm formats carry no sign, so a negative span gets a literal minus prefix.
            // Example: -210 minutes formats as -03:30 and 330 minutes as 05:30.
            return value.ToString(value < TimeSpan.Zero ? "\\-hh\\:mm" : "hh\\:mm");
        }

        /// <summary>
        /// Converts raw minutes into user-facing time span strings
        /// </summary>
        public virtual void PostReadProcessLocalTimeEntries(Types.Iprovider provider)
        {
            var displays = provider.Torso().DSDBM_TIME_ZONE_DISPLAY;

            foreach (DSDBM_TIME_ZONE_DISPLAYRow row in displays)
            {
                int utcOffsetInMinutes = row.DSDBM_TIME_ZONE_UTC_OFFSET;
                row.DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL = FormatTimeSpan(TimeSpan.FromMinutes(utcOffsetInMinutes));
            }

            // After the offsets are converted, labels are pulled from the alpha label table
            // through each row's label pointer field.
            _labelUtil.CopyLabelsFromAlphaLabelItem(provider, (Garteno.DataSchema.dsdbm_items_main)dsdbm_items_main.DSDBM_TIME_ZONE_DISPLAY, "DSDBM_TIME_ZONE_LABEL", "DSDBM_TIME_ZONE_LABEL_POINTER");
        }

        /// <summary>
        /// Converts time span strings into raw minutes values before datastore write
        /// </summary>
        public virtual void PreWriteProcessLocalTimeEntries(Types.Iprovider provider)
        {
            var displays = provider.Torso().DSDBM_TIME_ZONE_DISPLAY;

            foreach (DSDBM_TIME_ZONE_DISPLAYRow row in displays)
            {
                // Converts back to minutes, and the int cast truncates any seconds toward zero.
                // Example: -03:30 becomes -210.
                var timeSpan = TryConvertUtcOffset(row.DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL).Result;
                row.DSDBM_TIME_ZONE_UTC_OFFSET = (int)timeSpan.TotalMinutes;
            }

            // Rebuilds alpha label records as local time display labels, which also rewrites each
            // row's label pointer and the list head for that label type.
            _labelUtil.CopyLabelsToAlphaLabelItem(provider, (Garteno.DataSchema.dsdbm_items_main)dsdbm_items_main.DSDBM_TIME_ZONE_DISPLAY, "DSDBM_TIME_ZONE_LABEL", "DSDBM_TIME_ZONE_LABEL_POINTER", dsdbm_alphaLabelType_t.DSDBM_ALT_LOCAL_TIME_DISPLAY);
        }

        public virtual void ProcessNewTimeZoneEntry(Types.Iprovider provider)
        {
            IdbItem timeZoneDisplays = provider.Items[(int) dsdbm_items_main.DSDBM_TIME_ZONE_DISPLAY];
            // The new entry is taken to be the last record, so RecordCount serves both as its
            // record number and as the number in its default label.
            int currentRecordCount = timeZoneDisplays.RecordCount;
            string defaultZoneLabel = String.Format(Resources.Zone_Tk0_, currentRecordCount);
            // The same format is passed as both the native and the abbreviated label, so a label
            // that is too long falls straight back to the bare number. Example: with three rows,
            // if another row already holds the label for 3, numbering moves on to 4.
            string suggestedLabel = _labelUtil.GetNewLabel(
                lngRecNr: timeZoneDisplays.RecordCount,
                objItem: timeZoneDisplays, 
                strSuggested: defaultZoneLabel, 
                strLabelField: "DSDBM_TIME_ZONE_LABEL",
                strNativeLabel: Resources.Zone_Tk0_, 
                strAbbreviatedLabel: Resources.Zone_Tk0_, 
                lngNumber: currentRecordCount);
            timeZoneDisplays.Fields["DSDBM_TIME_ZONE_LABEL"].set_ValueString(timeZoneDisplays.RecordCount, suggestedLabel);
        }

        public void CopyFromTimeFormatToClockFormat(Types.Iprovider sourceProvider, Types.Iprovider destinationProvider)
        {
            var sourceClockItem = sourceProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];
            var destinationClockItem = destinationProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];
            // Copies the record 1 value of the source UI item's time format into the destination's
            // clock format. The next method copies the other way.
            destinationClockItem.Fields["DSDBM_CLOCK_FORMAT"].set_ValueLong(1, (int)sourceClockItem.Fields["DSDBM_TIME_FORMAT"].get_ValueLong(1));
        }

        public void CopyFromClockFormatToTimeFormat(Types.Iprovider sourceProvider, Types.Iprovider destinationProvider)
        {
            var sourceClockItem = sourceProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];
            var destinationClockItem = destinationProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];
            destinationClockItem.Fields["DSDBM_TIME_FORMAT"].set_ValueLong(1, (int)sourceClockItem.Fields["DSDBM_CLOCK_FORMAT"].get_ValueLong(1));
        }

    }
}
