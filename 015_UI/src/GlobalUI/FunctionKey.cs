/*
 * Groups the fields for one function key's primary and long-press actions, each with two parameter
 * fields, and signals KeySelected through EventFiringProxy.Fire when the user clicks or enters an
 * action field, or clicks the key label or the layout panel. Setting RecordNumber passes that
 * number to all six fields and gives each one a help ID looked up from the record number. Record
 * numbers 1 to 12 are accepted, and any other value throws.
 */
using System;
using System.Windows.Forms;

using Garteno.Utilities;

namespace UI.GlobalUI
{
    public partial class FunctionKey : UserControl
    {
        public event EventHandler<EventArgs> KeySelected;

        public FunctionKey()
        {
            // Only the backing field is set here, because the child fields do not exist until
            // InitializeComponent runs; they get no record number or help ID until RecordNumber is
            // assigned.
            _recordNumber = 1;

            InitializeComponent();

            // The parameter fields are not hooked up, so clicking or entering them does not signal
            // KeySelected.
            DSDBM_PRIMARY_ACTION.Clicked += Field_Focused;
            DSDBM_PRIMARY_ACTION.Enter += Field_Focused;

            DSDBM_LONGPRESS_ACTION.Clicked += Field_Focused;
            DSDBM_LONGPRESS_ACTION.Enter += Field_Focused;

            _keyLabel.Click += Field_Focused;
        }
        
        private void Field_Focused(object sender, EventArgs e)
        {
            // Skips the event while the control is hosted in the designer.
            if (DesignMode)
            {
                return;
            }

            EventFiringProxy.Fire(KeySelected, this, EventArgs.Empty);
        }

        private int _recordNumber;
        public int RecordNumber
        {
            get
            {
                return _recordNumber;
            }

            set
            {
                // The value is stored before any lookup, so an out-of-range number throws only
                // after _recordNumber and the primary action's RecordNumber have already changed.
                _recordNumber = value;
                
                DSDBM_PRIMARY_ACTION.RecordNumber = _recordNumber;
                // Both action fields share the action help ID for the record; for example, record
                // 5 gives 3190 to each.
                DSDBM_PRIMARY_ACTION.SetCustomHelpID(ActionHelpIdByRecord(_recordNumber));
                
                DSDBM_PRIMARY_ACTION_PARAMETER_1.RecordNumber = _recordNumber;
                DSDBM_PRIMARY_ACTION_PARAMETER_1.SetCustomHelpID(ParameterHelpIdByRecord(_recordNumber));
                
                DSDBM_PRIMARY_ACTION_PARAMETER_2.RecordNumber = _recordNumber;
                DSDBM_PRIMARY_ACTION_PARAMETER_2.SetCustomHelpID(ParameterHelpIdByRecord(_recordNumber));
                
                
                DSDBM_LONGPRESS_ACTION.RecordNumber = _recordNumber;
                DSDBM_LONGPRESS_ACTION.SetCustomHelpID(ActionHelpIdByRecord(_recordNumber));
                
                DSDBM_LONGPRESS_ACTION_PARAMETER_1.RecordNumber = _recordNumber;
                DSDBM_LONGPRESS_ACTION_PARAMETER_1.SetCustomHelpID(ParameterHelpIdByRecord(_recordNumber));
                
                DSDBM_LONGPRESS_ACTION_PARAMETER_2.RecordNumber = _recordNumber;
                DSDBM_LONGPRESS_ACTION_PARAMETER_2.SetCustomHelpID(ParameterHelpIdByRecord(_recordNumber));
            }
        }

        [System.ComponentModel.DefaultValue("Key N")]
        public string Label
        {
            get
            {
                return _keyLabel.Text;
            }

            set
            {
                _keyLabel.Text = value;
            }
        }

        /// <summary>
        /// Unlike Field_Focused, this path does not check DesignMode.
        /// </summary>
        private void TableLayoutPanel1_Click(object sender, EventArgs e)
        {
            EventFiringProxy.Fire(KeySelected, this, EventArgs.Empty);
        }

        /// <summary>
        /// Gives each record from 1 to 12 its own action help ID; for example, 9 maps to 3207.
        /// </summary>
        private static int ActionHelpIdByRecord(int recordNumber)
        {
            switch(recordNumber)
            {
                case 1:
                    return 2135;
                case 2:
                    return 2136;
                case 3:
                    return 2137;
                case 4:
                    return 2138;
                case 5:
                    return 3190;
                case 6:
                    return 3191;
                case 7:
                    return 3192;
                case 8:
                    return 3193;
                case 9:
                    return 3207;
                case 10:
                    return 3208;
                case 11:
                    return 3209;
                case 12:
                    return 3210;
                default:
                    throw new ArgumentOutOfRangeException("recordNumber");
            }
        }

        /// <summary>
        /// Parameter help IDs depend only on which half the record falls in: 1 to 6 share one ID
        /// and 7 to 12 share another, so record 9 gets 3194.
        /// </summary>
        private static int ParameterHelpIdByRecord(int recordNumber)
        {
            switch(recordNumber)
            {
                case 1:
                case 2:
                case 3:
                case 4:
                case 5:
                case 6:
                    return 2139;
                case 7:
                case 8:
                case 9:
                case 10:
                case 11:
                case 12:
                    return 3194;
                default:
                    throw new ArgumentOutOfRangeException("recordNumber");
            }
        }
    }
}
