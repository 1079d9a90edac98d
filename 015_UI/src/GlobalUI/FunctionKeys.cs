/*
 * Lays out six function key editors in a keys frame above an options frame of three keypad fields,
 * all built in InitializeComponent. Setting MptOrDmrTrunked rebinds every key editor to a
 * different record of the table. The two Show properties add option fields to the options frame or
 * remove them, and the frame hides itself once it is empty.
 */
using System.Diagnostics;
using System.Windows.Forms;

namespace UI.GlobalUI
{
    /// <summary>
    /// The function keys panel of the key settings pages: the six function keys, each a row of the
    /// tier's function key table, with the keypad lock and long press duration options. Records 1 to
    /// 6 are the conventional and P25 keys, records 7 to 12 the MPT and DMR trunked keys.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class FunctionKeys : UserControl
    {
        /// <summary>
        /// The trunked keys follow the conventional ones in the function key table.
        /// </summary>
        private const int TrunkedRecordOffset = 6;

        /// <summary>
        /// Holds the flag for the getter; the key editors' record numbers change only when the
        /// setter runs.
        /// </summary>
        private bool _mptOrDmrTrunked;

        [DebuggerNonUserCode()]
        public FunctionKeys()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // Guarded because InitializeComponent never assigns components, so it stays null
                // here.
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                // In finally so that the base control still disposes its children even if
                // disposing the component list throws.
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Shows the keys of the MPT and DMR trunked modes (records 7 to 12) instead of the
        /// conventional and P25 ones.
        /// </summary>
        [System.ComponentModel.DefaultValue(false)]
        public bool MptOrDmrTrunked
        {
            get
            {
                return _mptOrDmrTrunked;
            }

            set
            {
                _mptOrDmrTrunked = value;
                // For true the offset is 6, so F1 edits record 7 and F6 record 12; setting false
                // puts them back on records 1 to 6.
                int offset = value ? TrunkedRecordOffset : 0;
                _functionKey1.RecordNumber = 1 + offset;
                _functionKey2.RecordNumber = 2 + offset;
                _functionKey3.RecordNumber = 3 + offset;
                _functionKey4.RecordNumber = 4 + offset;
                _functionKey5.RecordNumber = 5 + offset;
                _functionKey6.RecordNumber = 6 + offset;
            }
        }

        /// <summary>
        /// Shows the option that locks the keypad through the right soft key.
        /// </summary>
        [System.ComponentModel.DefaultValue(true)]
        public bool ShowLockViaRsk
        {
            get
            {
                // Reports the option as shown when it is in the options frame, not by its Visible
                // flag, so it reflects the last ShowOption call.
                return _optionsFrame.Controls.Contains(DSDBM_KEYPAD_LOCK_RSK);
            }

            set
            {
                ShowOption(DSDBM_KEYPAD_LOCK_RSK, value);
            }
        }

        /// <summary>
        /// Shows the custom long press duration of the function keys.
        /// </summary>
        [System.ComponentModel.DefaultValue(true)]
        public bool ShowLongPressDuration
        {
            get
            {
                return _optionsFrame.Controls.Contains(DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1);
            }

            set
            {
                // The enable checkbox and its duration field are shown or removed together, but
                // the getter checks only the checkbox.
                ShowOption(DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1, value);
                ShowOption(DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1, value);
            }
        }

        /// <summary>
        /// An option left out is taken off the panel, so the page neither shows nor loads it; the
        /// options frame goes when it holds none.
        /// </summary>
        private void ShowOption(Control option, bool show)
        {
            if (show)
            {
                _optionsFrame.Controls.Add(option);
            }
            else
            {
                _optionsFrame.Controls.Remove(option);
            }
            // For example, hiding both the keypad lock and the long press duration removes all
            // three fields, so Count becomes 0 and the frame is hidden.
            _optionsFrame.Visible = _optionsFrame.Controls.Count > 0;
        }

        private System.ComponentModel.IContainer components;
        private fldFrame _keysFrame;
        private FunctionKey _functionKey1;
        private FunctionKey _functionKey2;
        private FunctionKey _functionKey3;
        private FunctionKey _functionKey4;
        private FunctionKey _functionKey5;
        private FunctionKey _functionKey6;
        private fldFrame _optionsFrame;
        private fldCheckboxField DSDBM_KEYPAD_LOCK_RSK;
        private fldCheckboxField DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1;
        private fldTextField DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1;

        /// <summary>
        /// Binds the keys to records 1 to 6 and puts all three options in the frame, which matches
        /// the false and true defaults the properties declare.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this._keysFrame = new fldFrame();
            this._functionKey1 = new FunctionKey();
            this._functionKey2 = new FunctionKey();
            this._functionKey3 = new FunctionKey();
            this._functionKey4 = new FunctionKey();
            this._functionKey5 = new FunctionKey();
            this._functionKey6 = new FunctionKey();
            this._optionsFrame = new fldFrame();
            this.DSDBM_KEYPAD_LOCK_RSK = new fldCheckboxField();
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1 = new fldCheckboxField();
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1 = new fldTextField();
            this._keysFrame.SuspendLayout();
            this._optionsFrame.SuspendLayout();
            this.SuspendLayout();
            // 
            // _keysFrame
            // 
            this._keysFrame.Controls.Add(this._functionKey1);
            this._keysFrame.Controls.Add(this._functionKey2);
            this._keysFrame.Controls.Add(this._functionKey3);
            this._keysFrame.Controls.Add(this._functionKey4);
            this._keysFrame.Controls.Add(this._functionKey5);
            this._keysFrame.Controls.Add(this._functionKey6);
            this._keysFrame.Location = new System.Drawing.Point(4, 4);
            this._keysFrame.Name = "_keysFrame";
            this._keysFrame.Size = new System.Drawing.Size(816, 356);
            this._keysFrame.TabStop = false;
            this._keysFrame.Text = "Function keys";
            // 
            // _functionKey1
            // 
            this._functionKey1.Label = "F1";
            this._functionKey1.Location = new System.Drawing.Point(8, 18);
            this._functionKey1.Name = "_functionKey1";
            this._functionKey1.RecordNumber = 1;
            this._functionKey1.Size = new System.Drawing.Size(392, 108);
            // 
            // _functionKey2
            // 
            this._functionKey2.Label = "F2";
            this._functionKey2.Location = new System.Drawing.Point(416, 18);
            this._functionKey2.Name = "_functionKey2";
            this._functionKey2.RecordNumber = 2;
            this._functionKey2.Size = new System.Drawing.Size(392, 108);
            // 
            // _functionKey3
            // 
            this._functionKey3.Label = "F3";
            this._functionKey3.Location = new System.Drawing.Point(8, 130);
            this._functionKey3.Name = "_functionKey3";
            this._functionKey3.RecordNumber = 3;
            this._functionKey3.Size = new System.Drawing.Size(392, 108);
            // 
            // _functionKey4
            // 
            this._functionKey4.Label = "F4";
            this._functionKey4.Location = new System.Drawing.Point(416, 130);
            this._functionKey4.Name = "_functionKey4";
            this._functionKey4.RecordNumber = 4;
            this._functionKey4.Size = new System.Drawing.Size(392, 108);
            // 
            // _functionKey5
            // 
            this._functionKey5.Label = "F5";
            this._functionKey5.Location = new System.Drawing.Point(8, 242);
            this._functionKey5.Name = "_functionKey5";
            this._functionKey5.RecordNumber = 5;
            this._functionKey5.Size = new System.Drawing.Size(392, 108);
            // 
            // _functionKey6
            // 
            this._functionKey6.Label = "F6";
            this._functionKey6.Location = new System.Drawing.Point(416, 242);
            this._functionKey6.Name = "_functionKey6";
            this._functionKey6.RecordNumber = 6;
            this._functionKey6.Size = new System.Drawing.Size(392, 108);
            // 
            // _optionsFrame
            // 
            this._optionsFrame.Controls.Add(this.DSDBM_KEYPAD_LOCK_RSK);
            this._optionsFrame.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1);
            this._optionsFrame.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1);
            this._optionsFrame.Location = new System.Drawing.Point(4, 364);
            this._optionsFrame.Name = "_optionsFrame";
            this._optionsFrame.Size = new System.Drawing.Size(816, 100);
            this._optionsFrame.TabStop = false;
            this._optionsFrame.Text = "Options";
            // 
            // DSDBM_KEYPAD_LOCK_RSK
            // 
            this.DSDBM_KEYPAD_LOCK_RSK.Caption = "Keypad lock RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.ID = "DSDBM_KEYPAD_LOCK_RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.LabelWidthFactor = 0.6;
            this.DSDBM_KEYPAD_LOCK_RSK.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_KEYPAD_LOCK_RSK.Name = "DSDBM_KEYPAD_LOCK_RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.NavigatorStream = 0;
            this.DSDBM_KEYPAD_LOCK_RSK.Size = new System.Drawing.Size(400, 24);
            // 
            // DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1
            // 
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Caption = "Enable custom keypress duration";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.6;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Size = new System.Drawing.Size(400, 24);
            // 
            // DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1
            // 
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Caption = "Custom keypress duration";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.6;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ReadOnly = false;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Size = new System.Drawing.Size(400, 24);
            // 
            // FunctionKeys
            // 
            this.Controls.Add(this._keysFrame);
            this.Controls.Add(this._optionsFrame);
            this.Name = "FunctionKeys";
            this.Size = new System.Drawing.Size(824, 468);
            this._keysFrame.ResumeLayout(false);
            this._optionsFrame.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
