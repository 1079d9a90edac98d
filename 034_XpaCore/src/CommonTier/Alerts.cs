/*
 * Decides whether an alert-profile UI field is enabled by matching the upper-cased field id
 * against fixed groups of ids and testing the signalling type of the channel profile's current
 * record. The current record and its signalling type are read from ChannelProfile before any test
 * runs, so they are read even for ids that end up unmatched. Ring-pattern fields also require that
 * their call type's stored alert type equals the user alert value. The other fields depend on the
 * signalling type alone. Unknown ids and every unmet condition yield false.
 */
using System;
using Types;
using XpaCore.CommonTier;
using ComVectorLib1;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public class Alerts{
        /// <summary>
        /// Returns true only when a matching case finds an allowed signalling type, and for ring
        /// patterns also a user alert type; every break falls through to the final false.
        /// Upper-casing makes the match case-insensitive, so "alertRingPattern1" and
        /// "ALERTRINGPATTERN1" behave alike. A null uiid throws at ToUpperInvariant.
        /// </summary>
        public virtual bool GetFieldEnabledState(Iprovider provider, string uiid, ChannelProfile channelProfile)
        {
            // The record index read here selects both the signalling type and the alert-type
            // values read below, so all tests refer to the same profile record.
            int currentProfileRecord = channelProfile.GetCurrentProfileRecord(provider);
            cpcvnw_networkType_t currSigType = channelProfile.GetSignallingType(provider, currentProfileRecord);

            // The 'as' cast leaves iItem null if the entry is not an IdbItem; only the
            // ring-pattern cases below dereference it.
            IdbItem iItem = provider.Items[(int)dsdbs_dbstatus_t.dsdbs_DSDBS_ALERT_PROFILE] as IdbItem;

            switch (uiid.ToUpperInvariant())
            {
                #region Alerting/Sequence 1
                // Ring pattern for sequence 1: with Sequence1AlertType equal to the user alert
                // value and SELCALL signalling this returns true; with any other alert type it
                // breaks and the method returns false.
                case "ALERTRINGPATTERN1":
                    int value = iItem["Sequence1AlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) || (currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                            return true;
                    }
                    break;
                case "ALERTRINGPATTERNGROUP":
                    value = iItem["GroupCallAlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) || (currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                            return true;
                    }
                    break;
                // The all-call ring pattern leaves APCO out of the allowed signalling types,
                // unlike the sequence 1 and group cases above.
                case "ALERTRINGPATTERNALL":
                    value = iItem["AllCallAlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) || (currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK))
                            return true;
                    }
                    break;
                #endregion
                #region Alerting/Sequence 2
                // Sequence 2 and priority ring patterns are enabled only on APCO networks.
                case "ALERTRINGPATTERN2":
                    value = iItem["Sequence2AlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                            return true;
                    }
                    break;
                case "ALERTRINGPATTERNPRIORITY":
                    value = iItem["PriorityCallAlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                            return true;
                    }
                    break;
                // The emergency ring pattern allows SELCALL and APCO but not the unspecified
                // signalling scheme.
                case "ALERTRINGPATTERNEMERGENCY":
                    value = iItem["EmergencyCallAlertType"].get_ValueLong(currentProfileRecord);

                    if (value == (int)cpcalp_alertType_t.cpcalp_USER_ALERT)
                    {
                        if ((currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                            return true;
                    }
                    break;
                #endregion
                #region Other Entries
                // These two ids accept APCO or no specified scheme, but not SELCALL.
                case "SELCALLINDAUTOACKONE":
                case "RXSEQONEMONITORON":
                    if ((currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED))
                        return true;
                    break;
                // The fields below follow the same signalling rules as their ring-pattern
                // counterparts above but ignore the stored alert type.
                case "SEQUENCE1ALERTTYPE":
                case "ALERTDURATION1":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1":
                case "GROUPCALLALERTTYPE":
                case "ALERTDURATIONGROUP":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP":
                    if ((currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) || (currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                        return true;
                    break;
                case "ALLCALLALERTTYPE":
                case "ALERTDURATIONSUPERGROUP":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL":
                    if ((currSigType == cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED) || (currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK))
                        return true;
                    break;
                case "SEQUENCE2ALERTTYPE":
                case "ALERTDURATION2":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2":
                case "SELCALLINDAUTOACKTWO":
                case "RXSEQTWOMONITORON":
                case "PRIORITYCALLALERTTYPE":
                case "ALERTDURATIONPRIORITY":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY":
                case "PRIORITYAUTOACK_T9K":
                    if ((currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                        return true;
                    break;
                case "EMERGENCYCALLALERTTYPE":
                case "ALERTDURATIONEMERGENCY":
                case "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY":
                case "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY":
                    if ((currSigType == cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK) || (currSigType == cpcvnw_networkType_t.CPCVNW_APCO_NETWORK))
                        return true;
                    break;
                #endregion
                // Ids not listed in any case are disabled.
                default:
                    return false;
            }

            return false;
        }
    }
}
