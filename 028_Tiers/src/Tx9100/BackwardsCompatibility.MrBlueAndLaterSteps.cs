using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using TierSupport;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Types;
using XpaCore;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Provides backwards compatibility conversion methods.
    /// </summary>
    static partial class BackwardsCompatibility
    {
        //------------------------------------------------------
        // MrBlue upgrade/downgrade code
        //------------------------------------------------------

        /// <summary>
        /// This function maps the Standards Compliance to Mr. Blue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapStandardsComplianceToMrBlue(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            objDestProvider.Items[TiersConfigConstants.SystemFunctions].Fields[TiersConfigConstants.GlobalStandardsCompliance].set_ValueLong(1, objSrcProvider.Items[TiersConfigConstants.ApcoSystemFunctions].Fields[TiersConfigConstants.ApcoGlobalStandardsCompliance].get_ValueLong(1));
        }

        static private void UpdateTrunkingItems(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            // With no networks there is nothing to pair profiles with.
            if (objDestProvider.Items[TiersConfigConstants.BasicNetwork].RecordCount == 0)
                return;

            //skip logical channel 1
            for (int i = 2; i <= objDestProvider.Items[TiersConfigConstants.BasicNetwork].RecordCount; i++)
            {
                // Each network after the first gets one channel profile, one APCO profile and one
                // control-channel profile. The last two are tagged with the network index i.
                objDestProvider.Items[TiersConfigConstants.ChannelProfiles].AddRecord();
                int rec = objDestProvider.Items[TiersConfigConstants.ApcoChannelProfile].AddRecord();
                objDestProvider.Items[TiersConfigConstants.ApcoChannelProfile].Fields[TiersConfigConstants.ChannelProfileId].set_ValueLong(rec, i);
                rec = objDestProvider.Items[TiersConfigConstants.ApcoControlChannelProfile].AddRecord();
                objDestProvider.Items[TiersConfigConstants.ApcoControlChannelProfile].Fields["DSDBM_CC_CHANNEL_PROFILE_ID"].set_ValueLong(rec, i);
            }
        }

        /// <summary>
        /// This function maps the Standards Compliance from Mr. Blue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static private void MapStandardsComplianceFromMrBlue(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            objDestProvider.Items[TiersConfigConstants.ApcoSystemFunctions].Fields[TiersConfigConstants.ApcoGlobalStandardsCompliance].set_ValueLong(1, objSrcProvider.Items[TiersConfigConstants.SystemFunctions].Fields[TiersConfigConstants.GlobalStandardsCompliance].get_ValueLong(1));
        }

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="tier">Tier that does the copying.</param>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        public static bool MapBandsToMrBlue(Itier tier, Iprovider objSrcProv, Iprovider objDestProv)
        {
            // Only the K8 band needs renumbering. K9 cannot be held by the target and stops the
            // upgrade, and any other band is left as it is.
            switch((pcapps_radiobands_t)objSrcProv.get_Field(TiersConfigConstants.Band).get_ValueLong(1))
            {
                case pcapps_radiobands_t.PCAPPS_BAND_K8:
                    objDestProv.get_Field(TiersConfigConstants.Band).set_ValueLong(1, (int)pcapps_radiobands_t.PCAPPS_BAND_K9);
                    break;

                case pcapps_radiobands_t.PCAPPS_BAND_K9:
                    tier.Messenger.MsgBox(Resources.ThisRadioDatabaseVersionDoesNotSupportTheJ4Band, MsgBoxStyle.Exclamation);
                    return false;
            }

            return true;
        } //end function MapBandsToMrBlue

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="tier">Tier that does the copying.</param>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        public static bool MapBandsFromMrBlue(Itier tier, Iprovider objSrcProv, Iprovider objDestProv)
        {
            // This is the reverse of the mapping to MrBlue. K9 becomes K8, a source K8 stops the
            // conversion, and other bands pass through unchanged.
            pcapps_radiobands_t band = (pcapps_radiobands_t)objSrcProv.get_Field(TiersConfigConstants.Band).get_ValueLong(1);

            switch (band)
            {
                case pcapps_radiobands_t.PCAPPS_BAND_K9:
                    objDestProv.get_Field(TiersConfigConstants.Band).set_ValueLong(1, (int)pcapps_radiobands_t.PCAPPS_BAND_K8);
                    break;

                //This band is not currently supported
                case pcapps_radiobands_t.PCAPPS_BAND_K8:
                    tier.Messenger.MsgBox(Resources.ThisRadioDatabaseVersionDoesNotSupportThe_Tk0_Band, MsgBoxStyle.Exclamation, "H4 (380-420 MHz)");
                    return false;
            }

            return true;
        } //end function MapBandsFromMrBlue

        /// <summary>
        /// Do not allow a Torso name before radio name
        /// </summary>
        /// <param name="objDestProv">Destination Radio Database Image</param>
        /// <param name="objSrcProv">Src Radio Database Image</param>
        static private void TrimRadioName(Iprovider objDestProv, Iprovider objSrcProv)
        {

            string prefix = string.Empty;
            int prefixLen = 0;

            IdbItem srcGeneral = objSrcProv.Items[TiersConfigConstants.SystemFunctions];
            if (srcGeneral.Fields.Exists(TiersConfigConstants.TorsoName))
            {
                //use prefexed torso names option for alias prefix
                prefix = srcGeneral.Fields[TiersConfigConstants.TorsoName].get_ValueString(1);
                if (!string.IsNullOrEmpty(prefix))
                    prefix += ":";
                // The prefix length includes the ':' separator, so "A" becomes "A:" with a length
                // of 2. An empty name leaves the length at 0 and nothing is trimmed.
                prefixLen = prefix.Length;
            }

            //not using torso names so return
            if (prefixLen == 0)
                return;
            

            IdbItem destAlpha = objDestProv.Items[CommonGlobals.ItemTypes.AlphaLabels];

            // Only radio-alias labels, plain or prefixed, are checked. A label is trimmed only
            // when it starts with the exact prefix, compared case-sensitively.
            for (int j = 1; j <= destAlpha.RecordCount; j++)
            {

                dsdbm_alphaLabelType_t alphaLabelType =
                    (dsdbm_alphaLabelType_t)destAlpha.Fields[TiersConfigConstants.AlphaLabelType].get_ValueLong(j);

                //alpha label is a radio alias
                if (alphaLabelType == dsdbm_alphaLabelType_t.DSDBM_ALPHA_RADIO_ID_ALIAS ||
                    alphaLabelType == dsdbm_alphaLabelType_t.DSDBM_ALPHA_RADIO_ID_ALIAS_PREFIXED)
                {
                    string alpha = destAlpha.Fields[TiersConfigConstants.AlphaLabelLabel].get_ValueString(j);

                    //remove the torso name from the radio name if prefixed
                    if (Strings.StrComp(Strings.Left(alpha, prefixLen), prefix, CompareMethod.Binary) == 0)
                        destAlpha.Fields[TiersConfigConstants.AlphaLabelLabel].set_ValueString(j, Strings.Mid(alpha, prefixLen + 1 ));
                }
            }    
        }

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapSelectorsToMrBlue(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            // Labels are copied by record index, so the destination must already hold at least as
            // many label records as the source.
            for (int i = 1; i <= objSrcProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].RecordCount; i++)
            {
                objDestProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].Fields[TiersConfigConstants.SelectorModeZoneLabelRef].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].Fields[TiersConfigConstants.ApcoSelectorModeZoneLabelRef].get_ValueLong(i));
            }
            IdbItem destSelectors = objDestProvider.Items[CommonGlobals.ItemTypes.Selectors];
            IdbItem srcSelectors = objSrcProvider.Items[CommonGlobals.ItemTypes.Selectors];

            // Only record 1 of the selector item is mapped. The same six fields are mapped the
            // other way in MapSelectorsFromMrBlue.
            destSelectors.Fields[TiersConfigConstants.WaySelectorOperation].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ApcoWaySelectorOperation].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ThreeWaySelectorOperation].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorOperation].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ThreeWaySelectorZoneAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorZoneAssignment].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ThreeWaySelectorAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorAssignment].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.WaySelectorAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ApcoWaySelectorAssignment].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ThreeWaySwitchValues].set_ValueNumList(1, srcSelectors.Fields[TiersConfigConstants.ApcoThreeWaySwitchValues].get_ValueNumList(1));
        }

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapSelectorsFromMrBlue(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            // This sets annunciator record 16 to 7 in the destination head before the selector
            // fields are copied.
            objDestProvider.HeadPartition.Items[TiersConfigConstants.ConfigFunctions].Fields[TiersConfigConstants.AnnunciatorNumber].set_ValueLong(16, 7);
            for (int i = 1; i <= objSrcProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].RecordCount; i++)
            {
                objDestProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].Fields[TiersConfigConstants.ApcoSelectorModeZoneLabelRef].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.SelectorModeZoneLabels].Fields[TiersConfigConstants.SelectorModeZoneLabelRef].get_ValueLong(i));
            }
            IdbItem destSelectors = objDestProvider.Items[CommonGlobals.ItemTypes.Selectors];
            IdbItem srcSelectors = objSrcProvider.Items[CommonGlobals.ItemTypes.Selectors];

            destSelectors.Fields[TiersConfigConstants.ApcoWaySelectorOperation].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.WaySelectorOperation].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorOperation].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ThreeWaySelectorOperation].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorZoneAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ThreeWaySelectorZoneAssignment].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ApcoThreeWaySelectorAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.ThreeWaySelectorAssignment].get_ValueLong(1));
            destSelectors.Fields[TiersConfigConstants.ApcoWaySelectorAssignment].set_ValueLong(1, srcSelectors.Fields[TiersConfigConstants.WaySelectorAssignment].get_ValueLong(1));
            objDestProvider.Items[CommonGlobals.ItemTypes.Selectors].Fields[TiersConfigConstants.ApcoThreeWaySwitchValues].set_ValueNumList(1, srcSelectors.Fields[TiersConfigConstants.ThreeWaySwitchValues].get_ValueNumList(1));
        }

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static private void NormaliseConrastLevel(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            IdbPartition srcHead = objSrcProvider.HeadPartition;
            IdbPartition destHead = objDestProvider.HeadPartition;

            //normalise the contrast level
            if (tier.CurrentTierInfo.TierName == "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 10)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, (int)(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) * 5));
            else if (tier.CurrentTierInfo.TierName == "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) > 10)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 10) * (50.0 / 13), 0)) + 50);
            else if (tier.CurrentTierInfo.TierName != "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 2)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) * 25);
            else if (tier.CurrentTierInfo.TierName != "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) > 2 && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 5)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 2) * (50.0 / 13), 0)) + 50);
            else if (tier.CurrentTierInfo.TierName != "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) > 5 && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 10)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 2) * (50.0 / 13), 0)) + 50);
            else
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 10) * (50.0 / 13), 0)) + 50);

        }

        /// <summary>
        /// This function is cope with the changes from MrBlue.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        private static void DeNormaliseConrastLevel(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            IdbPartition srcHead = objSrcProvider.HeadPartition;
            IdbPartition destHead = objDestProvider.HeadPartition;

            //denormalise the contrast level
            if (tier.CurrentTierInfo.TierName == "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 50)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, (int)(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) / 5));
            else if (tier.CurrentTierInfo.TierName == "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) > 50)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 50) / (50.0 / 13), 0)) + 10);
            else if (tier.CurrentTierInfo.TierName != "TP9000" && CommonGlobals.Round(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1), 0) <= 50)
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, (int)(srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) / 25));
            else
                destHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].set_ValueLong(1, Convert.ToInt32(CommonGlobals.Round((srcHead.Items[CommonGlobals.ItemTypes.ChannelUnit].Fields[TiersConfigConstants.ContrastLevel].get_ValueLong(1) - 50) / (50.0 / 13), 0)) + 2);

        }

        /// <summary>
        /// This function is cope with the changes from DB Version 266 to DB Version 267.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB266ToDB267(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //the proceed to talk tone is now stored in network flow2
            for (int i = 1; i <= objDestProvider.Items[CommonGlobals.ItemTypes.Networks].RecordCount; i++)
            {
                // The permit tone is carried into the proceed-to-talk flag only for APCO networks.
                // All other networks get 0.
                if (objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkikModulationType].get_ValueLong(i) == (int)pcapps_networkDataStandard_t.PCAPPS_NETWORK_STANDARD_APCO)
                    objDestProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].set_ValueLong(i, objSrcProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].get_ValueLong(i));
                else
                    objDestProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].set_ValueLong(i, 0);
            } //end for each network
        } //end function MapDatabaseChangesDB266ToDB267

        /// <summary>
        /// This function is cope with the changes from DB Version 267 to DB Version 266.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB267ToDB266(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //make sure the two tapouts do not match to prevent duplicated tapouts 
            TierSupport.gobjLocalTier.ProgIO.RemoveSpeakerUnmuteTapOut(objDestProvider);

            //the proceed to talk tone is now stored in network flow
            for (int i = 1; i <= objDestProvider.Items[CommonGlobals.ItemTypes.Networks].RecordCount; i++)
            {
                // This is the reverse of the upgrade mapping. The permit tone is taken from the
                // proceed-to-talk flag for APCO networks only, and is 0 otherwise.
                if (objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkikModulationType].get_ValueLong(i) == (int)pcapps_networkDataStandard_t.PCAPPS_NETWORK_STANDARD_APCO)
                    objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].set_ValueLong(i, objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].get_ValueLong(i));
                else
                    objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].set_ValueLong(i, 0);

                //this should be set to a sensible value
                objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedMaxSlotSize].set_ValueLong(i, 750);
            } //end for each network
        } //end function MapDatabaseChangesDB267ToDB266

        /// <summary>
        /// This function is cope with the changes from DB Version 267 to DB Version 268.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB267ToDB268(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            int numGroups = 0;
            IdbItem srcItem = objSrcProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups];
            if (srcItem.RecordCount > 0)
            {
                for (int record = 1; record <= srcItem.RecordCount; record++)
                {
                    /// <summary>
                    /// Only a value of exactly 1 counts as an enabled editable group. Any other
                    /// value is copied but not counted.
                    /// </summary>
                    if (srcItem.Fields[TiersConfigConstants.GroupEditableScanGroup].get_ValueLong(record) == 1)
                        numGroups++;

                    //this version of the CPS only supports 50 scan groups. If all 50 have already been added, don't export any more otherwise the radio will fail to read the database.
                    if (numGroups > 50)
                        objDestProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.ProgGroupEnabled].set_ValueLong(record, 0);
                    else
                        objDestProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.ProgGroupEnabled].set_ValueLong(record, objSrcProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.GroupEditableScanGroup].get_ValueLong(record));
                }
            } //end for each group
            // The menu is rebuilt after the group flags change, so that it reflects the groups now
            // enabled in the destination.
            TierSupport.gobjLocalTier.Menu.RebuildMenu(objDestProvider);
        } //end function MapDatabaseChangesDB267ToDB268

        /// <summary>
        /// This function is cope with the changes from DB Version 268 to DB Version 267.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB268ToDB267(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            IdbItem srcItem = objSrcProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups];
            for (int record = 1; record <= srcItem.RecordCount; record++)
            {
                //for prog group scan, use the editable scan group checkbox set whether this is a prog group or not
                if (srcItem.Fields[TiersConfigConstants.ProgGroupEnabled].get_ValueLong(record) == 1 && objSrcProvider.get_Field("ScanType_t9k").get_ValueLong(record) == (int)pcapps_channelScanTypes_t9k.DSDBM_T9K_SCAN_GROUP_TYPE_PROGRAMMABLE)
                    objDestProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.GroupEditableScanGroup].set_ValueLong(record, srcItem.Fields[TiersConfigConstants.ProgGroupEnabled].get_ValueLong(record));
                else
                    objDestProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.GroupEditableScanGroup].set_ValueLong(record, 0);

                //remove any prog groups - these are not supported in this version
                if (srcItem.Fields[TiersConfigConstants.ProgGroupEnabled].get_ValueLong(record) == 1)
                    objDestProvider.Items[CommonGlobals.ItemTypes.ChannelScanEditableGroups].Fields[TiersConfigConstants.ProgGroupEnabled].set_ValueLong(record, 0);
            }
            // The menu is rebuilt once, after all scan-group flags have been rewritten.
            TierSupport.gobjLocalTier.Menu.RebuildMenu(objDestProvider);
        } //end function MapDatabaseChangesDB268ToDB267

        /// <summary>
        /// This function is cope with the changes from DB Version 257 to DB Version 260.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB257ToDB260(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //the proceed to talk tone is now stored in network flow2
            for (int i = 1; i <= objDestProvider.Items[CommonGlobals.ItemTypes.Networks].RecordCount; i++)
            {
                // The permit tone is carried into the proceed-to-talk flag only for APCO networks.
                // All other networks get 0.
                if (objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkikModulationType].get_ValueLong(i) == (int)pcapps_networkDataStandard_t.PCAPPS_NETWORK_STANDARD_APCO)
                    objDestProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].set_ValueLong(i, objSrcProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].get_ValueLong(i));
                else
                    objDestProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].set_ValueLong(i, 0);
            } //end for each network

        } //end function MapDatabaseChangesDB257ToDB260

        /// <summary>
        /// This function is cope with the changes from DB Version 260 to DB Version 257.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static void MapDatabaseChangesDB260ToDB257(Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //make sure the two tapouts do not match to prevent duplicated tapouts 
            TierSupport.gobjLocalTier.ProgIO.RemoveSpeakerUnmuteTapOut(objDestProvider);

            //the proceed to talk tone is now stored in network flow
            for (int i = 1; i <= objDestProvider.Items[CommonGlobals.ItemTypes.Networks].RecordCount; i++)
            {
                // The permit tone is taken from the proceed-to-talk flag for APCO networks only,
                // and is 0 otherwise.
                if (objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkikModulationType].get_ValueLong(i) == (int)pcapps_networkDataStandard_t.PCAPPS_NETWORK_STANDARD_APCO)
                    objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].set_ValueLong(i, objSrcProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.ProceedToTalkToneEnabled].get_ValueLong(i));
                else
                    objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedPermitTone].set_ValueLong(i, 0);

                //this should be set to a sensible value
                objDestProvider.Items[TiersConfigConstants.ApcoTrunking].Fields[TiersConfigConstants.ApcoTrunkedMaxSlotSize].set_ValueLong(i, 750);
            } //end for each network
        } //end function MapDatabaseChangesDB260ToDB257

        /// <summary>
        /// This function is cope with the changes from DB Version 315 to DB Version 302.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static bool MapDatabaseChangesDB315ToDB302(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            // The function-key check uses the current provider, not the source image. If
            // backlighting level is assigned to a key, the user is told and the downgrade stops.
            if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FUNCTION_BACKLIGHTING_LEVEL))
            {
                tier.Messenger.MsgBox(Resources.BacklightingLevelOnFunctionKeyIsNotSupportedInThisDatabaseVersionRecheckTheFunctionKeysBeforeContinu, MsgBoxStyle.Exclamation);
                return false;
            }

            // FindLong looks for the first network using signalling type 99, and its result is
            // used as a record pointer into the basic network list.
            int pointer = tier.CurrentProvider.Items[TiersConfigConstants.AllNetworks].Fields[TiersConfigConstants.SignallingType].FindLong((int)(pcapps_NetworkSig_t.PCAPPS_SIGNALLING_TYPE_QUARTET_99));
            int networkId = tier.CurrentProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkApcoProfileId].get_ValueLong(pointer);
            // The downgrade is refused only when such a network exists and is analog. The profile
            // id shown in the message comes from that same record.
            if (pointer > 0 && tier.CurrentProvider.Items[TiersConfigConstants.BasicNetwork].Fields[TiersConfigConstants.NetworkikModulationType].get_ValueLong(pointer) == (int)pcapps_networkDataStandard_t.PCAPPS_NETWORK_STANDARD_ANALOG)
            {
                tier.Messenger.MsgBox(Resources.Profile_Tk0_IsUsing2ToneSignallingtype992ToneSignallingtype99IsNotSupportedInThisDatabaseVersion, MsgBoxStyle.Exclamation, Convert.ToString(networkId));
                return false;
            }
            return true;
        }

        /// <summary>
        /// This function is cope with the changes from DB Version 316 to DB Version 315.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static bool MapDatabaseChangesDB316ToDB315(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //this version only supports 4 inhibit/uninhibit source ids. save the first 4 and warn that the data will be lost
            int[] hits = null;

            for (int i = 1; i <= objSrcProvider.Items[CommonGlobals.ItemTypes.BasicNetwork].RecordCount; i++)
            {
                int profileId = objSrcProvider.Items[CommonGlobals.ItemTypes.AllNetworks].Fields["NetworkPointer"].get_ValueLong(i);
                // The hits array is filled with the inhibit/uninhibit record numbers that belong
                // to this network's profile.
                if (objSrcProvider.Items[CommonGlobals.ItemTypes.ApcoInhibitUninhibit].FindMatchesLong(TiersConfigConstants.ApcoInhibitProfileId, profileId, ref hits))
                {
                    //more than 4 ids exist
                    if (hits.Length > 4)
                    {
                        string msg = Resources.OnlyTheFirst4IdsInTheInhibitUninhibitRxIdListCanBeSavedForThisVersionDoYouWishToContinue;
                        
                        if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                            return false;
                    }

                    // The first four matching ids are copied into the four fixed slots on the
                    // network record. Any further ids are not carried over.
                    objDestProvider.Items[CommonGlobals.ItemTypes.BasicNetwork].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId1].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.ApcoInhibitUninhibit].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId].get_ValueLong(hits[0]));
                    if (hits.Length > 1)
                        objDestProvider.Items[CommonGlobals.ItemTypes.BasicNetwork].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId2].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.ApcoInhibitUninhibit].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId].get_ValueLong(hits[1]));
                    if (hits.Length > 2)
                        objDestProvider.Items[CommonGlobals.ItemTypes.BasicNetwork].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId3].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.ApcoInhibitUninhibit].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId].get_ValueLong(hits[2]));
                    if (hits.Length > 3)
                        objDestProvider.Items[CommonGlobals.ItemTypes.BasicNetwork].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId4].set_ValueLong(i, objSrcProvider.Items[CommonGlobals.ItemTypes.ApcoInhibitUninhibit].Fields[TiersConfigConstants.NetworkApcoInhibitSrcId].get_ValueLong(hits[3]));
                }
            }
            return true;
        }

        /// <summary>
        /// This function is cope with the changes from DB Version 323 to DB Version 320.
        /// </summary>
        /// <param name="objSrcProvider">Source Radio Database Image</param>
        /// <param name="objDestProvider">Destination Radio Database Image</param>
        static bool MapDatabaseChangesDB323ToDB320(Itier tier, Iprovider objSrcProvider, Iprovider objDestProvider)
        {
            //Speaker Unmute Status is not supported for this DB Version
            IdbField field = objDestProvider.Items[TiersConfigConstants.DigitalProgrammableIo].Fields[TiersConfigConstants.DigitalProgrammableIoOutputAction];
            // FindLong returns -1 when no output has the speaker unmute action. Any match makes
            // the downgrade stop.
            if (field.FindLong((int)pcapps_ioOutput_t.PCAPPS_IO_SPEAKER_UNMUTE_ACTIVE) != -1)
            {
                string msg = Resources.ThisRadioDatabaseVersionDoesNotSupportSpeakerUnmuteStatusAsADigitalProgrammableIoOutput;
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                return false;
            }

            // The menu is rebuilt only when the downgrade goes ahead.
            TierSupport.gobjLocalTier.Menu.RebuildMenu(objDestProvider);

            return true;
        }

        /// <summary>
        /// This queue is shared by the whole static class, so any state it holds lasts across
        /// conversions.
        /// </summary>
        private static Queue<int> _trunkedPreambleLengths = new Queue<int>();


    } //end class BackwardsCompatibility
}
