using System;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Tiers.T9000;
using Types;

namespace Tiers.Tx9100
{
    public class Dtmf : T8200.DtmfBase
    {
        /// <summary>
        /// Links a view item to the sequence type whose text it writes back into Item 66.
        /// </summary>
        internal struct tPresetSequence
        {
            public int Item;            // Db Item that contains the builder sequences
            public string UIID;         // UIID for DBM view creation
            public cpcvnw_callSequenceType_t MinSeqType;    // Build for this sequence type and above
        }

        private tPresetSequence PresetSequence(int Item, string UIID, cpcvnw_callSequenceType_t MinSeqType)
        {
            return new tPresetSequence() { Item = Item, UIID = UIID, MinSeqType = MinSeqType };
        }

        /// <summary>
        /// Copies the ANI and Emergency text of the current network from the view items back into
        /// Item 66. Always returns true, even when nothing was copied.
        /// </summary>
        public bool SetFilteredSequences(Itier tier)
        {
            // Field name here is separate from the item UIIDs below.
            string sNetNrUIID = "CurrentNetworkNr";         // From Item 1
            tPresetSequence[] PresetSequences = new tPresetSequence[] {
                PresetSequence(1127, "DSDBM_DTMF_ANI_ID", cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni),
                PresetSequence(1128, "DSDBM_DTMF_EMERGENCY_ID", cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency)};

            Iprovider provider = tier.CurrentProvider;

            int iNetNr = provider.get_Field(sNetNrUIID).get_ValueLong(1);
            // Only a network number that has a record in Item 64 is copied back, so the pair index
            // stays inside the built sequences.
            if (iNetNr <= provider.Items[64].RecordCount)
            {
                IdbItem AllSequences = provider.Items[66];
                foreach (tPresetSequence PresetSequence in PresetSequences)
                {
                    IdbItem AllPresetSequences = provider.Items[PresetSequence.Item];
                    // A view item with no records is skipped, so its sequence in Item 66 is left
                    // untouched.
                    if (AllPresetSequences.RecordCount != 0)
                    {
                        switch (PresetSequence.MinSeqType)
                        {
                            case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni:
                                // ANI goes into the even record of this network's pair in Item 66.
                                // For example, network 2 writes record 4 from view record 2.
                                AllSequences.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].set_ValueString(iNetNr * 2, AllPresetSequences.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].get_ValueString(iNetNr));
                                break;

                            case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency:
                                // Emergency goes into the odd record of the pair. For example,
                                // network 2 writes record 5.
                                AllSequences.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].set_ValueString(iNetNr * 2 + 1, AllPresetSequences.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].get_ValueString(iNetNr));
                                break;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Validate the emergency and ANI sequences 
        /// </summary>
        /// <param name="uiid">uiid passed from AfterFieldChanged</param>
        /// <param name="recordNumber">record number on the item for this DTMF sequence</param>
        /// <param name="value">New value for the field changed</param>
        /// <returns>True if the sequence is valid</returns>
        public virtual bool ValidateDTMFSequence(Itier tier, string uiid, int recordNumber, string value)
        {
            Iprovider provider = tier.CurrentProvider;

            // If sequence is empty, check it is valid for an empty sequence
            if (string.IsNullOrEmpty(value))
            {
                // Emergency sequence cannot be none if Emergency Button is set to use dedicated channel
                if (uiid == "DTMFEmergencySequence" &&
                    provider.get_Field("EmergencyEnabled").get_ValueLong(recordNumber) == 1 &&
                    provider.get_Field("EmCalloutType").get_ValueLong(recordNumber) != 0)
                {
                    tier.Messenger.MsgBox(Resources.TheEmergencySequenceForThisProfileCannotBeSetToNoneAsItIsBeingUsedByADedicatedEmergencyChannel,
                    MsgBoxStyle.Exclamation);
                    return false;
                }

                // ANI sequence cannot be none if ANI is active, or if signalling is on PTT Press/Release
                if (uiid == "DTMFAniSequence8200")
                {
                    if (provider.get_Field("EmCyclingANI").get_ValueLong(recordNumber) == 1)
                    {
                        tier.Messenger.MsgBox(Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni,
                            MsgBoxStyle.Exclamation);
                        return false;
                    }

                    if (provider.get_Field("SignallingOnPTTPress_t9k").get_ValueLong(recordNumber) == 1 ||
                        provider.get_Field("SignallingOnPTTRelease_t9k").get_ValueLong(recordNumber) == 1)
                    {
                        tier.Messenger.MsgBox(Resources.ThisAniSequenceCannotBeDeletedsignallingOnPttPressOrSignallingOnPttReleaseForThisProfileIsUsingThisS,
                            MsgBoxStyle.Exclamation);
                        return false;
                    }
                }  
            }
            else if (Strings.Left(Convert.ToString(value), 1) == "-" || Strings.Right(Convert.ToString(value), 1) == "-")
            {
                tier.Messenger.MsgBox(Resources.TheDtmfSequenceCanNotStartOrEndWithAGap, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public void AddDTMFSigSystem(Itier tier, int lngRecordNr, int lngProfileId = 0)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem dtmfToneSetup = provider.Items[63];
            IdbItem dtmfNetworkSignallingSystem = provider.Items[64];
            IdbItem dtmfAllSequences = provider.Items[66];

            // A profile id of 0 means none was given, so it is read from the NetworkID of the
            // record.
            if (lngProfileId == 0)
            {
                lngProfileId = provider.get_Field("NetworkID").get_ValueLong(lngRecordNr);
            }

            // Add one default tone setup record
            int newToneRecordNr = dtmfToneSetup.AddRecord();

            // Add one record to the Network (Va) Profile Symsys Item
            int newNetSigSysNr = dtmfNetworkSignallingSystem.AddRecord();
            dtmfNetworkSignallingSystem.Fields["DTMFNetworkSigSystemID"].set_ValueLong(newNetSigSysNr, lngProfileId);
            dtmfNetworkSignallingSystem.Fields["DTMFNetworkToneSetupRecord"].set_ValueLong(newNetSigSysNr, newToneRecordNr);

            // First 2 records in the T9k Item 66 for these NetSymSys are the 
            // DTMF ANI sequence and DTMF Emergency sequence
          
            // DTMF ANI Sequence
            int iSeqNr = dtmfAllSequences.AddRecord();
            dtmfAllSequences.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(iSeqNr, lngProfileId);
            dtmfAllSequences.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(iSeqNr, (int)cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni);

            // DTMF Emergency Sequence
            iSeqNr = dtmfAllSequences.AddRecord();
            dtmfAllSequences.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(iSeqNr, lngProfileId);
            dtmfAllSequences.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(iSeqNr, (int)cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency);
        }

        /// <summary>
        /// Adds one empty ANI view record and one empty Emergency view record, keeping both view
        /// items the same length so DeleteDTMFSigSystemViewItems can use one record number for
        /// both.
        /// </summary>
        public void AddDTMFSigSystemViewItems(Itier tier, int lngRecordNr, int lngProfileId)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem dtmfAni = provider.Items[1127];
            IdbItem dtmfEmergency = provider.Items[1128];

            if (lngProfileId == 0)
            {
                lngProfileId = provider.get_Field("NetworkID").get_ValueLong(lngRecordNr);
            }

            int lngRecNr = dtmfAni.AddRecord();
            dtmfAni.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(lngRecNr, lngProfileId);
            dtmfAni.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(lngRecNr, (int)cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni);
            dtmfAni.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].set_ValueString(lngRecNr, string.Empty);

            lngRecNr = dtmfEmergency.AddRecord();
            dtmfEmergency.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(lngRecNr, lngProfileId);
            dtmfEmergency.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(lngRecNr, (int)cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency);
            dtmfEmergency.Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].set_ValueString(lngRecNr, string.Empty);
        }

        public void CreatePresetSequenceViews(Itier tier)
        {
            int[] recordNumbers = null;

            // Cache database items - DD names to save providers from looking up item index every time
            Iprovider provider = tier.CurrentProvider;
            IdbItem dtmfAllSequences = provider.Items[66];
            IdbItem dtmfViewAni = provider.Items[1127];
            IdbItem dtmfViewEmergency = provider.Items[1128];
            IdbItem dtmfCallLabels = provider.Items[73];

            // Both views are rebuilt from scratch each call, so earlier view records never pile
            // up.
            dtmfViewAni.EmptyItem(false);
            dtmfViewEmergency.EmptyItem(false);

            if (provider.Items[64].RecordCount != 0)
            {

                // Fills in each sequence's call label text before the records are copied into the
                // views.
                for (int iRecordNumber = 1; iRecordNumber <= dtmfAllSequences.RecordCount; iRecordNumber++)
                {
                    int iRecordLink = dtmfAllSequences.Fields["DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF"].get_ValueLong(iRecordNumber);
                    if (iRecordLink != 0)
                    {
                        dtmfAllSequences.Fields["DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL"].set_ValueString(iRecordNumber,
                        dtmfCallLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(iRecordLink + 1));
                    }

                }

                for (int iViewRecord = 1; iViewRecord <= provider.Items[64].RecordCount; iViewRecord++)
                {
                    int iNetworkID = provider.Items[64].Fields["DTMFNetworkSigSystemID"].get_ValueLong(iViewRecord);
                    // recordNumbers is filled again for each network, so views follow the order of
                    // Item 64, then the order of matches within Item 66.
                    if (dtmfAllSequences.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", iNetworkID, ref recordNumbers))
                    {
                        foreach (int item66RecordNum in recordNumbers)
                        {
                            cpcvnw_callSequenceType_t SeqType = (cpcvnw_callSequenceType_t)dtmfAllSequences.Fields["DTMFNetworkPresetSeqType"].get_ValueLong(item66RecordNum);
                            IdbItem viewItem = null;
                            string uiid = null;

                            switch (SeqType)
                            {
                                case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni:
                                // A marked-busy ANI shares the ANI view, and fast emergency shares
                                // the Emergency view. Any other type gets no view record.
                                case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAniMarkedBusy:
                                    viewItem = dtmfViewAni;
                                    uiid = "DSDBM_DTMF_ANI_ID";
                                    break;
                                case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency:
                                case cpcvnw_callSequenceType_t.cpcvnw_callSeqT_fastEmergency:
                                    viewItem = dtmfViewEmergency;
                                    uiid = "DSDBM_DTMF_EMERGENCY_ID";
                                    break;
                            }

                            if (viewItem != null)
                            {
                                int viewRecordNumber = viewItem.AddRecord();
                                dtmfAllSequences.CopyRecordToItem(item66RecordNum, viewItem, viewRecordNumber);
                                // The real sequence type is written after the copy, so the view
                                // keeps it even when the copied fields do not.
                                viewItem.Fields[uiid].set_ValueLong(viewRecordNumber, (int)SeqType);
                            }
                        }
                    }
                }
            }
        }

        public void DeleteDTMFSigSystem(Itier tier, int lngRecordNr)
        {
            Iprovider prov = tier.CurrentProvider;
            IdbItem dtmfToneSetup = prov.Items[63];
            IdbItem dtmfNetworkSignallingSystem = prov.Items[64];
            IdbItem dtmfAllSequences = prov.Items[66];

            int netRecordNr = lngRecordNr;
            // Sequences are matched by the network's signalling system id, not by its record
            // number.
            int netSymSysNr = dtmfNetworkSignallingSystem.Fields["DTMFNetworkSigSystemID"].get_ValueLong(netRecordNr);

            // Delete the network sequences
            int recordNumber = netRecordNr;
            // Walks backwards so a deletion never shifts the record numbers still to be checked.
            // Record 1 is never tested or deleted, so a match in record 1 survives.
            for (int i = dtmfAllSequences.RecordCount; i >= 2; i--)
            {
                if (dtmfAllSequences.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(i) == netSymSysNr)
                {
                    dtmfAllSequences.DeleteRecord(i);
                }
            }

            // Remove the network (Va) Row
            dtmfToneSetup.DeleteRecord(recordNumber);
            dtmfNetworkSignallingSystem.DeleteRecord(netRecordNr);
        }

        public void DeleteDTMFSigSystemViewItems(Itier tier, int lngRecordNr)
        {
            // The ANI and Emergency views share record numbers, so one number removes the matching
            // pair.
            tier.CurrentProvider.Items[1127].DeleteRecord(lngRecordNr);
            tier.CurrentProvider.Items[1128].DeleteRecord(lngRecordNr);
        }

        public string GetEmergencySequence(Itier tier, int lngRecordNr)
        {
            return tier.CurrentProvider.Items[1128].Fields["DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"].get_ValueString(lngRecordNr);
        }

        public int GetANISequenceRecord(Itier tier, int lngDTMFRecordNr)
        {
            // Assumes Item 66 holds one prototype record followed by an ANI/Emergency pair per
            // network. For example, network record 3 has its ANI sequence at record 6.
            return (lngDTMFRecordNr * 2);
        }

        public int GetEmergencySequenceRecord(Itier tier, int lngDTMFRecordNr)
        {
            // Emergency follows ANI in each pair. For example, network record 3 has its Emergency
            // sequence at record 7.
            return ((lngDTMFRecordNr * 2) + 1);
        }

        public bool OnPostReadProcessing(Itier tier)
        {
            // Item 21 holds one record per network profile and is checked profile by profile.
            int profileCount = tier.CurrentProvider.Items[21].RecordCount;
            IdbItem networks = tier.CurrentProvider.Items[21];

            // Record numbers here start at 1.
            for (int iProfile = 1; iProfile <= profileCount; iProfile++)
            {
                int signalingType = networks.Fields["SignallingType"].get_ValueLong(iProfile);
                int callMuteSelected = networks.Fields["CallMute"].get_ValueLong(iProfile);

                // When showing in UI, changes were made to automatically disable Inhibit PTTTx Call Inactive and Inhibit EPTT1
                // and call mute close call in extended network configuration, Xcmw database output doesn't properly filter out
                // non DTMF networks. However it is appropraite to set the call mute back to 'None' so that received messages are
                // indicated to the radio users. For cleaner representation we set the PttTx and EPTT1 inhibits however they 
                // have no functional effect on non-dtmf networks.
                if (signalingType == (int)cpcvnw_dtmfNetworkSignallingType_t.cpcvnw_DTMFNetSignT_hardwiredDtmf
                    && callMuteSelected == (int)cpcvnw_callmuteType_t.cpcvnw_callMuteT_closeCallMute)
                {
                    networks.Fields["CallMute"].set_ValueLong(iProfile, (int)cpcvnw_callmuteType_t.cpcvnw_callMuteT_noCallMute);
                    networks.Fields["InhibitPTTTxWhenCallInactive"].set_ValueLong(iProfile, (int)cpcvnw_pttTxInhibit_t.cpcvnw_pttTxInhibitT_noInhibit);
                    networks.Fields["InhibitEPTT1WhenCallInactive"].set_ValueLong(iProfile, (int)cpcvnw_eptt1Inhibit_t.cpcvnw_eptt1InhibitT_noInhibit);
                }
            }
            return true;
        }

        /// <summary>
        /// Repairs a database by adding Emergency and Ani sequences for any network which lacks them in an old database.
        /// </summary>
        /// <param name="sourceProvider">Provider pointing at a ".vlk" file or propor eep database</param>
        /// <param name="destProvider">Provider pointing at the version of the EEP</param>
        /// <param name="messenger">Messages used to inform the user of what happened</param>
        ///<remarks>
        /// Both databases must be open prior to calling this.
        /// Record 1 of the source Item 66 is copied as the prototype record.
        ///</remarks>
        public virtual void BackwardsCompatibilityRepairMissingDtmfSequences(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger)
        {
            if (DetectAndRepairMissingDtmfSequences(sourceProvider, destProvider))
            {
                messenger.MsgBox(Resources.BackwardsCompatibilityDetectedAndRepairedInvalidDtmfSequences, MsgBoxStyle.Information);
            }
        }

        // Rebuild the destination dtmfSequences from the source, adding empty Ani and Emergency sequences
        // for any network from the networks collection which lacks them.
        // Returns true if it has to make any changes
        internal virtual bool DetectAndRepairMissingDtmfSequences(Iprovider sourceProvider, Iprovider destProvider)
        {
            // Networks are read from the source, so only networks present in the source get
            // sequences in the destination.
            IdbItem networks = sourceProvider.Items[21];
            IdbItem sourceDtmfSequences = sourceProvider.Items[66];
            IdbItem destDtmfSequences = destProvider.Items[66];

            // The unique key for Network records is NetworkPointer
            var availableNetworks = networks.RecordNumbers.Select(rn => networks.Fields["NetworkPointer"].get_ValueLong(rn));

            bool didRepairOccur = false;

            // Clear destination provider to get clean dtmfSequences board
            destDtmfSequences.EmptyItem(true);

            // Add prototype record of ANI sequence.
            int destRecordNumber = destDtmfSequences.AddRecord();
            // Record 1 of the source is always copied first, whatever network it belongs to, so
            // every network's pair starts at record 2; an empty source Item 66 leaves no record 1
            // to copy.
            sourceDtmfSequences.CopyRecordToItem(1, destDtmfSequences, destRecordNumber);

            IdbField networkPointerField = destDtmfSequences.Fields["DTMFNetworkPresetSeqSigSysID"];
            IdbField signallingTypeField = destDtmfSequences.Fields["DTMFNetworkPresetSeqType"];
            IdbField presetSequenceField = destDtmfSequences.Fields["DTMFNetworkPresetSequence"];

            foreach (var networkId in availableNetworks)
            {
                var sequences = new cpcvnw_callSequenceType_t[] { cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalAni, cpcvnw_callSequenceType_t.cpcvnw_callSeqT_normalEmergency };
                foreach (var sequenceType in sequences)
                {
                    // Records are added ANI then Emergency for each network in turn, so network n
                    // (counting from 1) lands at records 2n and 2n+1. For example, the third
                    // network gets records 6 and 7, matching GetANISequenceRecord and
                    // GetEmergencySequenceRecord.
                    destRecordNumber = destDtmfSequences.AddRecord();
                    // An existing source record is copied as is. A missing one is created empty
                    // and marks that a repair took place.
                    var sourceSequenceRecordNumber = FindMatchingRecord(sourceDtmfSequences, networkId, sequenceType);
                    if (sourceSequenceRecordNumber != 0)
                    {
                        sourceDtmfSequences.CopyRecordToItem(sourceSequenceRecordNumber, destDtmfSequences, destRecordNumber);
                    }
                    else
                    {
                        networkPointerField.set_ValueLong(destRecordNumber, networkId);
                        signallingTypeField.set_ValueLong(destRecordNumber, (int)sequenceType);
                        // An empty number list gives the missing sequence no tones.
                        presetSequenceField.set_ValueNumList(destRecordNumber, new VLong());
                        didRepairOccur = true;
                    }
                }

            }
            return didRepairOccur;
        }

        /// <summary>
        /// Returns the first matching record number, or 0 when nothing matches. This works because
        /// record numbers start at 1.
        /// </summary>
        int FindMatchingRecord(IdbItem dtmfSequences, int networkId, cpcvnw_callSequenceType_t sequenceType)
        {
            return dtmfSequences.RecordNumbers.Where(recordNumber
                                                    => dtmfSequences.Fields["DTMFNetworkPresetSeqSigSysID"].get_ValueLong(recordNumber) == networkId
                                                    && dtmfSequences.Fields["DTMFNetworkPresetSeqType"].get_ValueLong(recordNumber) == (int)sequenceType).FirstOrDefault();
        }
    }
}
