/*
 * Runs consistency checks and cleanups over the matrix tables held by an Iprovider, which it
 * reaches by fixed item indexes: networks at 106, workgroups at 170, zones at 156, assignments at
 * 171 and the matrix at 2005. The Does… checks scan networks against their workgroups, zones and
 * assignments. When they find a problem they show it through the tier's messenger and return true.
 * The remaining methods edit assignment records in place: they set a conventional channel or
 * group, delete matching records, fill a combo list or warn about conventional group assignments.
 */
namespace TxDmr {
    using Microsoft.VisualBasic;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using Garteno.XpaPublicInterface;
    using TerminalSupportSoftwareResources.Properties;
    using Types;
    using XpaCore;

    public partial class Matrix
    {

        /// <summary>
        /// Format strings with one placeholder; the label sequences below read them when
        /// enumerated, and these initializers run first because they come earlier in the text.
        /// </summary>
        private static string _workgroupLabel = Resources.Workgroup_Tk0_;
        private static string _zoneLabel = Resources.Zone_Tk0_;

        /// <summary>
        /// Lazily formats labels for the numbers 1 to 1000; nothing is cached, so each enumeration
        /// formats the 1000 strings again.
        /// </summary>
        private static IEnumerable<string> _listOfWorkgroupLabels =
            Enumerable.Range(1, 1000).Select(delegate(int value) {
                return string.Format(_workgroupLabel, value);
            });

        private static IEnumerable<string> _listOfZoneLabels =
            Enumerable.Range(1, 1000).Select(delegate(int value) {
                return string.Format(_zoneLabel, value);
            });


        /// <summary>
        /// For each network record, counts the workgroups and zones whose network ID matches. A
        /// network whose counts are both as expected is skipped entirely. Otherwise every workgroup
        /// and zone of that network with no assignment row for the pair (network ID, name) is
        /// collected as a formatted line. For example, network 3 with one workgroup and one zone is
        /// not examined, but with two workgroups both names are checked. Returns true after showing
        /// the to-do list if anything was collected.
        /// </summary>
        public bool DoesEmptyDimensionalMemberExist(Itier tier) {
            List<string> emptyWorkgroupsAndZones = new List<string>();

            Iprovider provider = tier.CurrentProvider;
            IdbItem networksItem = provider.Items[106];
            IdbItem workgroupsItem = provider.Items[170];
            IdbItem zonesItem = provider.Items[156];
            IdbItem assignmentsItem = provider.Items[171];

            for (int r = 1; r <= networksItem.RecordCount; r++) {
                int networkId = networksItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(r);
                int[] workgroupNumbers = workgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].FindMatchesLong(networkId);
                int[] zoneNumbers = zonesItem.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"].FindMatchesLong(networkId);

                // Network ID 1 is expected to have two workgroups and two zones, and every other
                // network one of each; a mismatch in either count triggers the per-name checks.
                int expectedWorkgroupAndZoneCount = (networkId == 1) ? 2 : 1;
                if ((workgroupNumbers.Length != expectedWorkgroupAndZoneCount)
                        || (zoneNumbers.Length != expectedWorkgroupAndZoneCount)) {
                    foreach (int workgroupRecordNum in workgroupNumbers) {
                        string workgroupName = workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(workgroupRecordNum);
                        // The row-zero dimension name is never reported as empty, even when no
                        // assignment refers to it.
                        if (workgroupName != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(tier.CurrentProvider)) {
                            if (assignmentsItem.FindMatches(new string[] {
                                        "DSDBM_MATRIX_NETWORK_ID",
                                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"
                                    }, new object[] {
                                        networkId,
                                        workgroupName
                                    }).Length == 0) {
                                // The message gets the network ID and the workgroup name as its
                                // two format arguments.
                                emptyWorkgroupsAndZones.Add(string.Format(Resources.EmptyWorkgroupFormat, networkId, workgroupName));
                            }
                        }
                    }

                    foreach (int zoneRecordNum in zoneNumbers) {
                        string zoneName = zonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(zoneRecordNum);
                        // As with workgroups, the zone row-zero name is excluded from the empty
                        // check.
                        if (zoneName != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider)) {
                            if (assignmentsItem.FindMatches(new string[] {
                                        "DSDBM_MATRIX_NETWORK_ID",
                                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"
                                    }, new object[] {
                                        networkId,
                                        zoneName
                                    }).Length == 0) {
                                emptyWorkgroupsAndZones.Add(string.Format(Resources.EmptyZoneFormat, networkId, zoneName));
                            }
                        }
                    }
                }
            }

            if (emptyWorkgroupsAndZones.Count > 0) {
                tier.Messenger.ShowTodoList(string.Format(Resources.EmptyWorkgroupsOrZonesExist, Environment.NewLine), emptyWorkgroupsAndZones);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Lists every network that has no workgroup whose hidden flag is 0. A network with no
        /// workgroups at all is listed too, because the inner loop never sets validNetwork. When
        /// any are found, it shows the to-do list and then an exclamation message box, and returns
        /// true.
        /// </summary>
        public bool DoesNetworkHaveAllWorkGroupsHidden(Itier tier) {
            List<string> networkList = new List<string>();
            bool validNetwork = false;
            Iprovider networkProvider = tier.CurrentProvider;
            IdbItem networkItem = networkProvider.Items[106];
            IdbItem WorkgroupItem = networkProvider.Items[170];

            for (int networkNum = 1; networkNum <= networkItem.RecordCount; networkNum++) {
                int networkId = networkItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkNum);
                int[] workgroupNumber = WorkgroupItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].FindMatchesLong(networkId);
                // Reset for each network so that a visible workgroup in an earlier network does
                // not carry over.
                validNetwork = false;
                for (int workgroupCounter = 0; workgroupCounter <= (workgroupNumber.Length - 1); workgroupCounter++) {
                    int wgroupNumber = workgroupNumber[workgroupCounter];
                    if (WorkgroupItem.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(wgroupNumber) == 0) {
                        validNetwork = true;
                        break;
                    }
                }
                if (!validNetwork) {
                    // The label is read by the network's record number, not by its network ID.
                    string networkLabel = networkProvider.Items[106].Fields["DSDBM_MPT_NETWORK_LABEL"].get_ValueString(networkNum);
                    networkList.Add(networkLabel);
                }

            }

            if (networkList.Count > 0) {
                tier.Messenger.ShowTodoList(string.Format(Resources.YouNeedAtLeastOneVisibleWorkgroupPerNetwork, Environment.NewLine), networkList);
                tier.Messenger.MsgBox(Resources.CannotProgramRadioDueToNewtworkWithAllWorkGroupsHidden, MsgBoxStyle.Exclamation);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Sets the conventional channel-or-group field of the given matrix record to the first
        /// channel or scan group the zone offers for assignment. Only the conventional channel and
        /// conventional group element types are accepted; any other type throws ArgumentException
        /// before anything is written. If the helper returns an empty sequence, First() throws
        /// InvalidOperationException and the field is left unchanged.
        /// </summary>
        public void OnChangeConventionalZone(Iprovider provider, int recordNumber, uimpdm_matrixElementType_t assignmentType, int zoneId) {
            int groupOrChannelNumber = 0;
            switch (assignmentType) {
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL: {
                        groupOrChannelNumber = GetChannelsInConventionalZoneForAssignment(provider, zoneId).First();
                        break;
                    }

                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP: {
                        groupOrChannelNumber = GetScanGroupsInConventionalZoneForAssignment(provider, zoneId).First();
                        break;
                    }

                default: {
                        throw new ArgumentException(string.Format(TerminalSupportSoftwareResources.NotTranslated.InvalidValue_ForArgument_, assignmentType, "assignmentType"));
                    }
            }
            IdbItem matrixItem = provider.Items[2005];
            matrixItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong(recordNumber, groupOrChannelNumber);
        }

        /// <summary>
        /// Deletes only the first assignment record whose element type is NOT_ASSIGNED; any further
        /// ones remain.
        /// </summary>
        public void RemoveDefaultEmptyAssignment(Iprovider provider) {
            IdbItem assignmentItem = provider.Items[171];
            int[] emptyMatrixAssignments = assignmentItem.FindMatches(new string[] { "DSDBM_MATRIX_ELEMENT_TYPE" }, new object[] { (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NOT_ASSIGNED });
            if (emptyMatrixAssignments.Count() > 0) {
                provider.Items[171].DeleteRecord(emptyMatrixAssignments[0]);
            }
        }

        /// <summary>
        /// Clears comboItems and refills it with the nonzero MPT1343 numbers of the matrix records
        /// as decimal strings. The strings follow the order of RecordNumbers, and duplicates are
        /// kept. For example, numbers 0, 12 and 12 give "12" and "12".
        /// </summary>
        public void GetNumComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNr) {
            IdbItem matrix = provider.Items[2005];
            IdbField groupNumFiled = matrix.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            var numComboItems =
                matrix.RecordNumbers
                .Select(delegate(int record) {
                    return new { groupNum = groupNumFiled.get_ValueLong(record), record = record };
                })
                .Where(c => {
                    return c.groupNum != 0;
                }).Select(c => {
                    return c.groupNum.ToString();
                });
            comboItems.Clear();
            comboItems.AddRange(numComboItems);
        }

        /// <summary>
        /// Returns the assignment record numbers whose element type is not 3 and whose workgroup,
        /// looked up by name and network ID, is hidden. The query is deferred, so the records are
        /// read only when the caller enumerates it.
        /// </summary>
        private IEnumerable<int> GetNonGroupAssignmentsInHiddenWorkgroups(Iprovider provider) {
            IdbItem workgroups = provider.Items[170];
            IdbItem assignments = provider.Items[171];
            return assignments.RecordNumbers
                .Select(delegate(int record) {
                    return new { assignmentRecord = record, assignmentNetworkId = assignments.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(record), assignmentWorkgroupName = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(record), elementType = assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record) };
                })
                .Where(c => {
                    return c.elementType != 3;
                }).Where(c => {
                    return TierSupport.gobjLocalTier.DmrWorkgroups.IsRawWorkgroupHidden(provider, c.assignmentWorkgroupName, c.assignmentNetworkId);
                }).Select(c => {
                    return c.assignmentRecord;
                });
        }

        public void RemoveNonGroupAssignmentsInHiddenWorkgroups(Iprovider provider, ITransMessage messenger) {
            IdbItem assignments = provider.Items[171];
            // Materialized before any deletion so that the lazy query does not run against a table
            // that is changing.
            int[] matchingRecords = GetNonGroupAssignmentsInHiddenWorkgroups(provider).ToArray();
            if (matchingRecords.Any()) {
                // The warning is shown only when at least one record will be deleted, and it comes
                // before the deletion.
                messenger.MsgBox(Resources.NonGroupAssignmentsWouldBeDeletedInHiddenWorkgroup, MsgBoxStyle.Exclamation);
                // Deletes from the highest record number downward, so any renumbering of records
                // that follow a deleted one cannot affect the numbers still pending.
                foreach (int r in matchingRecords.OrderByDescending(delegate(int r) {
                    return r;
                })) {
                    assignments.DeleteRecord(r);
                }
            }
        }

        /// <summary>
        /// Returns true when no assignment has element type 2. Otherwise it shows a warning that
        /// databases before 7.5 do not support conventional group assignments and returns false.
        /// The assignment records are not changed in either case.
        /// </summary>
        public bool RemoveConventionalGroupAssignments(Iprovider provider, ITransMessage messenger) {
            IdbItem assignments = provider.Items[171];
            IdbField assignmentType = assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var records =
                    from num in assignments.RecordNumbers
                    where assignmentType.get_ValueLong(num) == 2L
                    select num;
            if (!records.Any<int>()) {
                return true;
            }
            messenger.MsgBox(Resources.DatabaseBefore75DoesNotSupportConventionalGroupAssignments, MsgBoxStyle.Exclamation);
            return false;
        }
    }
}
