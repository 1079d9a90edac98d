/*
 * A record navigator control for a form, with its record count taken from NumberRecords. A hidden
 * TrackBar holds the current 1-based record position, and a drop-down list shows one label per
 * record, read from the Transformer interface through GuideUIID. Add, Repeat and Delete buttons
 * act on a linked grid when there is one; without a grid they raise events for the host, but only
 * when GridID is set. Each slider change goes through sldSelector_Change to UpdatePosition, which
 * asks listeners through ChangePositionStorage to accept the new position, puts the slider back to
 * _oldPosition if they refuse, and otherwise raises PositionChanged and reselects the drop-down
 * entry. NumberRecords sets the slider range and resets _oldPosition, so the position logic
 * depends on it being set first. ToXml steps Position through every record to write a
 * records/record tree for reports.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Transformer;
using Garteno.DataSchema;

namespace UI
{
    [ToolboxItem(true)]
    [DesignerGenerated()]
    public class fldPageNavigator : UI.fldBaseField, Inavigator, Ifield, IXMLReportable
    {
        /// <summary>
        /// Frees the designer container. base.Dispose sits in finally so it still runs if disposing
        /// the components throws.
        /// </summary>
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing)
                {
                    if ((components != null))
                    {
                        components.Dispose();
                    }
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
        #region Events

        /// <summary>
        /// Raised by the Add button when no grid is linked and GridID is not empty, and only if
        /// ValidateForm was not cancelled.
        /// </summary>
        public event System.EventHandler<NavigatorEventArgs> AddRecordNavigator;
        /// <summary>
        /// Raised by the Delete button under the same grid and GridID conditions; Delete does not
        /// raise ValidateForm first.
        /// </summary>
        public event System.EventHandler<NavigatorEventArgs> DeleteRecordNavigator;
        /// <summary>
        /// Raised by the Repeat button when no grid is linked and GridID is set, after ValidateForm
        /// was not cancelled.
        /// </summary>
        public event System.EventHandler<NavigatorEventArgs> RepeatRecordNavigator;
        /// <summary>
        /// Raised by UpdatePosition after a position is accepted, or when no storage UIID is set;
        /// its argument carries PositionStorageUIID.
        /// </summary>
        public event System.EventHandler<Garteno.Utilities.EventArgs<string>> PositionChanged;
        /// <summary>
        /// Listeners set Result on the NavigatorEventArgs; in UpdatePosition a false Result rolls
        /// the slider back to the previous position.
        /// </summary>
        public event System.EventHandler<NavigatorEventArgs> ChangePositionStorage;
        /// <summary>
        /// Raised by Add and Repeat before they act; a handler that sets Cancel stops the action.
        /// </summary>
        public event System.EventHandler<System.ComponentModel.CancelEventArgs> ValidateForm;
        #endregion

        [DefaultValue(null)]
        public string GridID { get; set; }

        /// <summary>
        /// Its values label the drop-down entries, and its record count sets how many entries
        /// ReBuildDropDown creates.
        /// </summary>
        public string GuideUIID { get; set; }
        public int NavigatorStream { get; set; }
        /// <summary>
        /// When this is empty, UpdatePosition skips ChangePositionStorage and always returns false.
        /// </summary>
        public string PositionStorageUIID { get ; set; }

        /// <summary>
        /// Holds the part of the SetName argument before the first '|'. MakeDropDownLabel uses it
        /// as the label prefix, and GetName returns it.
        /// </summary>
        private string _navigatorDescription = string.Empty;
        private string _subNav = string.Empty;

        /// <summary>
        /// The last accepted slider value. It is -1 when there are no records, and then
        /// UpdatePosition never rolls back.
        /// </summary>
        private int _oldPosition;
        /// <summary>
        /// A guard against re-entry, so a nested write to the Inavigator.Position setter returns at
        /// once.
        /// </summary>
        private bool _changingSelector;
        /// <summary>
        /// When this is 1, SetEnabled keeps the slider and the action buttons disabled.
        /// </summary>
        private byte _sliderStyle;
        /// <summary>
        /// Set while ToXml walks the records, so a nested call to ToXml on this control writes
        /// nothing.
        /// </summary>
        private bool printInProgress;

        public fldPageNavigator()
        {
            InitializeComponent();
            _changingSelector = false;
        }

        private void Field_MouseClick(System.Object sender, System.Windows.Forms.MouseEventArgs e)
        {
            if ((e.Button & System.Windows.Forms.MouseButtons.Left) != 0)
            {
                // The modifier test is an exact match, so only Ctrl on its own (not Ctrl+Shift)
                // raises the display event with the combo label and the storage UIID.
                if (System.Windows.Forms.Control.ModifierKeys == System.Windows.Forms.Keys.Control)
                {
                    RaiseDisplayUiidEvent(this, new Garteno.Utilities.EventArgs<string[]>(new string[] { (string)this.lblComboDescription.Text, this.PositionStorageUIID }));
                }
            }
        }

        private void cboSelector_Click(System.Object sender, System.EventArgs e)
        {
            // Wired to SelectedIndexChanged. The list index is 0-based and the position is
            // 1-based. Skipping an equal position stops the loop when UpdateTheLocationTextBox
            // selects the entry that matches Position.
            if (Position != (cboSelector.SelectedIndex + 1))
            {
                Position = cboSelector.SelectedIndex + 1;
            }
        }

        private void cmdAdd_Click(Object sender, EventArgs e)
        {
            var cancelEventArgs = new CancelEventArgs();
            Garteno.Utilities.EventFiringProxy.Fire(ValidateForm, this, cancelEventArgs);
            if (cancelEventArgs.Cancel)
            {
                return;
            }

            if (_grid == null)
            {
                if (! string.IsNullOrEmpty(this.GridID))
                {
                    Garteno.Utilities.EventFiringProxy.Fire(AddRecordNavigator, this, new NavigatorEventArgs(this));
                }
            }
            else
            {
                _grid.Add();
                _grid.Focus();
            }

            // Brings the enabled state of the combo and slider back in line with the current
            // _numberRecords.
            SetActionkeysEnabledDisabled();
        }


        private void cmdDelete_Click(Object sender, EventArgs e)
        {
            if (_grid == null)
            {
                if (! string.IsNullOrEmpty(this.GridID))
                {
                    Garteno.Utilities.EventFiringProxy.Fire(DeleteRecordNavigator, this, new NavigatorEventArgs(this));
                }
            }
            else
            {
                // The grid deletes here without the ValidateForm check that Add and Repeat
                // perform.
                _grid.Delete(null, true);
            }

            SetActionkeysEnabledDisabled();
        }


        private void cmdRepeat_Click(Object sender, EventArgs e)
        {
            var cancelEventArgs = new CancelEventArgs();
            Garteno.Utilities.EventFiringProxy.Fire(ValidateForm, this, cancelEventArgs);
            if (cancelEventArgs.Cancel) { return; }

            if (_grid == null)
            {
                if (!string.IsNullOrEmpty(this.GridID))
                {
                    Garteno.Utilities.EventFiringProxy.Fire(RepeatRecordNavigator, this, new NavigatorEventArgs(this));
                }
            }
            else
            {
                _grid.Repeat();
                _grid.Focus();
            }

            SetActionkeysEnabledDisabled();
        }
        public void SetPositionAndUpdateDropDown(int lngPosition)
        {
            // Position alone only reselects the list entry. The extra UpdatePosition(true)
            // rebuilds every label from the Transformer and raises the position events again.
            Position = lngPosition;
            UpdatePosition(true);
        }

        private int _numberRecords;
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]

        public int NumberRecords
        {
            get
            {
                return _numberRecords;
            }//End: Get
            set
            {
                _numberRecords = value;
                // A zero or negative count is stored as 0, with a 0..1 range, so the slider can
                // rest at 0 to mean "no record".
                if (_numberRecords < 1)
                {
                    sldSelector.Minimum = 0;
                    sldSelector.Maximum = 1;
                    sldSelector.TickFrequency = 0;
                    _numberRecords = 0;
                }
                else if (_numberRecords == 1)
                {
                    sldSelector.Maximum = 2;
                    sldSelector.Minimum = 1;
                    sldSelector.TickFrequency = 0;
                }
                else
                {
                    // The maximum is one past the record count. For example, 25 records give a
                    // range of 1..26 and a tick every (int)(26/10.0) = 2 steps; 5 records give
                    // 1..6 with a tick on every step.
                    sldSelector.Maximum = _numberRecords + 1;
                    sldSelector.Minimum = 1;
                    if (_numberRecords > 10)
                    {
                        sldSelector.TickFrequency = (int)(sldSelector.Maximum / 10.0);
                    }
                    else
                    {
                        sldSelector.TickFrequency = 1;
                    }
                }
                // The new range takes the slider's value into it, as the framework's slider does
                // on Windows, without a change event (Mono's leaves it where it was).
                if (sldSelector.Value < sldSelector.Minimum)
                {
                    sldSelector.ValueChanged -= sldSelector_Change;
                    sldSelector.Value = sldSelector.Minimum;
                    sldSelector.ValueChanged += sldSelector_Change;
                }
                // Clamps the current position to the new count. For example, position 7 with 5
                // records becomes 5, and with no records it becomes 0.
                Position = Position <= _numberRecords ? Position : _numberRecords;
                // Restarts the rollback baseline: 1 when there are records, -1 to turn rollback
                // off when there are none.
                if (_numberRecords > 0)
                {
                    _oldPosition = 1;
                }
                else
                {
                    _oldPosition = -1;
                }

                SetActionkeysEnabledDisabled();
            }//End: Set
        }//End: NumberRecords

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]

        public int Position
        {
            get
            {
                return this.sldSelector.Value;
            }//End: Get
            set
            {
                // Only the upper bound is clamped. A value below the slider Minimum reaches
                // TrackBar.Value, which rejects it. A changed value raises ValueChanged and so
                // runs sldSelector_Change.
                if (value > sldSelector.Maximum)
                {
                    value = sldSelector.Maximum;
                }
                sldSelector.Value = value;
                if (_numberRecords >= 1)
                {
                    UpdateTheLocationTextBox();
                }
                else
                {
                    cboSelector.Items.Clear();
                }
                // When the value stored for PositionStorageUIID at record 1 converts to 0,
                // listeners are asked through ChangePositionStorage to store this nonzero
                // position.
                if (value != 0 && Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(PositionStorageUIID, 1)) == 0)
                {
                    Garteno.Utilities.EventFiringProxy.Fire(ChangePositionStorage, this, new NavigatorEventArgs(this));
                }
            }//End: Set
        }//End : Position
        public void UpdateDropDownLabel()
        {
            // Replaces only the current entry. For example, Position 3 rewrites Items[2], and only
            // when the list has at least 3 entries.
            if ((cboSelector.Items.Count >= 1 && Position >= 1))
            {
                if ((cboSelector.Items.Count >= Position))
                {
                    cboSelector.Items[Position - 1] = MakeDropDownLabel(Position);
                }
            }
        }

        private string MakeDropDownLabel(int index)
        {
            string label = null;
            // The result is "description: value", unless the description equals the NULL resource
            // string, in which case the value is used alone.
            if (!string.Equals(_navigatorDescription, TerminalSupportSoftwareResources.Properties.Resources.NULL))
            {
                label = _navigatorDescription + ": " + Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID(GuideUIID, index));
            }
            else
            {
                label = modProjectGlobals.TransformerInterface.GetValueByUIID(GuideUIID, (int)index).ToString();
            }

            return label;
        }

        private void ReBuildDropDown()
        {
            // Builds one entry for each record from 1 to the Transformer's count for GuideUIID.
            // That count is read here and does not come from _numberRecords.
            this.cboSelector.Items.Clear();
            var count = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(GuideUIID);
            for (var i = 1; i <= count; i++)
            {
                this.cboSelector.Items.Add(MakeDropDownLabel(i));
            }
        }

        private void UpdateTheLocationTextBox()
        {
            UpdateTheLocationTextBox(false);
        }

        private void UpdateTheLocationTextBox(bool refreshTextBox)
        {
            // A slider value of 0 means there are no records, so the list is emptied.
            if ((this.sldSelector.Value > 0))
            {
                if ((modProjectGlobals.TransformerInterface != null))
                {
                    // The list is rebuilt only when asked or when it is empty; otherwise the
                    // entries already there are reused.
                    if (refreshTextBox || cboSelector.Items.Count == 0)
                    {
                        ReBuildDropDown();
                    }
                    if (cboSelector.Items.Count >= Position)
                    {
                        // Selecting raises SelectedIndexChanged, but cboSelector_Click sees the
                        // same position and does nothing.
                        cboSelector.SelectedIndex = Position - 1;
                    }
                }
            }
            else
            {
                cboSelector.Items.Clear();
            }
        }
        private void cmdBack_Click(Object sender, EventArgs e)
        {
            // Stops at record 1. The change raises ValueChanged and goes through the usual
            // position path.
            if ((sldSelector.Value > 1))
            {
                TrackBar tmp = sldSelector;
                tmp.Value = tmp.Value - 1;
            }
        }


        private void cmdForward_Click(Object sender, EventArgs e)
        {
            var count = this._numberRecords;
            // Stops at _numberRecords rather than at the slider Maximum, which is one higher.
            if (count > sldSelector.Value)
            {
                var tmp = this.sldSelector;
                tmp.Value = tmp.Value + 1;
            }
        }

        public override bool GetEnabled()
        {
            return sldSelector.Enabled;
        }
        public override string GetName()
        {
            return _navigatorDescription;
        }

        public override int GetNavigatorStream()
        {
            return NavigatorStream;
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public string GuideValue
        {
            set
            {
            }
        }
        //implement Inavigator interface
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        int Transformer.Inavigator.Position
        {
            get
            {
                return sldSelector.Value;
            }
            set
            {
                // Blocks a nested set raised by the change handlers started below.
                if (_changingSelector) return;
                _changingSelector = true;
                // Setting an unchanged Value raises no ValueChanged, so the handler is called
                // directly. It only acts if the value differs from _oldPosition.
                if (sldSelector.Value == value)
                {
                    sldSelector_Change(null, null);
                }
                else if (value < sldSelector.Minimum)
                {
                    // Unlike the public Position setter, this clamps at the lower bound as well.
                    sldSelector.Value = sldSelector.Minimum;
                }
                else
                {
                    sldSelector.Value = value;
                }
                UpdateTheLocationTextBox();
                _changingSelector = false;
            } //End: Set
        }//End: Position


        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string StoragePositionUIID
        {
            get
            {
                return PositionStorageUIID;
            }
        }

        private void sldSelector_Change(System.Object sender, System.EventArgs e)
        {
            if (_numberRecords == 0)
            {
                // With no records the range is 0..1, so the slider is held at 0.
                sldSelector.Value = 0;
            }
            else if (sldSelector.Value != _oldPosition)
            {
                // A refused change clears the re-entry guard here as well.
                if (!UpdatePosition())
                {
                    _changingSelector = false;
                }
            }
        }

        private void sldSelector_Scroll(System.Object sender, System.EventArgs e)
        {
            // Keeps the drop-down in step while the slider is dragged, but only when there is more
            // than one record to move between.
            if (_numberRecords > 1)
            {
                UpdateTheLocationTextBox();
            }
        }
        private void UserControl_Resize(System.Object sender, System.EventArgs e)
        {
            UserControl_Resize();
        }
        /// <summary>
        /// Runs on Resize and Layout and from each Button setter. Visible buttons are placed left
        /// to right with 10-pixel gaps, starting from the combo's right edge. For example, a combo
        /// edge at 172 puts Back at 182 and, with Back 25 wide, Forward at 217.
        /// </summary>
        private void UserControl_Resize()
        {
            lblComboDescription.Visible = true;
            cboSelector.Visible = true;
            cmdBack.Visible = true;
            cmdForward.Visible = true;

            cmdAdd.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Add;
            cmdRepeat.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Repeat;
            cmdDelete.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Delete;

            SetActionkeysEnabledDisabled();
            int left = cboSelector.Right + 10;
            Button[] navKeys = { cmdBack, cmdForward, cmdAdd, cmdRepeat, cmdDelete };

            foreach (var navKey in navKeys)
            {
                // if navKey isn't visible don't leave a gap where it was before
                if (navKey.Visible)
                {
                    navKey.Left = left;
                    left = navKey.Width + navKey.Left + 10;
                }
            }
        }

        private void SetActionkeysEnabledDisabled()
        {
            // Only the combo and slider follow the record count; the action buttons are set by
            // SetEnabled and SetDisabled.
            cboSelector.Enabled = (_numberRecords >= 1);
            sldSelector.Enabled = (_numberRecords >= 1);
        }

        public override int GetRecordNr()
        {
            return sldSelector.Value;
        }

        public override string GetUIID()
        {
            return GuideUIID;
        }

        public override void SetEnabled()
        {
            // Everything is enabled unless _sliderStyle is 1.
            sldSelector.Enabled = !(_sliderStyle == 1);

            cmdAdd.Enabled = !(_sliderStyle == 1);
            cmdDelete.Enabled = !(_sliderStyle == 1);
            cmdRepeat.Enabled = !(_sliderStyle == 1);

            TabStop = true;
        }

        public override object GetValue()
        {
            return sldSelector.Value;
        }
        public override bool GetVisible()
        {
            return true;
        }


        public override void SetDisabled()
        {
            this.sldSelector.Enabled = false;
            this.cmdAdd.Enabled = false;
            this.cmdDelete.Enabled = false;
            this.cmdRepeat.Enabled = false;

            TabStop = false;
        }

        public override void SetFocus()
        {
            this.cboSelector.Focus();
        }

        public override void SetRecordNumber(int newRecordNumber)
        {
            // Writes the slider directly without clamping. A changed value raises ValueChanged and
            // so UpdatePosition.
            sldSelector.Value = newRecordNumber;
        }

        public override void SetUIID(string uiid)
        {
            GuideUIID = uiid;
        }

        public override void SetInvisible()
        {
            this.sldSelector.Visible = false;
            TabStop = false;
        }

        public override void SetName(string newName)
        {
            // InStr is 1-based. For "Orders|Select order" it returns 7, so Left takes 6
            // characters, giving "Orders", and Mid starts at 8, giving "Select order" for the
            // label.
            this._navigatorDescription = Strings.Left(newName, Strings.InStr(newName, "|", CompareMethod.Binary) - 1);
            this.lblComboDescription.Text = Strings.Mid(newName, Strings.InStr(newName, "|", CompareMethod.Binary) + 1);
        }

        public string ComboLabel
        {
            get { return lblComboDescription.Text; }
        }
        [DefaultValue("")]
        public string SubNavigator
        {
            get { return _subNav; }
            set { _subNav = value; }
        }

        private fldGridField _grid;
        [DefaultValue(null)]
        public fldGridField GridControl
        {
            get { return _grid; }
            set {
                // The three button flags are copied to the grid only here: Delete to
                // AllowUserToDeleteRows, Add to AddDeleteViaPageNavigator and Repeat to
                // RepeatViaPageNavigator. Later changes to ButtonAdd, ButtonRepeat or ButtonDelete
                // do not reach the grid.
                _grid = value;
                if (_grid != null)
                {
                    _grid.AllowUserToDeleteRows = ButtonDelete;
                    _grid.AddDeleteViaPageNavigator = ButtonAdd;
                    _grid.RepeatViaPageNavigator = ButtonRepeat;
                }
            }
        }

        private bool UpdatePosition()
        {
            return UpdatePosition(false);
        }
        /// <summary>
        /// Returns true only when a storage UIID is set and listeners accepted the position. A
        /// refusal, when _oldPosition is not -1, returns before PositionChanged and the list
        /// update.
        /// </summary>
        private bool UpdatePosition(bool refreshTextBox)
        {
            bool bReturn = false;

            if (!string.IsNullOrEmpty(this.PositionStorageUIID))
            {
                var navigatorEventArgs = new NavigatorEventArgs(this);
                Garteno.Utilities.EventFiringProxy.Fire(ChangePositionStorage, this, navigatorEventArgs);
                
                if (!navigatorEventArgs.Result && _oldPosition != -1)
                {
                    // This raises ValueChanged again, but sldSelector_Change ignores it because
                    // the value now equals _oldPosition.
                    sldSelector.Value = _oldPosition;
                    return false;
                }
                else
                {
                    bReturn = true;
                    _oldPosition = sldSelector.Value;
                }
            }
            // Records the accepted value for the next rollback, also when there is no storage
            // UIID.
            _oldPosition = sldSelector.Value;
            Garteno.Utilities.EventFiringProxy.Fire(PositionChanged, this, new Garteno.Utilities.EventArgs<string>(this.PositionStorageUIID));
            UpdateTheLocationTextBox(refreshTextBox);
            return bReturn;
        }

        private bool _buttonAddVisible;

        public bool ButtonAdd
        {
            get { return _buttonAddVisible; }
            set
            {
                // Each flag shows or hides its button and lays the row out again, so no gap is
                // left where a hidden button was.
                _buttonAddVisible = value;
                cmdAdd.Visible = value;
                UserControl_Resize();
            }
        }

        private bool _buttonRepeatVisible;
        public bool ButtonRepeat
        {
            get { return _buttonRepeatVisible; }
            set
            {
                _buttonRepeatVisible = value;
                cmdRepeat.Visible = value;
                UserControl_Resize();
            }
        }

        private bool _buttonDeleteVisible;
        public bool ButtonDelete
        {
            get { return _buttonDeleteVisible; }
            set
            {
                _buttonDeleteVisible = value;
                cmdDelete.Visible = value;
                UserControl_Resize();
            }
        }

        private void fldPageNavigator_Layout(Object sender, LayoutEventArgs e)
        {
            UserControl_Resize();
        }

        /// <summary>
        /// Writes a records element holding the label, then one record element per drop-down entry,
        /// but only for entries that have controls in this navigator's stream or a sub-navigator.
        /// The linked grid, if any, is written after them. Position is left at the last record.
        /// </summary>
        public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int navigatorStream, bool forcePrint)
        {
            if (! printInProgress)
            {
                printInProgress = true;
                try
                {
                    // A sub-navigator writes nothing when ToXml is called for it directly; it
                    // writes only when forced, from its parent's record loop.
                    if ((!serializer.IsSubNavigator(this) | forcePrint))
                    {
                        XmlNode newNode = null;
                        XmlNode thisNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, @"records", string.Empty);
                        parentNode.AppendChild(thisNode);

                        XmlNode label = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, @"label", string.Empty);
                        label.InnerText = lblComboDescription.Text;
                        thisNode.AppendChild(label);

                        for (int i = 1; i <= cboSelector.Items.Count; i++)
                        {
                            // Setting Position runs the usual change path, raising
                            // ChangePositionStorage and PositionChanged, before this record's
                            // controls and label are read.
                            Position = i;
                            var subNavigator = serializer.GetSubNavigator(this);

                            var hasChildrenInCurrentStream = FormToXml.HasChildrenInCurrentStream(this.ParentForm, this);
                            if (hasChildrenInCurrentStream || subNavigator != null)
                            {
                                newNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "record", string.Empty);
                                if(subNavigator != null)
                                {
                                    var attribute = parentNode.OwnerDocument.CreateAttribute("type");
                                    attribute.InnerText = "parentNavigator";
                                    newNode.Attributes.Append(attribute);
                                }
                                thisNode.AppendChild(newNode);

                                label = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, @"label", string.Empty);
                                // Position selected entry i-1 through UpdateTheLocationTextBox, so
                                // the combo text is this record's label.
                                label.InnerText = this.cboSelector.Text;
                                newNode.AppendChild(label);

                                if (hasChildrenInCurrentStream)
                                {
                                  // Writes the parent form's controls that belong to this
                                  // navigator's stream under this record.
                                  serializer.OutputControls(ParentForm.Controls, newNode, this.NavigatorStream);
                                }

                                if(subNavigator != null)
                                {
                                  ((IXMLReportable)subNavigator).ToXml(serializer, newNode, navigatorStream, true);
                                }
                            }
                        }

                        if (GridControl != null)
                        {
                          // The grid is written once under parentNode, not under each record.
                          GridControl.ToXml(serializer, parentNode, this.NavigatorStream, true);
                        }
                    }
                }
                finally
                {
                    // Cleared in finally so an exception does not block later calls to ToXml.
                    printInProgress = false;
                }
            }

            return parentNode;
        }


        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ProcessChildren
        {
            // Always false.
            get { return false; }
        }

        #region Designer

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Button cmdBack;
        private System.Windows.Forms.Button cmdForward;
        private System.Windows.Forms.ComboBox cboSelector;
        private System.Windows.Forms.TrackBar sldSelector;
        private System.Windows.Forms.Label lblComboDescription;
        internal System.Windows.Forms.Button cmdAdd;
        internal System.Windows.Forms.Button cmdRepeat;
        internal System.Windows.Forms.Button cmdDelete;

        /// <summary>
        /// The slider and the Back and Forward buttons start hidden. UserControl_Resize shows Back,
        /// Forward and the combo, and the combo's SelectedIndexChanged event is bound to
        /// cboSelector_Click.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.cboSelector = new System.Windows.Forms.ComboBox();
            this.sldSelector = new System.Windows.Forms.TrackBar();
            this.lblComboDescription = new System.Windows.Forms.Label();
            this.cmdDelete = new System.Windows.Forms.Button();
            this.cmdRepeat = new System.Windows.Forms.Button();
            this.cmdAdd = new System.Windows.Forms.Button();
            this.cmdBack = new System.Windows.Forms.Button();
            this.cmdForward = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.sldSelector)).BeginInit();
            this.SuspendLayout();
            //
            // cboSelector
            //
            this.cboSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSelector.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cboSelector.ForeColor = System.Drawing.Color.FromArgb(0, 0, 64);
            this.cboSelector.Location = new System.Drawing.Point(11, 27);
            this.cboSelector.Name = "cboSelector";
            this.cboSelector.Size = new System.Drawing.Size(161, 21);
            this.cboSelector.TabIndex = 0;
            this.cboSelector.SelectedIndexChanged += new System.EventHandler(this.cboSelector_Click);
            //
            // sldSelector
            //
            this.sldSelector.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.sldSelector.Location = new System.Drawing.Point(280, 72);
            this.sldSelector.Maximum = 1;
            this.sldSelector.Name = "sldSelector";
            this.sldSelector.Size = new System.Drawing.Size(241, 45);
            this.sldSelector.TabIndex = 12;
            this.sldSelector.Visible = false;
            this.sldSelector.ValueChanged += new System.EventHandler(this.sldSelector_Change);
            this.sldSelector.Scroll += new System.EventHandler(this.sldSelector_Scroll);
            //
            // lblComboDescription
            //
            this.lblComboDescription.BackColor = System.Drawing.SystemColors.Control;
            this.lblComboDescription.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblComboDescription.Location = new System.Drawing.Point(11, 7);
            this.lblComboDescription.Name = "lblComboDescription";
            this.lblComboDescription.Size = new System.Drawing.Size(281, 17);
            this.lblComboDescription.TabIndex = 8;
            this.lblComboDescription.Text = "lblComboDescription";
            //
            // cmdDelete
            //
            this.cmdDelete.Image = UI.Properties.Resources.Delete;
            this.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdDelete.Location = new System.Drawing.Point(442, 23);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(85, 27);
            this.cmdDelete.TabIndex = 5;
            this.cmdDelete.Text = "delete";
            this.cmdDelete.UseVisualStyleBackColor = true;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            //
            // cmdRepeat
            //
            this.cmdRepeat.Image = UI.Properties.Resources.Repeat;
            this.cmdRepeat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdRepeat.Location = new System.Drawing.Point(351, 23);
            this.cmdRepeat.Name = "cmdRepeat";
            this.cmdRepeat.Size = new System.Drawing.Size(85, 27);
            this.cmdRepeat.TabIndex = 4;
            this.cmdRepeat.Text = "repeat";
            this.cmdRepeat.UseVisualStyleBackColor = true;
            this.cmdRepeat.Click += new System.EventHandler(this.cmdRepeat_Click);
            //
            // cmdAdd
            //
            this.cmdAdd.Image = UI.Properties.Resources.Add;
            this.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdAdd.Location = new System.Drawing.Point(260, 23);
            this.cmdAdd.Name = "cmdAdd";
            this.cmdAdd.Size = new System.Drawing.Size(85, 27);
            this.cmdAdd.TabIndex = 3;
            this.cmdAdd.Text = "add";
            this.cmdAdd.UseVisualStyleBackColor = true;
            this.cmdAdd.Click += new System.EventHandler(this.cmdAdd_Click);
            //
            // cmdBack
            //
            this.cmdBack.BackColor = System.Drawing.SystemColors.Control;
            this.cmdBack.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdBack.Image = UI.Properties.Resources.PreviousArrow;
            this.cmdBack.Location = new System.Drawing.Point(182, 23);
            this.cmdBack.Name = "cmdBack";
            this.cmdBack.Size = new System.Drawing.Size(25, 27);
            this.cmdBack.TabIndex = 1;
            this.cmdBack.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.cmdBack.UseVisualStyleBackColor = true;
            this.cmdBack.Visible = false;
            this.cmdBack.Click += new System.EventHandler(this.cmdBack_Click);
            //
            // cmdForward
            //
            this.cmdForward.BackColor = System.Drawing.SystemColors.Control;
            this.cmdForward.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdForward.Image = UI.Properties.Resources.NextArrow;
            this.cmdForward.Location = new System.Drawing.Point(214, 23);
            this.cmdForward.Name = "cmdForward";
            this.cmdForward.Size = new System.Drawing.Size(25, 27);
            this.cmdForward.TabIndex = 2;
            this.cmdForward.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.cmdForward.UseVisualStyleBackColor = true;
            this.cmdForward.Visible = false;
            this.cmdForward.Click += new System.EventHandler(this.cmdForward_Click);
            //
            // fldPageNavigator
            //
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.cmdRepeat);
            this.Controls.Add(this.cmdAdd);
            this.Controls.Add(this.cmdBack);
            this.Controls.Add(this.cmdForward);
            this.Controls.Add(this.cboSelector);
            this.Controls.Add(this.sldSelector);
            this.Controls.Add(this.lblComboDescription);
            this.Cursor = System.Windows.Forms.Cursors.Default;
            this.Name = "fldPageNavigator";
            this.Size = new System.Drawing.Size(584, 64);
            this.Layout += new System.Windows.Forms.LayoutEventHandler(this.fldPageNavigator_Layout);
            this.MouseClick += new System.Windows.Forms.MouseEventHandler(this.Field_MouseClick);
            this.Resize += new System.EventHandler(this.UserControl_Resize);
            ((System.ComponentModel.ISupportInitialize)(this.sldSelector)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
