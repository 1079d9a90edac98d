/*
 * Gives named access to three integer fields of one record type. DSDBM_ANNUNCIATOR_INDICATOR
 * resolves each field handle once, and DSDBM_ANNUNCIATOR_INDICATORRow reads and writes the
 * parent's handles at its own RecordNumber, so a row holds no copy of any value.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_ANNUNCIATOR_INDICATOR : DataSchemaItem<DSDBM_ANNUNCIATOR_INDICATORRow>
    {
        #region Constructor and Fields
        /// <summary>
        /// These are readonly, so they can be set only in the constructor. Each row property goes
        /// through one of them on every get and set.
        /// </summary>
        public readonly Types.IdbField DSDBM_ANNUNCIATOR_INDICATOR_MODE;
        public readonly Types.IdbField DSDBM_ANNUNCIATOR_INDICATOR_DURATION;
        public readonly Types.IdbField DSDBM_ANNUNCIATOR_INDICATOR_NUMBER;

        /// <summary>
        /// Provide access to the fields in the DSDBM_ANNUNCIATOR_INDICATOR using named parameters instead of index based mapping of the fields.
        /// </summary>
        public DSDBM_ANNUNCIATOR_INDICATOR(Types.IdbPartition partition) : base(3, partition)
        {
            // Map the fields.
            DSDBM_ANNUNCIATOR_INDICATOR_MODE = GetField("AnnunciatorMode");
            // The string is the key GetField resolves, and it need not match the C# name. This
            // member's key is "AnnunciatorDuration", so renaming the member leaves the binding as
            // it is, while editing the string binds a different field.
            DSDBM_ANNUNCIATOR_INDICATOR_DURATION = GetField("AnnunciatorDuration");
            DSDBM_ANNUNCIATOR_INDICATOR_NUMBER = GetField("AnnunciatorNumber");
        }
        #endregion
    }

    public class DSDBM_ANNUNCIATOR_INDICATORRow : Row<DSDBM_ANNUNCIATOR_INDICATOR>
    {
        //----------------------------------------------------------------------------
        #region Properties
        //----------------------------------------------------------------------------

        public uicmin_annunciatorModeId_t DSDBM_ANNUNCIATOR_INDICATOR_MODE
        {
            get
            {
                // The stored integer is cast to the enum without a range check, so a stored number
                // with no named member still comes back as that number.
                return (uicmin_annunciatorModeId_t)this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_MODE.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }

        public int DSDBM_ANNUNCIATOR_INDICATOR_DURATION
        {
            get
            {
                // Duration passes through as a plain int, with no cast or unit conversion in
                // either direction.
                return this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_DURATION.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_DURATION.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public uicmin_annunciatorId_t DSDBM_ANNUNCIATOR_INDICATOR_NUMBER
        {
            get
            {
                return (uicmin_annunciatorId_t)this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_NUMBER.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                this.Parent.DSDBM_ANNUNCIATOR_INDICATOR_NUMBER.set_ValueLongUnsafe(RecordNumber, (int)value);
            }
        }
        
        #endregion

    }
    
}
