/*
 * Keeps the global allow-auto-mode flag consistent with the auto/manual function key and with
 * digital IO actions. Turning on the function key or choosing an auto/manual IO action requires
 * the flag to be set. Clearing the flag requires that no key holds the auto/manual function and
 * that no IO entry uses either auto/manual action. On a conflict each check shows an exclamation
 * message box naming the flag's field label and returns false; otherwise it returns true.
 */
using System;
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Properties and methods that are used by both the tier validator and transformer. 
    /// </summary>
    public class AutoManualMode
    {
        /// <summary>
        /// IO action IDs as returned by GetDigitalIOActionID; an IO row with either ID blocks
        /// clearing the flag.
        /// </summary>
        private const int ioAction_SetAutoManualModeMan = 51;
        private const int ioAction_SetAutoManualModeAuto = 63;

        public virtual bool IsAllowAutoManualModeSet(Iprovider provider)
        {
            // The flag is read from record 1 of the UI item. The method is virtual, so a subclass
            // can supply the flag another way.
            var row = ((DataSchemaItem<Torso.DSDBM_UIRow>)provider.Torso().DSDBM_UI)[1];
            return row.DSDBM_GLOBAL_ALLOW_AUTO_MODE.ToBool();
        }

        private String GetAllowAutoManualModeFieldLabel(Iprovider provider, ITransMessage messenger)
        {
            // The label is looked up through the field's UI id, so messages show the name the user
            // sees on screen.
            var uiid = provider.Torso().DSDBM_UI.DSDBM_GLOBAL_ALLOW_AUTO_MODE.UIID;
            var label = messenger.GetFieldLabel(uiid);
            return label;
        }

        public bool ValidateFunctionKey(Iprovider provider, ITransMessage messenger, string functionKeyLabel)
        {
            if (!IsAllowAutoManualModeSet(provider))
            {
                var label = GetAllowAutoManualModeFieldLabel(provider, messenger);
                messenger.MsgBox(Resources.FunctionKeyCannotBeEnabledBecauseFieldNotSet, Microsoft.VisualBasic.Constants.vbExclamation, functionKeyLabel, label); 
                return false;
            }
            return true;
        }

        public bool ValidateAllowAutoMode(Iprovider provider, ITransMessage messenger, clsProgIODefs progIODefs, dsdbm_enable_t value)
        {
            // Setting the flag is always accepted; only clearing it is checked.
            if (value.ToBool()) return true; //if we're setting we don't care.

            var keySettings = TierSupport.gobjLocalTier.KeySettings;

            //make sure the function is not assigned to a key.
            if (keySettings.IsFunctionAssignedToKey(provider, pcapps_functionKey_t.DSDBM_FUNC_AUTOMANUAL))
            {
                var label = GetAllowAutoManualModeFieldLabel(provider, messenger);
                var funcKeyLabel = keySettings.GetFunctionKeyLabel(provider, pcapps_functionKey_t.DSDBM_FUNC_AUTOMANUAL);
                messenger.MsgBox(Resources.FieldCannotBeUnsetBecauseOfFunctionKey, Microsoft.VisualBasic.Constants.vbExclamation, label, funcKeyLabel);
                return false;
            }

            //make sure it's not assigned to any actions.
            var ioRows = provider.Torso().DSDBM_DIGITAL_IO_ENTRIES;
            // Pairs each IO row with its resolved action ID and keeps the rows whose ID is 51 or
            // 63. The query is deferred, so Any and First each enumerate it.
            var items = from row in ioRows
                        select new { row, action = progIODefs.GetDigitalIOActionID(row.DSDBM_ACTION) } //pluck out the actionId
                            into a where a.action == ioAction_SetAutoManualModeMan || a.action == ioAction_SetAutoManualModeAuto
                            select a.row;
            if (items.Any())
            {
                // Only the first matching row is named, even when several match, and its raw
                // action value is shown as the action label.
                var row = items.First();
                var label = GetAllowAutoManualModeFieldLabel(provider, messenger);
                var actionLabel = row.DSDBM_ACTION;
                messenger.MsgBox(Resources.CannotUnsetAutoManualModeFunctionKeyIfProgIOAssigned, Microsoft.VisualBasic.Constants.vbExclamation, label, actionLabel);
                return false;
            }

            return true;
        }

        public bool ValidateIOAction(Iprovider provider, ITransMessage messenger, string value)
        {
            // Here value is the IO action text, and it is shown in the message with the flag's
            // label.
            if (!IsAllowAutoManualModeSet(provider))
            {
                var label = GetAllowAutoManualModeFieldLabel(provider, messenger);
                messenger.MsgBox(Resources.AutoManualModeProgIORequiresAllowAutoMode, Microsoft.VisualBasic.Constants.vbExclamation, value, label);
                return false;
            }
            return true;
        }
    }
}
