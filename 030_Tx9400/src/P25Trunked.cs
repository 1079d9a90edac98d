/*
 * Queries and validates the P25 Phase 2 operation setting, which is stored per record in the APCO
 * P25 trunked channel item. Phase2OperationIsEnabledOnAtLeastOneProfile combines the inherited
 * IsProfileTrunked check with IsPhase2OperationEnabled over every record of that item.
 * BackwardsCompatibilityValidatePhase2OperationNotEnabled uses that result to warn and return
 * false when the target database version cannot hold the setting. ValidatePhase2Operation refuses
 * to switch Phase 2 off while Phase2ChannelsExist finds a TDMA 2-slot channel type in the
 * trusted-mode system item.
 */
using System;
using System.Linq;
using TM9000;
using T8200;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using Microsoft.VisualBasic;

namespace Tx9400
{
    public class P25Trunked : TM9000.clsP25Trunked
    {
        public virtual Boolean IsPhase2OperationEnabled(Iprovider provider, int recordNumber)
        {
            var channelTrunkedField = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL_APCO_P25_TRUNKED].Fields;
            // Only an exact DSDBM_ENABLED value counts as enabled; every other stored value reads
            // as disabled.
            return channelTrunkedField["DSDBM_APCO_TRUNKED_PHASE2_OPERATION"].get_ValueLong(recordNumber)== (int)dsdbm_enable_t.DSDBM_ENABLED;
        }

        public virtual Boolean Phase2OperationIsEnabledOnAtLeastOneProfile(Iprovider provider)
        {
            var channelTrunkedItem = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL_APCO_P25_TRUNKED];
            // Because of the && operator, the Phase 2 field is read only for trunked records, and
            // Any() stops at the first record that matches.
            return (from record in channelTrunkedItem.RecordNumbers
                    where IsProfileTrunked(provider, record) && IsPhase2OperationEnabled(provider, record)
                    select record).Any();
        }

        public virtual Boolean ValidatePhase2Operation(Iprovider provider, ITransMessage messenger, dsdbm_enable_t value, int recordNumber)
        {
            var channelTypeItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_P25_TRUSTED_MODE_SYSTEM];
            var channelTypeField = channelTypeItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TYPE"];

            // Enabling always passes, and disabling fails only while at least one TDMA 2-slot
            // channel exists; recordNumber plays no part in the decision.
            if (value == dsdbm_enable_t.DSDBM_DISABLED && Phase2ChannelsExist(channelTypeField))
            {
                string channelTypeDisplayName = channelTypeItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TYPE"].GetEnumString(1);

                // The channel type display name is passed as the format argument of the resource
                // message.
                messenger.MsgBox(
                    Resources.CannotDisableP25Phase2OperationBecauseThereAreChannelsOfType_,
                    MsgBoxStyle.Exclamation,
                    channelTypeDisplayName);

                return false;
            }

            return true;
        }

        public virtual Boolean Phase2ChannelsExist(IdbField channelTypeField)
        {
            // Each record of the channel-type field is checked until one holds the TDMA 2-slot
            // value; a field with no records gives false.
            return channelTypeField.RecordNumbers.Where(record => channelTypeField
                                                                          .get_ValueLong(record) ==
                                                                  (int)Garteno.DataSchema.cpapcv_trunkedChannelType_t.CPAPCV_TRUNKED_CHANNEL_TYPE_TDMA_2SLOT)
                                                 .Any();
        }

        public virtual Boolean BackwardsCompatibilityValidatePhase2OperationNotEnabled(Iprovider provider, ITransMessage messenger)
        {
            if (Phase2OperationIsEnabledOnAtLeastOneProfile(provider))
            {
                // The field label and the form name are passed as the two format arguments of the
                // warning, so the user can find the setting to review.
                string label = messenger.GetFieldLabel("DSDBM_APCO_TRUNKED_PHASE2_OPERATION");
                string frmName = Resources.FormName_usrctlAPCOP25Trunked9400;

                messenger.MsgBox(Resources._NotSupportedInTheTargetDatabaseVersionPleaseReviewEachProfileOnThe_Form, MsgBoxStyle.Exclamation, label, frmName);

                return false;
            }

            return true;
        }
    }
}
