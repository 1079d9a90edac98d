using System.Linq;
using Types;

using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public class CallOptions
    {
        IdbItem CallOptionsItem(Iprovider provider)
        {
            return provider.Items[(int)dsdbm_items_main.eDSDBM_CALLOPTIONS];
        }

        /// <summary>
        /// Trunking radios shouldn't be allowed to go into single press constant tone send mode. As such the ptt mode must be
        /// set to repeater (in order to along the hold constant tone syntax) when transmission trunking is enabled. This
        /// is not ideal from a radio programming prospective, but is required due to the behaviour of current trunking
        /// radios. Validation is used to prevent single press ptt selection when transmission trunking is enabled.  
        /// </summary>
        public virtual void OnTrunkingTransmissionChanged(Iprovider provider, int recordNumber)
        {
            // Only reacts when trunking is switched on; switching it off leaves the PTT settings
            // as they are.
            var callOptions = CallOptionsItem(provider);
            dsdbm_enable_t trunking = (dsdbm_enable_t)callOptions.Fields["DSDBM_COMMON_TRANSMISSION_TRUNKING"].get_ValueLong(recordNumber);

            if (trunking == dsdbm_enable_t.DSDBM_DISABLED)
                return;

            IdbItem pttRadSetup = provider.Items[(int)XpaMpiItems.eDSDBM_MPT_PTTASSIGNMENT];

            EnableSinglePressPtt(pttRadSetup: pttRadSetup, callSetupFieldUiid: "PTTPressCallSetup1", singlePressFieldUiid: "DSDBM_MPT_SINGLE_PRESS_PTT_CALL1");
            EnableSinglePressPtt(pttRadSetup: pttRadSetup, callSetupFieldUiid: "PTTPressCallSetup2", singlePressFieldUiid: "DSDBM_MPT_SINGLE_PRESS_PTT_CALL2");

            // The third call setup is only changed when the PTT signalling item is absent from
            // this database.
            if (!provider.Items.Exists((int)dsdbm_items_main.eDSDBM_PTT_SIGNALINGS_CNFG))
            {
                EnableSinglePressPtt(pttRadSetup: pttRadSetup, callSetupFieldUiid: "PTTPressCallSetup3", singlePressFieldUiid: "DSDBM_MPT_SINGLE_PRESS_PTT_CALL3");
            }
        }

        /// <summary>
        /// Despite the name, this sets the call setup to repeater and turns single-press PTT on,
        /// for record 1 only.
        /// </summary>
        private void EnableSinglePressPtt(IdbItem pttRadSetup, string callSetupFieldUiid, string singlePressFieldUiid)
        {
            IdbField call = pttRadSetup.Fields[callSetupFieldUiid];
            IdbField singlePress = pttRadSetup.Fields[singlePressFieldUiid];

            call.set_ValueLong(1, (int)dsdbm_call_t.eDSDBM_CALL_REPEATER);
            singlePress.set_ValueLong(1, (int)dsdbm_single_press_ptt_t.eDSDBM_SINGLE_PRESS_PTT_ENABLED);
        }

        /// <summary>
        /// In some xpas, the transmission trunking checkbox is calculated if an early start timer is greater than 0. This
        /// function may not be meaningful for those radios where the early start timer value is used to calculate the state of
        /// transmission trunking. 
        /// </summary>
        private bool CanUntickCheckboxFieldRequiredByTransmissionTrunking(Iprovider provider)
        {
            var callOptions = CallOptionsItem(provider);
            IdbField transmissionTrunking = callOptions.Fields["DSDBM_COMMON_TRANSMISSION_TRUNKING"];

            var onRecords = from record in transmissionTrunking.RecordNumbers
                            where transmissionTrunking.get_ValueLong(record) == (int)dsdbm_enable_t.DSDBM_ENABLED
                            select record;

            if (onRecords.Any())
                return false;

            return true;
        }

        /// <summary>
        /// Refuses to untick a field that transmission trunking needs while trunking is on in any
        /// call options record; ticking it is always allowed.
        /// </summary>
        public virtual bool ValidateCheckboxFieldRequiredByTransmissionTrunking(Iprovider provider, ITransMessage messenger, dsdbm_enable_t newValue)
        {
            if (newValue == dsdbm_enable_t.DSDBM_DISABLED
                && !CanUntickCheckboxFieldRequiredByTransmissionTrunking(provider))
            {
                messenger.MsgBox(Resources.CantDisableFieldRequiredForTransmissionTrunking, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
    }
}
