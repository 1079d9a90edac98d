/*
 * Maintains two items in a tier's provider: the global list pointer item and the alpha label item.
 * It also checks label lengths before they are used. The pointer item is either filled out to its
 * maximum record count and zeroed, or resized to exactly that count. Workgroup labels are
 * collected into alpha label records that form a circular linked list, and the global list pointer
 * for the label type is set to the start of that list. The validation methods report problems
 * through the tier's messenger and return false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XpaCore.CommonTier;
using Types;
using Garteno.DataSchema;
using static TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.T8200
{
    public class clsAlphaLabelUtil : LabelUtil
    {
        /// <summary>
        /// Item numbers used as keys into provider.Items; the label length limit is passed to both
        /// list member checks.
        /// </summary>
        private const int AlphaLabelItem = 73;
        private const int GlobalListPointerItem = 79;
        private const int ChannelMainItem = 5;
        private const int GroupMainItem = 16;
        private const int TrunkSitePatrolChannelItem = 1123;
        private const int TrunkSitePatrolGroupItem = 1016;
        private const int MessageListMembersItem = 206;
        private const int Clt81MaxLabelLength = 12;

        /// <summary>
        /// Pads the pointer item up to MaxRecords, then sets every pointer (records are numbered
        /// from 1) to 0. Always returns true.
        /// </summary>
        public bool ResetGlobalListPointers(Itier tier)
        {
            int lind = 0;
            IdbItem itmDsdbmGlobalListPtr = tier.CurrentProvider.Items[GlobalListPointerItem];
            while (itmDsdbmGlobalListPtr.RecordCount < itmDsdbmGlobalListPtr.MaxRecords)
                itmDsdbmGlobalListPtr.AddRecord();
            for (lind = (1); lind <= (itmDsdbmGlobalListPtr.RecordCount); lind++)
                itmDsdbmGlobalListPtr.Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(lind, 0);

            return true;
        }

        /// <summary>
        /// Brings RecordCount to exactly MaxRecords, adding records when short and deleting the
        /// last record repeatedly when over.
        /// </summary>
        public void SyncroniseGlobalListPointerCount(Iprovider provider)
        {
            var globalListPointer = provider.Items[GlobalListPointerItem];
            while (globalListPointer.RecordCount < globalListPointer.MaxRecords)
                globalListPointer.AddRecord();

            while (globalListPointer.RecordCount > globalListPointer.MaxRecords)
                globalListPointer.DeleteRecord(globalListPointer.RecordCount);
        }

        /// <summary>
        /// Walks from the end and keeps the digits it passes. Each non-digit lowers the counted
        /// length, and once that count fits, the text before the current character is put in front
        /// of the kept digits. Example: "Radio ABC12" with lngLen 8 drops C, B and A and yields
        /// "Radio 12".
        /// </summary>
        public string ShortenString(string strString, int lngLen)
        {
            int lngLoopCount = 0;
            int lngSubLength = strString.Length;
            string strInt = string.Empty;
            string strTemp = string.Empty;
            lngLoopCount = strString.Length;

            if (lngSubLength <= lngLen)
                return strString;

            for (lngLoopCount = strString.Length; lngLoopCount >= 1; lngLoopCount += -1)
            {
                strTemp = Microsoft.VisualBasic.Strings.Mid(strString, lngLoopCount, 1);
                int lngAnsi = Microsoft.VisualBasic.Strings.Asc(strTemp);
                // Character codes 48 to 57 are '0' to '9'.
                if (lngAnsi >= 48 && lngAnsi <= 57)
                {
                    strInt = strTemp + strInt;
                }
                else
                {
                    lngSubLength = lngSubLength - 1;
                }
                if (lngSubLength <= lngLen)
                {
                    // Left takes the characters before the current position, so the character that
                    // made the count fit is dropped too.
                    strInt = Microsoft.VisualBasic.Strings.Left(strString, lngLoopCount - 1) + strInt;
                    break;
                }
            }
            return strInt;
        }

        /// <summary>
        /// Passes only if, for every label in the four channel and group label fields, the label
        /// length plus the radio name length is strictly below the alpha label field's Max.
        /// Example: Max 16, name 10, label 6 gives 16, so it fails.
        /// </summary>
        public bool ValidateRadioName(Itier tier, string value)
        {
            bool blnResult = true;
            int lngRadioLen = value.Length;
            int lngCombinedMax = 0;
            int lngLoopCnt1 = 0;
            string strMsg;
            Iprovider iprov;

            var vItems = new[] { Tuple.Create(ChannelMainItem, "ChannelLabel"), Tuple.Create(GroupMainItem, "GroupLabel"),
                Tuple.Create(TrunkSitePatrolChannelItem, "ChannelLabel"), Tuple.Create(TrunkSitePatrolGroupItem, "GroupLabel") };

            iprov = tier.CurrentProvider;
            lngCombinedMax = Convert.ToInt32(iprov.Items[AlphaLabelItem].Fields["DSDBM_ALPHA_LABEL_LABEL"].Max);


            // Stops at the first label that is too long. Only one message is shown, with the limit
            // filled in as the argument.
            for (int i = 0; i <= 3; i++)
            {
                if (blnResult)
                {
                    IdbField fChanLabl = iprov.Items[vItems[i].Item1].Fields[vItems[i].Item2];

                    for (lngLoopCnt1 = (1); lngLoopCnt1 <= fChanLabl.RecordCount; lngLoopCnt1++)
                    {
                        if ((fChanLabl.get_ValueString(lngLoopCnt1).Length + lngRadioLen) >= lngCombinedMax)
                        {
                            blnResult = false;
                            break;
                        }
                    }
                }

                if (!blnResult)
                    break;
            }

            if (!blnResult)
            {
                strMsg = TheCombinedLengthOfTheRadioNameAndAnyChannelOrGroupLabelMustBeLessThan_Tk0_CharactersOneOrMoreLabels;
                tier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Convert.ToString(lngCombinedMax));
            }

            return blnResult;
        }

        /// <summary>
        /// Gives each distinct non-empty label one new alpha label record, in order of first
        /// appearance. Every record that uses the label is pointed at it through a zero-based index
        /// (record number minus 1).
        /// </summary>
        public void CopyUniqueWorkgroupAssignmentLabelsToAlphaLabelItem(Iprovider provider, IdbItem item, string virtualLabelFieldName, string referenceFieldName, dsdbm_alphaLabelType_t labelType)
        {
            int firstNewRecord = -1;
            int current = -1;
            
            var alphaLabel = provider.Items[AlphaLabelItem];
            var virtualLabelField = item.Fields[virtualLabelFieldName];
            var referenceField = item.Fields[referenceFieldName];

            // GroupBy keeps keys in first-seen order, so the first group is the first label met in
            // record order.
            var groups = item.RecordNumbers
                .Select(record => new { record, name = virtualLabelField.get_ValueString(record) }) // make a tuple
                .Where(a => !String.IsNullOrEmpty(a.name)) // remove items with an empty name
                .GroupBy(a => a.name, a => a.record) // group remaining tuples by name, but keep name and record
                .Select(recordGroup => new Tuple<string, IEnumerable<int>>(recordGroup.Key, recordGroup)); // flatten groups into new tuples

            if (groups.Count() != 0)
            {
                // The first label becomes the head of the list. Its record's zero-based index is
                // stored in pointer record labelType+1.
                var last = groups.Last().Item1;
                var globalLabel = groups.First().Item1;

                // Example: with 10 alpha records already present and labels A, B, A, C on records
                // 1 to 4, records 11 to 13 are added. A, B and C reference items 0, 1 and 3. The
                // last record links back to the first, and records 1 and 3 store 10.
                foreach (var group in groups)
                {
                    var newRecord = alphaLabel.AddRecord();
                    var name = group.Item1;
                    var records = group.Item2;

                    if (firstNewRecord == -1)
                        firstNewRecord = newRecord;

                    if (name == globalLabel)
                        provider.Items[GlobalListPointerItem].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong((int)labelType + 1, newRecord - 1);

                    int referenceRecord = records.First();
                    alphaLabel.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(newRecord, name);
                    alphaLabel.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(newRecord, referenceRecord - 1);
                    alphaLabel.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(newRecord, (int)labelType);

                    // Each record's previous link points at the record added just before it, and
                    // that record's next link points back. With a single label, the closing step
                    // below links the record to itself.
                    if (current != -1)
                    {
                        alphaLabel.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(newRecord, current - 1);
                        alphaLabel.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(current, newRecord - 1);
                    }
                    //Link the end of the list back to the 'global list' at the beginning
                    if (name == last)
                    {
                        alphaLabel.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(firstNewRecord, newRecord - 1);
                        alphaLabel.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(newRecord, firstNewRecord - 1);
                    }

                    current = newRecord;

                    // Writes the zero-based index of the new alpha record into every record
                    // sharing the label.
                    foreach (var record in group.Item2)
                        referenceField.set_ValueLong(record, newRecord - 1);
                }
            }
        }

        /// <summary>
        /// Message list members are checked only when that item exists, while status list members
        /// are always checked. Any problems are shown as a to-do list followed by a message box,
        /// and the result is true only when no errors were found.
        /// </summary>
        public virtual bool BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(Iprovider provider, ITransMessage messenger)
        {
            var errors = new List<string>();

            if (provider.Items.Exists(MessageListMembersItem))
            {
                var messageListMemberLabelsTooLong = TierSupport.gobjLocalTier.MessageLists.BackwardsCompatibilityGetInvalidMemberLabels(provider, Clt81MaxLabelLength);

                AddErrorMessageIfInvalidLabelsExist(messageListMemberLabelsTooLong, MessageListMembers, errors);
            }

            var statusListMemberLabelsTooLong = TierSupport.gobjLocalTier.StatusLists.BackwardsCompatibilityGetInvalidMemberLabels(provider, Clt81MaxLabelLength);

            AddErrorMessageIfInvalidLabelsExist(statusListMemberLabelsTooLong, StatusListMembers, errors);

            var isCompatible = !errors.Any();

            if (!isCompatible)
            {
                messenger.ShowTodoList(BackwardsCompatibilityListMemberLabelTooLongPrompt, errors);
                messenger.MsgBox(BackwardsCompatibilityListMemberLabelTooLongPrompt, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            }

            return isCompatible;
        }

        /// <summary>
        /// Adds at most one error per list type, naming the type and listing the offending labels
        /// one per line.
        /// </summary>
        private void AddErrorMessageIfInvalidLabelsExist(IEnumerable<string> invalidLabels, string type, List<string> errors)
        {
            if(invalidLabels.Any())
                errors.Add(String.Format(TheFollowing_HaveLabelsThatAreTooLong, type, Environment.NewLine, String.Join(Environment.NewLine, invalidLabels)));
        }
    }
}
