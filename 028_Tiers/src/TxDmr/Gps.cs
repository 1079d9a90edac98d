/*
 * Ties the GPS default zone and workgroup of each network's data parameter row to its AVL prefix
 * and ident. The default zone/workgroup is editable only while prefix and ident are zero.
 * Prefix/ident is editable only while the defaults still equal the first zone and workgroup names.
 * Reset methods write those first names back. Delete validations block removing a zone or
 * workgroup that a row names as its GPS default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using XpaCore;
using Garteno.Utilities;
using XpaCore.CommonTier;
using CE = XpaCore.CommonExtensions;
using MsgBoxResult = Microsoft.VisualBasic.MsgBoxResult;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;
using TierSupport = Tiers.T8200.TxDmr.TierSupport;
using PR = TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.TxDmr
{
    public class Gps : Tiers.T8200.clsGps
    {
        /// <summary>
        /// Assembly-internal constructor that creates a new LabelUtil and passes it to the public
        /// constructor.
        /// </summary>
        internal Gps() : this(new LabelUtil())
        {
        }
        public Gps(LabelUtil labelUtil) : base(labelUtil)
        {
        }
        #region Validations and Business Rules

        /// <summary>
        /// Editable only when the zone/workgroup UI is on, GPS serial port or simulation is
        /// enabled, and the network row's AVL prefix and ident are both zero.
        /// </summary>
        public bool ShouldGpsDefaultZoneWorkgroupBeEnabled(Iprovider provider, int recordNumber) //Rest-003
        {
            Torso torso = ProviderExtensions.Torso(provider);
            // The UI flag is read from record 1 of the idle display behaviour table, not from the
            // network row.
            if (torso.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR[1].DSDBM_MPT_USE_ZONE_WORKGROUP_UI.ToBool() == false)
                return false;

            if (GpsSerialPortOrGpsSimulationEnabled(provider) == false)
                return false;

            DSDBM_MPT_DATA_PARAMETERSRow row = torso.DSDBM_MPT_DATA_PARAMETERS[recordNumber];
            // Either value being set disables the defaults; for example, prefix 0 with ident 5
            // returns false.
            if ((row.DSDBM_MPT_AVL_PREFIX != 0 || row.DSDBM_MPT_AVL_IDENT != 0))
                return false;

            return true;
        }

        /// <summary>
        /// Editable only while GPS serial port or simulation is on and both defaults still equal
        /// the first zone and workgroup names, the values a reset writes.
        /// </summary>
        public bool ShouldAvlPrefixIdentBeEnabled(Iprovider provider, int recordNumber) //Rest-003
        {
            Torso torso = ProviderExtensions.Torso(provider);
            if (GpsSerialPortOrGpsSimulationEnabled(provider) == false)
                return false;
            string defaultWorkgroup = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
            string defaultZone = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
            DSDBM_MPT_DATA_PARAMETERSRow row = torso.DSDBM_MPT_DATA_PARAMETERS[recordNumber];
            if (row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME != defaultWorkgroup || row.DSDBM_GPS_DEFAULT_ZONE_NAME != defaultZone)
                return false;
            return true;
        }

        /// <summary>
        /// Gives a newly added network row the first zone and workgroup as its GPS defaults.
        /// </summary>
        public void PostAddNetworkProcessing(Iprovider provider, int networkRecordNumber) //Rest-003
        {
            Torso torso = ProviderExtensions.Torso(provider);
            ResetDefaultZoneAndWorkgroup(provider, torso.DSDBM_MPT_DATA_PARAMETERS[networkRecordNumber]);
        }

        public virtual void ResetDefaultZoneAndWorkgroup(Iprovider provider)
        {
            Torso torso = ProviderExtensions.Torso(provider);
            torso.DSDBM_MPT_DATA_PARAMETERS.ForEach(row => this.ResetDefaultZoneAndWorkgroup(provider, row));
        }

        internal virtual void ResetDefaultZoneAndWorkgroup(Iprovider provider, DSDBM_MPT_DATA_PARAMETERSRow row)
        {
            row.DSDBM_GPS_DEFAULT_ZONE_NAME = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
            row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
        }

        /// <summary>
        /// Blocks the deletion if any name in the set exactly equals the network's GPS default
        /// workgroup.
        /// </summary>
        public virtual bool ValidateDeleteWorkgroupForGps(Itier tier, int networkRecord, IEnumerable<string> workgroupAssignmentNames) //Rest-003
        {
            DSDBM_MPT_DATA_PARAMETERSRow dataParams = ProviderExtensions.Torso(tier.CurrentProvider).DSDBM_MPT_DATA_PARAMETERS[networkRecord];
            if (workgroupAssignmentNames.Contains(dataParams.DSDBM_GPS_DEFAULT_WORKGROUP_NAME))
            {
                tier.Messenger.MsgBox(PR.CannotRemoveWorkgroupAsAssignedAsGpsWorkgroup, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Applies the same rule to one zone name against the network's GPS default zone.
        /// </summary>
        public virtual bool ValidateDeleteZoneForGps(Itier tier, int networkRecord, string zoneName) //Rest-003
        {
            DSDBM_MPT_DATA_PARAMETERSRow dataParams = ProviderExtensions.Torso(tier.CurrentProvider).DSDBM_MPT_DATA_PARAMETERS[networkRecord];
            if (dataParams.DSDBM_GPS_DEFAULT_ZONE_NAME == zoneName)
            {
                tier.Messenger.MsgBox(PR.CannotRemoveZoneAsAssignedAsGpsZone, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
        #endregion
    }

}
