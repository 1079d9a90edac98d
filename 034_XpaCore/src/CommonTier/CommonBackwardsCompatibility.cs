/*
 * Checks and converts field values while moving data from a source provider to a destination
 * provider in another database version. It copies integers and converts between milliseconds and
 * seconds by record number. It also verifies that source values fit the destination field's range
 * and step, its supported enum values, or its default. Each check stops at the first problem,
 * shows one exclamation message through the messenger and returns false; otherwise it returns
 * true. Public overloads locate the field by identifier, main item or head-partition item, then
 * pass it to the private field-based versions.
 */
using System.Collections.Generic;
using System.Linq;
using Types;

using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier
{
    public class CommonBackwardsCompatibility
    {
        /// <summary>
        /// Divisor and multiplier for the millisecond/second conversions, and the step named in the
        /// conversion error message.
        /// </summary>
        private const int MillisecondsInSecond = 1000;

        /// <summary>
        /// Loops over the destination's record numbers and reads the source at the same numbers, so
        /// the source item must contain each of them.
        /// </summary>
        public virtual void CopyIntegerField(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_main itemNumber, string sourceUiid, string destUiid)
        {
            IdbItem sourceItem = sourceProvider.Items[(int)itemNumber];
            IdbItem destItem = destProvider.Items[(int)itemNumber];
            foreach (int record in destItem.RecordNumbers)
                destItem.Fields[destUiid].set_ValueLong(record, sourceItem.Fields[sourceUiid].get_ValueLong(record));
        }

        /// <summary>
        /// Each record is checked and written in turn. On the first value that is not a whole
        /// number of seconds it returns false, but records already converted stay written in the
        /// destination. Example: 3000 becomes 3, while 2500 leaves a remainder of 500 and is
        /// rejected.
        /// </summary>
        public virtual bool ConvertMillisecondsToSeconds(Iprovider sourceProvider, Iprovider destinationProvider, ITransMessage messenger, dsdbm_items_main itemNumber, string uiid)
        {
            IdbField sourceField = sourceProvider.Items[(int)itemNumber].Fields[uiid];
            IdbField destinationField = destinationProvider.Items[(int)itemNumber].Fields[uiid];

            foreach (int record in sourceProvider.Items[(int)itemNumber].RecordNumbers)
            {
                if (sourceField.get_ValueLong(record) % MillisecondsInSecond != 0)
                {
                    messenger.MsgBox(Resources.The_Tk0_MustHaveAStepOf_Tk1_ToBeSupportedInTheTargetDatabaseVersion, MsgBoxStyle.Exclamation,
                        new string[] { messenger.GetFieldLabel(uiid), MillisecondsInSecond.ToString() });
                    return false;
                }
                destinationField.set_ValueLong(record, sourceField.get_ValueLong(record) / MillisecondsInSecond);
            }
            return true;
        }

        /// <summary>
        /// Loops over the source's records and writes the same record numbers in the destination;
        /// for example, 3 becomes 3000.
        /// </summary>
        public virtual void ConvertSecondsToMilliseconds(Iprovider sourceProvider, Iprovider destinationProvider, dsdbm_items_main itemNumber, string uiid)
        {
            IdbField sourceField = sourceProvider.Items[(int)itemNumber].Fields[uiid];
            IdbField destinationField = destinationProvider.Items[(int)itemNumber].Fields[uiid];

            foreach (int record in sourceProvider.Items[(int)itemNumber].RecordNumbers)
                destinationField.set_ValueLong(record, sourceField.get_ValueLong(record) * MillisecondsInSecond);
        }

        /// <summary>
        /// Labels the message with the checked field's own label.
        /// </summary>
        public virtual bool CheckFieldWithinPreviousDbRange(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_main itemNumber, string uiid, ITransMessage messenger)
        {
            return CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, itemNumber, uiid, messenger.GetFieldLabel(uiid), messenger);
        }

        /// <summary>
        /// Range-checks `fieldName`, but takes the label for the message from `labelFieldUiid`.
        /// </summary>
        public virtual bool CheckHiddenFieldWithinPreviousDbRange(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_main itemNumber, string fieldName, string labelFieldUiid, ITransMessage messenger)
        {
            return CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, itemNumber, fieldName, messenger.GetFieldLabel(labelFieldUiid), messenger);
        }

        /// <summary>
        /// The destination's `Min`, `Max` and `Step` are cast to int. Every source value must lie
        /// within Min..Max inclusive and be divisible by `Step`, counted from zero rather than from
        /// `Min`. Example: with 0..60 step 5, 62 fails the range, 7 fails the step and 55 passes.
        /// </summary>
        internal virtual bool CheckFieldWithinPreviousDbRange(Iprovider sourceProvider, Iprovider destProvider, dsdbm_items_main itemNumber, string uiid, string fieldLabel, ITransMessage messenger)
        {
            IdbItem destItem = destProvider.Items[(int)itemNumber];
            IdbField destField = destItem.Fields[uiid];
            int valueMin = (int)destField.Min;
            int valueMax = (int)destField.Max;
            int valueStep = (int)destField.Step;
            IdbItem sourceItem = sourceProvider.Items[(int)itemNumber];

            var invalidRecords = from record in sourceItem.RecordNumbers
                                 select new { record, durationValue = sourceItem.Fields[uiid].get_ValueLong(record) } into value
                                 where value.durationValue > valueMax || value.durationValue < valueMin || value.durationValue % valueStep != 0
                                 select value.record;

            // `Any` stops evaluating the lazy query at the first invalid record.
            if (invalidRecords.Any())
            {
                string message = Resources._ValuesMustBeAMultipleOf_AndInTheRange_To_InTheTargetDatabaseVersion;
                // Both message variants receive the same four arguments in the order label, step,
                // minimum, maximum.
                if (valueStep == 1)
                    message = Resources._ValuesMustBeInTheRange_To_InTheTargetDatabaseVersion;

                messenger.MsgBox(message, MsgBoxStyle.Exclamation,
                    new string[] { fieldLabel, valueStep.ToString(), valueMin.ToString(), valueMax.ToString() });
                return false;
            }
            return true;
        }

        /// <summary>
        /// Same check with no category prefix on the label.
        /// </summary>
        public virtual bool EnsureEnumValuesSupported(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger, string uiid)
        {
            return EnsureEnumValuesSupported(sourceProvider, destProvider, messenger, uiid, string.Empty);
        }

        /// <summary>
        /// Finds the field by identifier through `get_Field` on each provider.
        /// </summary>
        public virtual bool EnsureEnumValuesSupported(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger, string uiid, string category)
        {
            return EnsureEnumValuesSupported(sourceProvider.get_Field(uiid), destProvider.get_Field(uiid), messenger, uiid, category);
        }

        /// <summary>
        /// Finds the field under a main-partition item; `fieldName` also serves as the label
        /// identifier.
        /// </summary>
        public virtual bool EnsureEnumValuesSupported(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger, dsdbm_items_main item, string fieldName)
        {
            return EnsureEnumValuesSupported(sourceProvider.Items[(int)item].Fields[fieldName], destProvider.Items[(int)item].Fields[fieldName], messenger, fieldName, string.Empty);
        }

        /// <summary>
        /// Finds the field under a head-partition item; `fieldName` also serves as the label
        /// identifier.
        /// </summary>
        public virtual bool EnsureEnumValuesSupported(Iprovider sourceProvider, Iprovider destProvider, ITransMessage messenger, dsdbm_items_head item, string fieldName)
        {
            return EnsureEnumValuesSupported(sourceProvider.HeadPartition.Items[(int)item].Fields[fieldName], destProvider.HeadPartition.Items[(int)item].Fields[fieldName], messenger, fieldName, string.Empty);
        }

        /// <summary>
        /// Takes the set difference between the source values and the destination's combo values.
        /// Example: source {0, 2, 5} against supported {0, 1, 2} leaves {5}. Only the first
        /// unsupported value is named, using the source field's enum text. A field with no records
        /// passes.
        /// </summary>
        private bool EnsureEnumValuesSupported(IdbField sourceField, IdbField destField, ITransMessage messenger, string uiid, string category)
        {
            IEnumerable<int> sourceValues = sourceField.RecordNumbers.Select(r => sourceField.get_ValueLong(r));
            int[] supportedValues = destField.ComboIndexValues;
            IEnumerable<int> unsupportedValues = sourceValues.Except(supportedValues);

            if (unsupportedValues.Any())
            {
                string label = messenger.GetFieldLabel(uiid);
                // A non-empty category is placed before the label, separated by one space.
                if (!string.IsNullOrEmpty(category))
                    label = category + ' ' + label;

                string value = sourceField.GetEnumString(unsupportedValues.First());
                string message = Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion;
                // The plural wording is used whenever the source field has more than one record,
                // even if only one record is unsupported.
                if (sourceField.RecordCount > 1)
                    message = Resources._IsNotASupportedValueFor_InTheTargetDatabaseVersion_Multiple;

                messenger.MsgBox(message, MsgBoxStyle.Exclamation, new string[] { value, label });
                return false;
            }
            return true;
        }

        /// <summary>
        /// Default-only check with no category prefix on the label.
        /// </summary>
        public virtual bool EnsureValuesAreDefault(Iprovider sourceProvider, ITransMessage messenger, string uiid)
        {
            return EnsureValuesAreDefault(sourceProvider, messenger, uiid, string.Empty);
        }

        /// <summary>
        /// Finds the field by identifier through `get_Field`.
        /// </summary>
        public virtual bool EnsureValuesAreDefault(Iprovider sourceProvider, ITransMessage messenger, string uiid, string category)
        {
            return EnsureValuesAreDefault(sourceProvider.get_Field(uiid), messenger, uiid, category);
        }

        /// <summary>
        /// Finds the field under a head-partition item.
        /// </summary>
        public virtual bool EnsureValuesAreDefault(Iprovider sourceProvider, ITransMessage messenger, dsdbm_items_head item, string uiid)
        {
            return EnsureValuesAreDefault(sourceProvider.HeadPartition.Items[(int)item].Fields[uiid], messenger, uiid, string.Empty);
        }

        /// <summary>
        /// Fails when any record differs from the field's default, and the message shows the
        /// default's enum text. A field with no records passes.
        /// </summary>
        private bool EnsureValuesAreDefault(IdbField sourceField, ITransMessage messenger, string uiid, string category)
        {
            IEnumerable<int> sourceValues = sourceField.RecordNumbers.Select(r => sourceField.get_ValueLong(r));

            if (sourceValues.Any(v => v != sourceField.DefaultValueLong))
            {
                string label = messenger.GetFieldLabel(uiid);
                if (!string.IsNullOrEmpty(category))
                    label = category + ' ' + label;

                string defaultValue = sourceField.GetEnumString(sourceField.DefaultValueLong);
                string message = Resources._OnlySupportsTheDefaultValueOf_InTheTargetDatabaseVersion;
                if (sourceField.RecordCount > 1)
                    message = Resources._OnlySupportsTheDefaultValueOf_InTheTargetDatabaseVersion_Multiple;

                messenger.MsgBox(message, MsgBoxStyle.Exclamation, new string[] { label, defaultValue });
                return false;
            }
            return true;
        }

        /// <summary>
        /// Resets every record of the field to its default, passing `true` to `ResetToDefault` for
        /// each.
        /// </summary>
        public virtual void ResetField(Iprovider provider, dsdbm_items_main itemIdentifier, string fieldIdentifier)
        {
            IdbField field = provider.Items[(int)itemIdentifier][fieldIdentifier];
            foreach (int record in field.RecordNumbers)
                field.ResetToDefault(record, true);
        }
    }
}
