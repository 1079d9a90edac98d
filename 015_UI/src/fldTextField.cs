/*
 * A labelled text-entry control: a label, a text box and an optional Browse button placed in a
 * three-column TableLayoutPanel. Programmatic values arrive through SetValue, which holds back
 * change notification, while user edits call OnChange. Validation is requested through
 * RaiseManualValidateEvent from three places: an Enter key-up, the text box losing focus, and a
 * file picked with Browse. The first assignment to ReadOnly fixes the initial state that
 * SetEnabled later respects. ToXml writes the caption and text for the navigator stream being
 * exported.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using Garteno.Utilities;
using Transformer;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    [DesignerGenerated()]
    [ToolboxItem(true)]
    internal class fldTextField : fldFleetProBaseField, IXMLReportable
    {

        // Events
        internal event EventHandler<KeyEventArgs> TextKeyUp;
        internal event EventHandler<EventArgs<bool>> EnabledStateChanged;

        // Fields
        private const float DEFAULT_BUTTON_WIDTH = 60f;
        /// <summary>
        /// Browse column width in pixels, scaled by the screen DPI factor; for example, 60 × 1.5
        /// gives 90.
        /// </summary>
        private float _buttonWidth;
        private bool _isVisible;
        private bool _readOnly;
        private bool _browsable;
        private string _filter;
        private double _labelWidthFactor;
        private int _navigatorStream;
        /// <summary>
        /// Null until ReadOnly is first assigned, then never changed, so SetEnabled can tell fields
        /// created read-only apart from ones that were only disabled.
        /// </summary>
        private bool? _initialReadOnly;
        /// <summary>
        /// Set on Leave and cleared after Validating, so validation runs only once focus has
        /// actually left the text box.
        /// </summary>
        private bool _okToValidate;
        /// <summary>
        /// True only while SetValue writes the text, so Text1_Change skips OnChange for
        /// programmatic values.
        /// </summary>
        private bool _suppressChangeEvent;
        /// <summary>
        /// Raw key kept when DisplayEnumString is on; the text box then shows the looked-up display
        /// value instead.
        /// </summary>
        private string _keyValue;
        private ComboItems _comboItems;
        /// <summary>
        /// Flips on each Enter key-up, so successive Enter presses alternate between validating and
        /// being skipped.
        /// </summary>
        private bool _ignoreEnter;

        // Designer fields
        private IContainer components;
        protected internal TextBox Text1;
        protected internal Label Label1;
        internal TableLayoutPanel TableLayoutPanel1;
        internal Button ButtonBrowse;

        #region Construction
        public fldTextField()
        {
            _isVisible = true;
            _filter = string.Empty;
            _labelWidthFactor = 0.5;
            this.InitializeComponent();
            this._buttonWidth = (DEFAULT_BUTTON_WIDTH * CommonGlobals.ScreenDpiFactor);
            // Read once at construction; setting Browsable later does not update the button's tab
            // stop.
            this.ButtonBrowse.TabStop = this.Browsable;
            // A single menu instance is shared by the control and its text box, so both show the
            // same items and the same Popup handler.
            this.ContextMenu = PrepareContextMenu();
            Text1.ContextMenu = ContextMenu;
            Text1.ContextMenu.Popup += ContextMenuPopupEventHandler;
            this.Label1.MouseClick += ClickEventHandler;
            this.Text1.MouseClick += ClickEventHandler;
            this.MouseClick += ClickEventHandler;
        }
        #endregion Construction

        #region ContextMenu
        protected override ContextMenu PrepareContextMenu()
        {
            ContextMenu menu = base.PrepareContextMenu();
            menu.MenuItems.Add("-");
            menu.MenuItems.Add(Resources.ControlContextMenu_Undo, MenuUndo);
            menu.MenuItems.Add("-");
            menu.MenuItems.Add(Resources.ControlContextMenu_Cut, MenuCut);
            menu.MenuItems.Add(Resources.ControlContextMenu_Copy, MenuCopy);
            menu.MenuItems.Add(Resources.ControlContextMenu_Paste, MenuPaste);
            menu.MenuItems.Add("-");
            menu.MenuItems.Add(Resources.ControlContextMenu_SelectAll, MenuSelectAll);
            return menu;
        }

        private void MenuUndo(object sender, EventArgs e)
        {
            Text1.Undo();
        }
        private void MenuCut(object sender, EventArgs e)
        {
            Cut();
        }
        private void MenuCopy(object sender, EventArgs e)
        {
            Copy();
        }
        private void MenuPaste(object sender, EventArgs e)
        {
            Paste();
        }
        private void MenuSelectAll(object sender, EventArgs e)
        {
            SelectAll();
        }
        #endregion

        #region Events

        private void ButtonBrowse_Click(object sender, EventArgs e)
        {
            using OpenFileDialog fileBrowser = new OpenFileDialog();
            // _filter is treated as a resource key, and the dialog filter is the resource string
            // stored under that key.
            fileBrowser.Filter = new System.Resources.ResourceManager(typeof(Resources)).GetString(_filter);

            if (fileBrowser.ShowDialog() == DialogResult.OK)
            {
                // The previous text is kept so it can be restored if validation cancels. The
                // assignment below raises TextChanged, and so OnChange, because suppression is off
                // here.
                string savedPath = Text1.Text;
                Text1.Text = fileBrowser.FileName;

                ManualValidateEventArgs args = new ManualValidateEventArgs();
                RaiseManualValidateEvent(this, args);
                if (args.Cancel)
                {
                    Text1.Text = savedPath;
                }
            }
        }

        protected override void OnDisplayUiid(object sender, EventArgs<string[]> eventArgs)
        {
            RaiseDisplayUiidEvent(sender, eventArgs);
        }
        #endregion


        #region Interface Requirements
        /// <summary>
        /// Selection with a writable field gives cut, copy and paste. Selection with a read-only
        /// field gives nothing, not even copy. No selection with a writable field gives only paste.
        /// </summary>
        public override eEditFlags GetEditOperations()
        {
            //Do not use Text1.CanUndo because it doesn't give the correct result
            if (Text1.SelectionLength > 0)
            {
                if (!_readOnly)
                {
                    return eEditFlags.eCUT | eEditFlags.eCOPY | eEditFlags.ePASTE;
                }
                return eEditFlags.eNONE;
            }
            if (!_readOnly)
            {
                return eEditFlags.ePASTE;
            }
            return eEditFlags.eNONE;
        }

        public override int GetNavigatorStream()
        {
            return _navigatorStream;
        }

        public override void Copy()
        {
            Text1.Copy();
        }

        public override void Cut()
        {
            Text1.Cut();
        }

        public override void Delete()
        {
            // With nothing selected, the character after the caret is selected, so Delete behaves
            // like the Delete key.
            if (Text1.SelectionLength == 0)
            {
                Text1.SelectionLength = 1;
            }
            Text1.SelectedText = string.Empty;
        }

        public override void Paste()
        {
            Text1.Paste();
        }

        public override void SelectAll()
        {
            Text1.SelectAll();
        }

        public override void SetDisabled()
        {
            //This supports terminal local set value - sets value without sending data to GW
            SetTabStop(false);
            // The button is disabled before ReadOnly is set so that the ReadOnly setter, which
            // checks ButtonBrowse.Enabled, picks the gray colours.
            ButtonBrowse.Enabled = false;
            // The ReadOnly setter also makes the control, label and text box visible and enabled
            // again.
            ReadOnly = true;
            EnabledStateChanged.Fire<EventArgs<bool>>(this, new EventArgs<bool>(false));
        }

        public override void SetInvisible()
        {
            // Only the child controls are hidden; the control itself stays visible, and any later
            // ReadOnly assignment shows them again.
            Label1.Visible = false;
            Text1.Visible = false;
            _isVisible = false;
            Label1.Enabled = false;
            ButtonBrowse.Visible = false;
            SetTabStop(false);
        }

        //Local visibility of the field
        public override bool GetVisible()
        {
            return _isVisible;
        }

        public override void SetFocus()
        {
            if (Text1.Visible)
            {
                Text1.Focus();
                Text1.SelectAll();
            }
        }

        public override void SetUIWidth(int uiWidth)
        {
            // uiWidth becomes the maximum number of characters the text box accepts.
            Text1.MaxLength = uiWidth;
        }

        [Browsable(false), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public TextBox TextBox
        {
            get
            {
                return Text1;
            }
        }

        /// <summary>
        /// Enable after SetValue, so default state (disabled - grayed out) is broken.
        /// </summary>
        public override void SetEnabled()
        {
            //Don't enable if initialised read only
            if (!_initialReadOnly.Value)
            {
                // This runs only if ReadOnly has already been assigned, because reading Value on
                // an unset nullable throws.
                SetTabStop(true);
                ButtonBrowse.Enabled = true;
                ReadOnly = false;
                EnabledStateChanged.Fire<EventArgs<bool>>(this, new EventArgs<bool>(true));
                this.GetUIIDNotFound = false;
            }
        }

        private void SetTabStop(bool toSet)
        {
            // Fields tagged "ipAddrLabel" keep their tab stop unchanged.
            if (this.Tag == null || this.Tag.ToString() != "ipAddrLabel")
            {
                this.TabStop = toSet;
            }
        }

        public override bool GetEnabled()
        {
            return !ReadOnly;
        }

        public override object GetValue()
        {
            if (!DisplayEnumString)
            {
                return Text;
            }
            else
            {
                return _keyValue;
            }
        }

        public override void SetValue(object newValue)
        {
            _suppressChangeEvent = true;

            // Null or the literal "Undefined" both show as an empty field.
            if (newValue == null || newValue.ToString() == "Undefined")
            {
                newValue = string.Empty;
            }
            string val = Convert.ToString(newValue);

            if (DisplayEnumString)
            {
                //Stash the _keyValue locally, then lookup the value associated with the key
                _keyValue = val;
                // Finds the combo item whose Key equals the stored key and displays its Value.
                val = GetComboItems().Find(kv => kv.Key == _keyValue).Value;
            }

            this.InvokeIfRequired(() => this.Text = val);
            // Cleared only after the text is written, so the TextChanged raised by that write is
            // ignored.
            this._suppressChangeEvent = false;
        }


        private ComboItems GetComboItems()
        {
            if (this._comboItems == null)
            {
                _comboItems = new ComboItems();
                // Loaded once per control for this ID and RecordNumber, then reused from the cache
                // on every later SetValue.
                modProjectGlobals.TransformerInterface.GetComboItemsByUIID(this.ID, this.RecordNumber, ref _comboItems);
            }
            return _comboItems;
        }

        public override void UIIDNotFound()
        {
            base.UIIDNotFound();
            SetValue("");

            // The strikeout applies only when running from the IDE and the field belongs to
            // navigator stream 0.
            if (CommonGlobals.IsExecutingFromIDE() && NavigatorStream == 0)
            {
                //set the label field to 'strikethrough' text
                Label1.Font = new Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout);
            }
        }
        #endregion

        #region EventRaising

        private void Text1_Change(object sender, EventArgs e)
        {
            //Don't allow SetValue to fire an OnChange event
            if (!this._suppressChangeEvent)
            {
                OnChange();
            }
        }

        private void Text1_KeyDown(object sender, KeyEventArgs e)
        {
            OnTextKeyDown(e);
        }

        private void Text1_KeyPress(object sender, KeyEventArgs e)
        {
            // The designer wires this handler to KeyUp. The virtual handler runs first, then
            // TextKeyUp subscribers get the same event args.
            OnTextKeyPress(e);
            TextKeyUp.Fire(sender, e);
        }

        protected virtual void OnTextKeyDown(KeyEventArgs e)
        {

        }

        protected virtual void OnTextKeyPress(KeyEventArgs e)
        {
            ManualValidateEventArgs m_args = new ManualValidateEventArgs();
            if ((e.KeyData == Keys.Escape))
            {
                OnEscape();
            }
            else if ((e.KeyData == Keys.Return))
            {
                // Trace: the first Enter validates and sets the flag, the second is skipped and
                // clears it, and the third validates again. Text1_Validating also sets the flag,
                // so the first Enter after a focus-loss validation is skipped.
                if (_ignoreEnter)
                {
                    _ignoreEnter = false;
                }
                else
                {
                    _ignoreEnter = true;
                    RaiseManualValidateEvent(this, m_args);
                }
            }
        }
        #endregion EventRaising

        #region Properties

        public override string Caption
        {
            get
            {
                return Label1.Text;
            }

            set
            {
                Label1.Text = value;
            }
        }
        public string Text
        {
            get
            {
                return Text1.Text;
            }
            set
            {
                Text1.Text = value;
            }
        }

        public int NavigatorStream
        {
            get
            {
                return _navigatorStream;
            }
            set
            {
                _navigatorStream = value;
                SetLabelColor(ForeColor);
            }
        }

        private void SetLabelColor(Color newColor)
        {
            //Caption color becomes blue in design mode when NavigatorStream <> 0
            if (DesignMode & _navigatorStream != 0)
            {
                Label1.ForeColor = Color.Blue;
            }
            else
            {
                Label1.ForeColor = newColor;
            }
        }

        public double LabelWidthFactor
        {
            get { return _labelWidthFactor; }
            set
            {
                _labelWidthFactor = value;
                // Widths apply only when this property is set, using the current Width. Columns 0
                // and 1 are Percent columns, so their values act as relative weights, while column
                // 2 is absolute pixels. For example, Width 324 with factor 0.5 gives column 0 a
                // weight of 162. With Browsable on and a 60-pixel button, column 1 gets 102 and
                // the button 60; otherwise column 1 gets 162 and the button column 0.
                this.TableLayoutPanel1.ColumnStyles[0].Width = Convert.ToSingle(_labelWidthFactor * Width);
                if (Browsable)
                {
                    float field = Width - TableLayoutPanel1.ColumnStyles[0].Width;
                    TableLayoutPanel1.ColumnStyles[1].Width = field - _buttonWidth;
                    TableLayoutPanel1.ColumnStyles[2].Width = _buttonWidth;
                }
                else
                {
                    TableLayoutPanel1.ColumnStyles[1].Width = Width - TableLayoutPanel1.ColumnStyles[0].Width;
                    TableLayoutPanel1.ColumnStyles[2].Width = 0;
                }
            }
        }

        [DefaultValue(false)]
        public bool Browsable
        {
            get { return _browsable; }
            set
            {
                // No relayout happens here; LabelWidthFactor must be assigned afterwards for the
                // button column to appear or disappear.
                _browsable = value;
            }
        }

        [DefaultValue("")]
        public string Filter
        {
            get { return _filter; }
            set
            {
                _filter = value;
            }
        }

        [DefaultValue(false)]
        public bool DisplayEnumString { get; set; }

        /// <summary>
        /// Get or set the read only state.
        /// </summary>
        public bool ReadOnly
        {
            get { return _readOnly; }
            set
            {
                //make sure that only the first call defines the read only state - otherwise it will get overwritten on each SetValue
                if (!_initialReadOnly.HasValue)
                {
                    _initialReadOnly = value;
                }

                // Every assignment makes the field visible and enabled, which undoes SetInvisible.
                Visible = true;
                Enabled = true;

                Label1.Visible = true;
                Label1.Enabled = true;
                Text1.Visible = true;
                Text1.Enabled = true;

                _readOnly = value;
                Text1.ReadOnly = _readOnly;
                _isVisible = true;

                if (_readOnly)
                {
                    // A read-only field whose Browse button is still enabled keeps normal text
                    // colours, since its value can still change through the button; otherwise it
                    // is grayed.
                    if (ButtonBrowse.Enabled)
                    {
                        SetLabelColor(SystemColors.WindowText);
                        Text1.ForeColor = SystemColors.WindowText;
                    }
                    else
                    {
                        SetLabelColor(SystemColors.GrayText);
                        Text1.ForeColor = SystemColors.GrayText;
                    }
                    Text1.BackColor = SystemColors.Control;
                }
                else
                {
                    SetLabelColor(SystemColors.WindowText);
                    Text1.BackColor = SystemColors.Window;
                    Text1.ForeColor = SystemColors.WindowText;
                }
            }
        }

        [DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(false)]
        public bool ProcessChildren
        {
            get
            {
                // Always false, so XML serialization does not walk into the child controls.
                return false;
            }
        }
        #endregion Properties

        #region XMLPointOfSale
        public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint)
        {
            // Fields on other navigator streams add nothing and hand back parentNode unchanged, so
            // the caller can keep appending to it.
            if (currentNavigatorStream == NavigatorStream)
            {
                // Builds an element of the form text, with tab-index and enabled attributes,
                // containing label and value children.
                XmlNode itemNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "text", string.Empty);
                AddTabIndexAttribute(itemNode);
                AddEnabledAttribute(itemNode);

                XmlNode label = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", string.Empty);
                XmlNode value = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "value", string.Empty);
                label.InnerText = Label1.Text;
                value.InnerText = Text1.Text;

                itemNode.AppendChild(label);
                itemNode.AppendChild(value);
                parentNode.AppendChild(itemNode);

                return itemNode;
            }
            return parentNode;
        }
        #endregion XMLPointOfSale

        private void Text1_Leave(object sender, EventArgs e)
        {
            _okToValidate = true;
        }

        private void Text1_Validating(object sender, CancelEventArgs e)
        {
            ManualValidateEventArgs m_args = new ManualValidateEventArgs();

            // Validating fires without a Leave when focus moves programmatically or a form
            // validates its children; those calls are ignored.
            if (!_okToValidate)
            {
                return;
            }

            if (Text1.Enabled)
            {
                // Set so that an Enter released just after this validation does not validate a
                // second time.
                _ignoreEnter = true;
                RaiseManualValidateEvent(this, m_args);
                // Cancelling keeps focus in the text box until validation passes.
                e.Cancel = m_args.Cancel;
            }

            // The next validation needs another Leave first.
            _okToValidate = false;
        }

        #region Designer
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// The column styles set here are overwritten whenever LabelWidthFactor is assigned.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Text1 = new TextBox();
            this.Label1 = new Label();
            this.TableLayoutPanel1 = new TableLayoutPanel();
            this.ButtonBrowse = new Button();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            //
            // Text1
            //
            this.Text1.Anchor = AnchorStyles.Left | AnchorStyles.Right;
            this.Text1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
            this.Text1.Location = new Point(158, 21);
            this.Text1.Name = "Text1";
            this.Text1.Size = new Size(87, 20);
            this.Text1.TabIndex = 0;
            this.Text1.TextChanged += new EventHandler(this.Text1_Change);
            this.Text1.KeyDown += new KeyEventHandler(this.Text1_KeyDown);
            this.Text1.KeyUp += new KeyEventHandler(this.Text1_KeyPress);
            this.Text1.Leave += new EventHandler(this.Text1_Leave);
            this.Text1.Validating += new CancelEventHandler(this.Text1_Validating);
            //
            // Label1
            //
            this.Label1.BackColor = SystemColors.Control;
            this.Label1.Dock = DockStyle.Fill;
            this.Label1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
            this.Label1.Location = new Point(3, 0);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(149, 62);
            this.Label1.TabIndex = 1;
            this.Label1.Text = "Field";
            this.Label1.TextAlign = ContentAlignment.MiddleRight;
            //
            // TableLayoutPanel1
            //
            this.TableLayoutPanel1.ColumnCount = 3;
            this.TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 62.5f));
            this.TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 37.5f));
            this.TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 76f));
            this.TableLayoutPanel1.Controls.Add(this.Label1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.Text1, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.ButtonBrowse, 2, 0);
            this.TableLayoutPanel1.Dock = DockStyle.Fill;
            this.TableLayoutPanel1.Location = new Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 1;
            this.TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100f));
            this.TableLayoutPanel1.Size = new Size(324, 62);
            this.TableLayoutPanel1.TabIndex = 5;
            //
            // ButtonBrowse
            //
            this.ButtonBrowse.Anchor = AnchorStyles.Left;
            this.ButtonBrowse.Location = new Point(251, 19);
            this.ButtonBrowse.Name = "ButtonBrowse";
            this.ButtonBrowse.Size = new Size(70, 24);
            this.ButtonBrowse.TabIndex = 2;
            this.ButtonBrowse.Text = "Browse";
            this.ButtonBrowse.UseVisualStyleBackColor = true;
            this.ButtonBrowse.Click += new EventHandler(this.ButtonBrowse_Click);
            //
            // fldTextField
            //
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "fldTextField";
            this.Size = new Size(324, 62);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion Designer

    }
}
