/*
 * Manages data acquisition profiles using the shared profile and child-record logic: the profile
 * item, one input configuration child record per input type, and a list of input state codes. The
 * two foreign keys registered in the constructor let the base class find network destination and
 * MPT DMR network records that point at a profile. That lookup blocks deleting a referenced
 * profile and rewrites pointer fields before a write. Input state codes are matched against the
 * active and inactive code fields of the input configuration records, so changing a code's id
 * carries through to them and deleting a code in use is refused. Read and write processing run
 * only when the profile item exists, and then also pass the provider on to Destination.
 */
using System;
using System.Linq;
using Types;
using Garteno.DataSchema;

namespace XpaCore.CommonTier {
    public class DataAcquisition : ProfileWithChildItemBase {
        // Consts
		public const string ProfileGridId = "DataAcquisitionProfiles";
        public const string InputStateCodesGridId = "DataAcquisitionStateCodes";

		// Get
        public virtual DataAcquisitionDestination Destination { get; private set; }

        // Abstract
        protected override string NavigatorUiid { get { return "DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD"; } }
        protected override dsdbm_items_main ProfileItem { get { return dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE; } }
        protected override string ProfileIdUiid { get { return "DSDBM_DATA_ACQUISITION_PROFILE_ID"; } }
        protected override string ProfileLabelUiid { get { return "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL"; } }
        protected override string ProfileLabelPointerUiid { get { return "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER"; } }
        protected override dsdbm_alphaLabelType_t ProfileLabelType { get { return dsdbm_alphaLabelType_t.DSDBM_ALT_DATA_ACQUISITION_PROFILES; } }
        protected override string CannotDeleteProfileMessage { get { return TerminalSupportSoftwareResources.Properties.Resources.CannotDeleteDataAcquisitionProfileAsInUse; } }
        protected override dsdbm_items_main ProfileChildItem { get { return dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION; } }
        protected override dsdbm_items_main ProfileChildItemVirtual { get { return dsdbm_items_main.Virtual_DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION; } }
        protected override string ProfileChildIdUiid { get { return "DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID"; } }
        protected override string ProfileChildGridField { get { return "DSDBM_DATA_ACQUISITION_INPUT"; } }

		/// <summary>
		/// The second argument of each foreign key is the id field that IsAnyProfileAssigned looks
		/// up by name, so these names must stay distinct.
		/// </summary>
		public DataAcquisition(LabelUtil labelUtil, DataAcquisitionDestination dataAcquisitionDestination)
            : base(labelUtil) {
            Destination = dataAcquisitionDestination;
            ForeignKeys.Add(new ProfileForeignKey(dsdbm_items_main.DSDBM_NETWORK_DATA_ACQUISITION_DESTINATION,
                "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID", "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_RECORD"));
            ForeignKeys.Add(new ProfileForeignKey(dsdbm_items_main.DSDBM_MPT_CONFIGURATION_DATA_ACQUISITION_DMR_NETWORK,
                "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID", "DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD"));
        }

        /// <summary>
        /// True when the network destination record at recordNumber holds a non-zero profile id;
        /// false if that item is absent from the provider.
        /// </summary>
        public virtual bool IsAnyProfileAssigned(Iprovider provider, Int32 recordNumber) {
            return IsAnyProfileAssigned(provider, "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID", recordNumber);
        }

        /// <summary>
        /// Same test as IsAnyProfileAssigned, run on the MPT DMR network record's profile id field.
        /// </summary>
        public virtual bool IsAnyMptDmrProfileAssigned(Iprovider provider, Int32 recordNumber) {
            return IsAnyProfileAssigned(provider, "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID", recordNumber);
        }
		
        /// <summary>
        /// The base call fills in the id and label of the newly appended profile and returns its
        /// id, not its record number, so the value named dataAcquisitionIndex is an id.
        /// </summary>
        public override Int32 PostAddProfile(Iprovider provider) {
            Int32 dataAcquisitionIndex = base.PostAddProfile(provider);

            // Create default input configuration records for the new profile
            dsdbm_dataAcquisitionInput_t[] dataAcquisitionInputs =
                Enum.GetValues(typeof(dsdbm_dataAcquisitionInput_t)).Cast<dsdbm_dataAcquisitionInput_t>().ToArray();
            IdbItem inputConfigurationItem = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION];
            // One child record is appended per value of the input enum, so a profile with, say,
            // eight enum values starts with eight input configuration records all carrying its id.
            foreach (var dataAcquisitionInput in dataAcquisitionInputs) {
                Int32 inputConfigurationIndex = inputConfigurationItem.AddRecord();
                // Child records link to the profile through its id, which is the field that
                // FormValidation, OnCurrentProfileChanged and ValidateDeleteProfile filter on.
                inputConfigurationItem["DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID"].set_ValueLong(inputConfigurationIndex, dataAcquisitionIndex);
                inputConfigurationItem["DSDBM_DATA_ACQUISITION_INPUT"].set_ValueLong(inputConfigurationIndex, (Int32)dataAcquisitionInput);
            }

            return dataAcquisitionIndex;
        }

        public override void PostReadProcessing(Iprovider provider, ITransMessage messenger) {
            // This guard also skips Destination, which the base class's own existence check would
            // not cover.
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE)) {
                return; // no Data Acquisition items present
            }

            base.PostReadProcessing(provider, messenger);

            // Runs after the base pass, so the profile labels and the current-profile view are
            // loaded first.
            Destination.PostReadProcessing(provider);
        }

        public override void PreWriteProcessing(Iprovider provider) {
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_PROFILE)) {
                return; // no Data Acquisition items present
            }

            base.PreWriteProcessing(provider);

            Destination.PreWriteProcessing(provider);
        }

        #region Input State Code
        /// <summary>
        /// Called after a state code record has been appended, since RecordCount is used as the
        /// record number of the new record.
        /// </summary>
        public virtual void PostAddInputStateCode(Iprovider provider) {
            IdbItem inputStateCodeItem = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE];

            Int32 index = inputStateCodeItem.RecordCount;
            // The new record gets the next free id in the code field, and that id also feeds the
            // default description below.
            Int32 id = inputStateCodeItem.Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"].GetNextAvailableId(index);
            inputStateCodeItem.Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"].set_ValueLong(index, id);

            String label = LabelUtil.GetNewLabel(
                index,
                inputStateCodeItem,
                String.Format(TerminalSupportSoftwareResources.Properties.Resources.Code_Tk0_, id),
                "DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION",
                TerminalSupportSoftwareResources.Properties.Resources.Code_Tk0_,
                TerminalSupportSoftwareResources.Properties.Resources.Code_Tk0_,
                index - 1);

            inputStateCodeItem.Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION"].set_ValueString(index, label);
        }

        public void PopulateInputStateCodeIdCombo(Iprovider provider, ComboItems comboItems) {
            comboItems.Clear();

            var inputStateCodeField = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE].Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"];
            // Range takes a start and a count, so Min 1 and Max 16 give a count of 16 and the
            // values 1 to 16.
            var allCodesInRange = Enumerable.Range((int)inputStateCodeField.Min, (int)inputStateCodeField.Max - (int)inputStateCodeField.Min + 1);
            // Every record's code is read, including the one being edited, so its current code is
            // left out of the choices too.
            var onlyUsedCodes = inputStateCodeField.RecordNumbers.Select(r => inputStateCodeField.get_ValueLong(r)).ToArray();

            // Fill the combo box with only unused codes, so that no entries are duplicated
            foreach (var code in allCodesInRange.Except(onlyUsedCodes)) {
                comboItems.Add(code.ToString(), code.ToString());
            }
        }

        /// <summary>
        /// Returns false only when the code is in use and the user does not answer Yes. In that
        /// case no configuration record is changed.
        /// </summary>
        public virtual bool ValidateChangeInputStateCodeId(Iprovider provider, ITransMessage messenger, Int32 newValue, Int32 recordNumber) {
            // Flushes the virtual child records of the current profile into the real item first,
            // so the search below sees unsaved grid edits.
            FormValidation(provider);
            IdbItem profileChildItem = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE];

            Int32 oldValue = profileChildItem.Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"].get_ValueLong(recordNumber);
            // These queries are deferred, so each Any() and foreach below re-reads the field
            // values at that moment.
            var activeAssignments = GetAssignmentsForInputStateCode(provider, "DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE", oldValue);
            var inactiveAssignments = GetAssignmentsForInputStateCode(provider, "DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE", oldValue);
            if (!activeAssignments.Any() && !inactiveAssignments.Any()) {
                return true;
            }

            // Any answer other than Yes, including closing the box, rejects the change.
            if (messenger.MsgBox(
                TerminalSupportSoftwareResources.Properties.Resources.ThisWillUpdateMatchingDataAcquisitionConfigurationRecords,
                Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes) {
                return false;
            }

            IdbItem profileItem = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION];
            foreach (var recordNumber2 in activeAssignments) {
                profileItem["DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE"].set_ValueLong(recordNumber2, newValue);
            }
            foreach (var recordNumber2 in inactiveAssignments) {
                profileItem["DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE"].set_ValueLong(recordNumber2, newValue);
            }
            // Reloads the virtual child records from the updated real ones and refreshes the grid,
            // so the current profile shows the new code.
            OnCurrentProfileChanged(provider, messenger);

            return true;
        }

        public virtual bool ValidateDeleteInputStateCodeId(Iprovider provider, ITransMessage messenger, Int32 recordNumber) {
            // The same flush as in ValidateChangeInputStateCodeId, so an assignment made in the
            // grid but not yet flushed still blocks the delete.
            FormValidation(provider);
            IdbItem profileChildItem = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE];

            Int32 oldValue = profileChildItem.Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"].get_ValueLong(recordNumber);
            if (GetAssignmentsForInputStateCode(provider, "DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE", oldValue).Any()
                || GetAssignmentsForInputStateCode(provider, "DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE", oldValue).Any()) {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotDeleteDataAcquisitionInputStateCodeAsInUse,
                    Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Yields the record numbers of input configuration records whose uiid field equals codeId.
        /// It scans every profile's records, not just the current one.
        /// </summary>
        internal virtual System.Collections.Generic.IEnumerable<int> GetAssignmentsForInputStateCode(Iprovider provider, string uiid, int codeId) {
            var inputConfiguration = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION];
            return inputConfiguration.RecordNumbers.Where(r => inputConfiguration[uiid].get_ValueLong(r) == codeId);
        }

        /// <summary>
        /// A state code with id 0 is given a fresh id, and the same swap is applied to the active
        /// and inactive code fields so configuration records still point at it.
        /// </summary>
        public virtual void BackwardsCompatibilityUpdateInputStateCodes(Iprovider provider) {
            var stateCodeField = provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE].Fields["DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID"];
            if (stateCodeField.FindLong(0) != -1) {
                var newId = stateCodeField.GetNextAvailableId(-1);
                stateCodeField.ReplaceLong(0, newId);
                provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION]["DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE"].ReplaceLong(0, newId);
                provider.Items[(int)dsdbm_items_main.DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION]["DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE"].ReplaceLong(0, newId);
            }
        }
        #endregion
    }
}
