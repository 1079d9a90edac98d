/*
 * Keeps the confidence tone level consistent with the keypress tone controls. The level
 * SAME_AS_INDICATOR_LEVEL cannot coexist with a key or menu entry that toggles keypress tones.
 * Validation methods take the FunctionKeys, Menu and ITransMessage collaborators. They report a
 * conflict through a message box and return false to refuse the change. Other methods force
 * dependent fields after a value has been validated. One more checks whether non-default audible
 * indicators can be converted back to an older format.
 */
namespace XpaCore.CommonTier.UserInterface
{
    using System;
    using System.Linq;
    using Garteno.DataSchema;

    using Types;

    using Properties = TerminalSupportSoftwareResources.Properties;

    public class Tones
    {
        public virtual bool IsConfidenceTonesLevelSetToIndicatorLevel(Iprovider provider)
        {
            IdbField confidenceToneLevelField = ((IPartitionReader)provider).Items[itemNumber.cpsys_tons].Fields["ConfidenceTonesLevel"];
            return confidenceToneLevelField.get_ValueLong() == (int)uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL;
        }

        /// <summary>
        /// This check reads the source provider. The indicator-level option has no counterpart in
        /// the target version, so finding it blocks the conversion with a warning.
        /// </summary>
        public virtual bool CheckForUnsupportedConfidenceToneLevel(Iprovider sourceProvider, ITransMessage messenger)
        {
            var confidenceToneLevel = sourceProvider.Items[itemNumber.cpsys_tons].Fields["ConfidenceTonesLevel"];
            if (confidenceToneLevel.get_ValueLong() == (int)uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL)
            {
                string fieldName = messenger.GetFieldLabel("ConfidenceTonesLevel");
                string enumName = confidenceToneLevel.GetEnumString((int)uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL);
                messenger.MsgBox(Properties.Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, enumName, fieldName);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Only a change to the indicator level is checked, and every other new value is accepted
        /// at once.
        /// </summary>
        public virtual bool ValidateSetToSameAsIndicatorLevel(Iprovider provider, uicmin_confidenceToneLevel_t newValue, Menu menu, FunctionKeys functionKeys, ITransMessage messenger)
        {
            if (newValue != uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL)
            {
                return true;
            }

            // A conflict exists when any of these is true: the keypress tone toggle is assigned to
            // a key, or the virtual accept function is. The conventional or trunked menu has
            // keypress tones enabled. Or MPT networks with at least one record exist and the
            // general menu has it enabled.
            bool assignedToKeypressAccept = functionKeys.IsFunctionAssignedToKey(provider, pcapps_functionKey_t.PCAPPS_FK_KEYPRESS_TONE_TOG) || functionKeys.IsFunctionAssignedToKey(provider, VirtualFunctionKeys.keypress_tone_enable_accept);
            bool isMenuEnabled = IsMenuItemEnabledIfPresent(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL, menu);
            bool isMenuEnabledMpt = IsMenuItemEnabledIfPresent(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, menu);
            bool mptDeviceMenu = ((IPartitionReader)provider).Items.Exists(itemNumber.cpsys_mptNetworks) && ((IPartitionReader)provider).Items[itemNumber.cpsys_mptNetworks].RecordCount > 0;
            bool keypressToneEnableMenuEnabled = IsMenuItemEnabledIfPresent(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE, menu);

            if (assignedToKeypressAccept || isMenuEnabled || isMenuEnabledMpt || (mptDeviceMenu && keypressToneEnableMenuEnabled))
            {
                var levelEnumValue = ((IPartitionReader)provider).Items[itemNumber.cpsys_tons].Fields["ConfidenceTonesLevel"].GetEnumString((int)newValue);
                messenger.MsgBox(Properties.Resources.CannotSetConfidenceTonesLevelTo_BecauseFunctionKeyOrMenuAssignedToKeypressTones, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, levelEnumValue);
                return false;
            }

            // With no MPT networks, an enabled general menu entry does not block the change.
            // Instead it is switched off here, so this validation has a side effect even though it
            // returns true.
            if (!mptDeviceMenu && keypressToneEnableMenuEnabled)
            {
                IdbItem dsdbmMenuDsc = (provider as IProviderReader<IdbPartition>).HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE];
                menu.ChangeMenuItemState(dsdbmMenuDsc, uichwm_menuActionId_t.keypress_tones_enable, dsdbm_enable_t.DSDBM_DISABLED);
            }

            return true;
        }

        /// <summary>
        /// Inside this method, itemNumber is the parameter. The menu is queried only when the
        /// structure item exists and has records, so absent or empty menu structures count as not
        /// enabled.
        /// </summary>
        private bool IsMenuItemEnabledIfPresent(Iprovider provider, dsdbm_items_head itemNumber, Menu menu)
        {
            var headPartition = (provider as IProviderReader<IdbPartition>).HeadPartition;
            return headPartition.Items.Exists((int)itemNumber)
                && headPartition.Items[(int)itemNumber].RecordCount > 0
                && menu.IsMenuItemEnabled(provider, itemNumber, uichwm_menuActionId_t.keypress_tones_enable);
        }

        public virtual void ConfidenceTonesLevelValidated(Iprovider provider)
        {
            if (IsConfidenceTonesLevelSetToIndicatorLevel(provider))
            {
                // Choosing the indicator level also sets ConfidenceTones to 1 in record 1.
                provider.Items[itemNumber.cpsys_tons]["ConfidenceTones"].set_ValueLong(1, 1);
            }
        }

        public virtual bool OnAssignKeypressToneFunctions(Iprovider provider, pcapps_functionKey_t newValue, FunctionKeys functionKeys, ITransMessage messenger)
        {
            // The function key label is wrapped in a lambda, so it is looked up only when the
            // assignment is actually refused.
            return OnAssignKeypress(provider, () => functionKeys.GetFunctionKeyLabel(provider, newValue), Properties.Resources._CannotBeSetAsAFunctionKeyActionWhen_IsSetTo_, messenger);
        }

        public virtual bool OnAssignKeypressToneMenu(Iprovider provider, IdbItem menuStructure, Menu menu, ITransMessage messenger)
        {
            return OnAssignKeypress(provider, () => menu.GetMenuLabel(menuStructure, uichwm_menuActionId_t.keypress_tones_enable), Properties.Resources._CannotBeEnabledWhen_IsSetTo_, messenger);
        }

        /// <summary>
        /// Shared by the key and menu checks. Assigning a keypress control is allowed unless the
        /// level is the indicator level. The message gets the control label, the field label and
        /// the enum text, in that order.
        /// </summary>
        private bool OnAssignKeypress(Iprovider provider, Func<string> getLabel, string message, ITransMessage messenger)
        {
            IdbField confidenceTonesLevel = ((IPartitionReader)provider).Items[itemNumber.cpsys_tons].Fields["ConfidenceTonesLevel"];
            if (confidenceTonesLevel.get_ValueLong() != (int)uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL)
            {
                return true;
            }

            string fieldName = messenger.GetFieldLabel("ConfidenceTonesLevel");
            string enumName = confidenceTonesLevel.GetEnumString((int)uicmin_confidenceToneLevel_t.UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL);
            messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, getLabel(), fieldName, enumName);
            return false;
        }

        public virtual bool CanAudibleIndicatorsBeConvertedBackwards(Iprovider latestProvider, ITransMessage messenger, params uicmau_audibleIndicatorIdList_t[] ids)
        {
            var indicatorsItem = latestProvider.Items[itemNumber.mpt_cpsys_audibleIndicators];
            var intIds = ids.Select(i => (int)i).ToArray();
            // Selects records whose option is above 0 and whose programming data ID is among the
            // given ids. If no ids are passed, nothing matches and the method returns true.
            var nonDefaultIndicators = from recordNumber in indicatorsItem.RecordNumbers.Cast<int>()
                                       where indicatorsItem.Fields["DSDBM_AUDIBLE_INDICATORS_OPTION"].get_ValueLong(recordNumber) > 0
                                             && intIds.Contains((int)indicatorsItem.Fields["DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID"].get_ValueLong(recordNumber))
                                       select indicatorsItem.Fields["AudibleIndicators_t9k"].get_ValueString(recordNumber);

            // The query is deferred, so it is evaluated once by Any() and again by string.Join.
            // The message then lists one matching indicator name per line.
            if (nonDefaultIndicators.Any())
            {
                messenger.MsgBox(Properties.Resources.NonDefaultToneNotSupported__, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Environment.NewLine, string.Join(Environment.NewLine, nonDefaultIndicators));
                return false;
            }
            return true;
        }
    }
}
