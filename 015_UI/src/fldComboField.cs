/*
 * A labelled drop-down list field. A two-column table layout holds a caption label and a
 * DropDownList combo, whose key/value items show Value and select by Key. The overrides switch the
 * pair between enabled, disabled and invisible states, tracked in _isVisible. GetValue exposes the
 * selected key and GetTextValue the display text. When a drop-down closes after an uncommitted
 * index change, the selection is restored from the value the transformer interface holds for this
 * field's UIID and record, and OnChange is raised. ToXml writes a combobox element only for the
 * matching navigator stream.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.Utilities;
using Types;
using XpaCore;

namespace UI {
	[DesignerGenerated]
	[ToolboxItem(true)]
	internal class fldComboField : fldFleetProBaseField, IComboField, IXMLReportable {
		/// <summary>
		/// Reported by GetVisible. SetDisabled and SetEnabled set it true and SetInvisible sets it
		/// false, so it can read true while HideWhenDisabled has hidden the control.
		/// </summary>
		private bool _isVisible;
		private int _navigatorStream;
		/// <summary>
		/// Set on every SelectedIndexChanged, and cleared when the list opens and after a committed
		/// selection. DropDownClosed reads it to decide whether to restore the stored value.
		/// </summary>
		private bool _selectionChanged;
		private bool _hideWhenDisabled;

		public event EventHandler<EventArgs> SelectionChangeCommitted;

		public fldComboField() {
			this.InitializeComponent();
			Label1.MouseClick += ClickEventHandler;
			Combo1.MouseClick += ClickEventHandler;
			this.MouseClick += ClickEventHandler;
		}

		protected override void OnDisplayUiid(object sender, Garteno.Utilities.EventArgs<string[]> eventArgs) {
			RaiseDisplayUiidEvent(sender, eventArgs);
		}

		public override eEditFlags GetEditOperations() {
			return eEditFlags.eCOPY | eEditFlags.ePASTE;
		}

		public override int GetNavigatorStream() {
			return _navigatorStream;
		}

		public override void Copy() {
			SmartClipboard.SetText(Combo1.Text);
		}

		/// <summary>
		/// Like Copy, this only places the combo text on the clipboard. The selection is left as it
		/// is.
		/// </summary>
		public override void Cut() {
			SmartClipboard.SetText(Combo1.Text);
		}

		public override void Delete() {
		}

		public override bool GetVisible() {
			return _isVisible;
		}

		/// <summary>
		/// Label and combo stay visible with a greyed caption and an inert combo, unless
		/// HideWhenDisabled hides the whole control.
		/// </summary>
		public override void SetDisabled() {
			_isVisible = true;
			if (HideWhenDisabled)
				Hide();
			Label1.Visible = true;
			Combo1.Visible = true;
			Combo1.Enabled = false;
			Label1.Enabled = true;
			Label1.ForeColor = SystemColors.GrayText;
			TabStop = false;
				Combo1.BackColor = SystemColors.Control;
		}

		public override void SetFocus() {
			if (Combo1.Visible)
				Combo1.Focus();
		}

		public override void SetInvisible() {
			Label1.Visible = false;
			_isVisible = false;
			Combo1.Visible = false;
			Combo1.Enabled = false;
			Label1.Enabled = false;
			TabStop = false;
				Combo1.BackColor = SystemColors.Window;
		}

		/// <summary>
		/// Undoes both SetDisabled and SetInvisible, showing the control again when
		/// HideWhenDisabled is set, and clears GetUIIDNotFound.
		/// </summary>
		public override void SetEnabled() {
			if (HideWhenDisabled)
				Show();
			Combo1.Enabled = true;
			Combo1.Visible = true;
			Label1.Visible = true;
			Label1.Enabled = true;
			Label1.ForeColor = SystemColors.WindowText;
			_isVisible = true;
			TabStop = true;
				Combo1.BackColor = SystemColors.Window;
			GetUIIDNotFound = false;
		}

		public override bool GetEnabled() {
			return Combo1.Enabled;
		}

		[DebuggerStepThrough]
		public override object GetValue() {
			//Returns the value of the selected item in the combo
			return Combo1.SelectedValue;
		}

		/// <summary>
		/// The selected item's display text; with no selection, the combo's own (empty) text.
		/// </summary>
		public override string GetTextValue() {
			if (Combo1.SelectedItem == null)
				return Combo1.Text;
			// The cast assumes the items are string pairs, as bound through DataSource.
			var itm = (KeyValuePair<string, string>) Combo1.SelectedItem;
			return itm.Value;
		}

		public override void SetValue(object newValue) {
			// With no items no key can match, so the call returns without raising OnChange.
			if (Combo1.Items.Count == 0)
				return;

			// InvokeIfRequired runs the assignment on the UI thread. The value is matched by its
			// string form against the items' Key.
			this.InvokeIfRequired(() => Combo1.SelectedValue = newValue.ToString());
			OnChange();
		}

		public override void UIIDNotFound() {
			base.UIIDNotFound();
			// The caption is struck out only when running from the IDE and the field has no
			// navigator stream.
			if (CommonGlobals.IsExecutingFromIDE() && NavigatorStream == 0)
				Label1.Font = new Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout);
		}

		#region Properties

		public override string Caption {
			get { return Label1.Text; }
			set { Label1.Text = value; }
		}

		public int NavigatorStream {
			get { return _navigatorStream; }
			set {
				_navigatorStream = value;
				// In the designer a blue caption marks a field bound to a nonzero stream.
				if (DesignMode && _navigatorStream != 0)
					Label1.ForeColor = Color.Blue;
			}
		}

		public string Text {
			get {
				return Combo1.Text;
			}
			set {
				Combo1.Text = value;
			}
		}

		/// <summary>
		/// Fraction of the width given to the label column. Setting 0.3 makes column 0 30 percent
		/// and column 1 70 percent, and the getter then returns 0.3.
		/// </summary>
		public double LabelWidthFactor {
			get {
				return TableLayoutPanel1.ColumnStyles[0].Width/100.0f;
			}
			set {
				TableLayoutPanel1.ColumnStyles[0].Width = Convert.ToSingle(value*100);
				TableLayoutPanel1.ColumnStyles[1].Width = 100f - TableLayoutPanel1.ColumnStyles[0].Width;
			}
		}

		public bool Enabled {
			get { return Combo1.Enabled; }
			set { Combo1.Enabled = value; }
		}


		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public new ComboItems DataSource {
			get { return (ComboItems) Combo1.DataSource; }
			set {
				Combo1.DataSource = value;
				Combo1.DisplayMember = "Value";
				Combo1.ValueMember = "Key";
			}
		}

		#endregion

		#region Event Handlers

		private void Combo1_Validating(object sender, System.ComponentModel.CancelEventArgs e) {
			// Raises Clicked only when the main form exists and is not switching forms.
			if (!(modProjectGlobals.frmMain == null) && !modProjectGlobals.frmMain.ChangingForms) {
				RaiseClicked();
			}
		}

		private void Combo1_SelectionChangeCommitted(object sender, EventArgs e) {
			if (!modProjectGlobals.frmMain.ChangingForms) {
				EventFiringProxy.Fire(SelectionChangeCommitted, this, new EventArgs());
			}
			// Cleared whether or not the event fired, so the following DropDownClosed does not
			// restore the stored value over a committed choice.
			_selectionChanged = false;
		}

		private void Combo1_DropDown(object sender, EventArgs e) {
			// When this returns true the flag is left untouched.
			if (Combo1.SuppressDropDownIfDisabled())
				return;

			_selectionChanged = false;
		}

		private void Combo1_SelectionChanged(object sender, EventArgs e) {
			_selectionChanged = true;
		}

		private void Combo1_DropDownClosed(object sender, EventArgs e) {
			if (_selectionChanged) {
				//Re-select the combo item from the stored value
				var value = modProjectGlobals.TransformerInterface.GetValueByUIID(GetUIID(), GetRecordNr()).ToString();
				var dataSource = (List<KeyValuePair<string, string>>) Combo1.DataSource;
				// FindIndex gives -1 when no key matches the stored value, which leaves the combo
				// with no selection.
				Combo1.SelectedIndex = dataSource.FindIndex(kvp => kvp.Key == value);

				//raise events for other fields
				OnChange();
			}
		}

		private void Combo1_Enter(object sender, EventArgs e) {
			OnComboEnter();
		}

		/// <summary>
		/// Empty hook that subclasses override to react when the combo gains focus.
		/// </summary>
		protected virtual void OnComboEnter() {}

		#endregion

		#region Implementation of IComboField

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool ProcessChildren {
			get { return false; }
		}

		#endregion

		#region Implementation of IXMLReportable

		public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint) {
			// Fields on other navigator streams add nothing and return null.
			if (currentNavigatorStream == NavigatorStream) {
				//Create an XmlNode for this field and set its default attributes
				var thisNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "combobox", String.Empty);
				AddTabIndexAttribute(thisNode);
				AddEnabledAttribute(thisNode);

				//Create the child elements "label" and "value" and append them to the "field" node
				var label = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", String.Empty);
				var value = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "value", String.Empty);
				label.InnerText = Label1.Text;
				value.InnerText = Combo1.Text;

				thisNode.AppendChild(label);
				thisNode.AppendChild(value);


				//Append the field node to the parent node 
				parentNode.AppendChild(thisNode);
				return thisNode;
			}
			return null;
		}

		#endregion

		/// <summary>
		/// Read by SetDisabled and SetEnabled to hide or show the whole control rather than grey it
		/// out.
		/// </summary>
		[DefaultValue(false)]public bool HideWhenDisabled {
			get { return _hideWhenDisabled; }
			set { _hideWhenDisabled = value; }
		}

		#region Designer

		private IContainer components;
		private Label Label1;
		internal TableLayoutPanel TableLayoutPanel1;
		public ComboBox Combo1;

		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing) {
			// The base class is disposed in finally so it runs even if disposing the components
			// throws.
			try {
				if (disposing && components != null)
					components.Dispose();
			}
			finally {
				base.Dispose(disposing);
			}
		}

		[DebuggerStepThrough]
		private void InitializeComponent() {
			this.Combo1 = new ComboBox();
			this.Label1 = new Label();
			this.TableLayoutPanel1 = new TableLayoutPanel();
			this.TableLayoutPanel1.SuspendLayout();
			this.SuspendLayout();
			//
			// Combo1
			//
			this.Combo1.Anchor = AnchorStyles.Left | AnchorStyles.Right;
			this.Combo1.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
			this.Combo1.AutoCompleteSource = AutoCompleteSource.ListItems;
			this.Combo1.DropDownStyle = ComboBoxStyle.DropDownList;
			this.Combo1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, 0);
			this.Combo1.Location = new Point(262, 13);
			this.Combo1.Name = "Combo1";
			this.Combo1.Size = new Size(254, 21);
			this.Combo1.TabIndex = 1;
			this.Combo1.Validating += Combo1_Validating;
			this.Combo1.SelectionChangeCommitted += Combo1_SelectionChangeCommitted;
			this.Combo1.DropDown += Combo1_DropDown;
			this.Combo1.SelectedIndexChanged += Combo1_SelectionChanged;
			this.Combo1.DropDownClosed += Combo1_DropDownClosed;
			this.Combo1.Enter += Combo1_Enter;
			//
			// Label1
			//
			this.Label1.BackColor = SystemColors.Control;
			this.Label1.Dock = DockStyle.Fill;
			this.Label1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, 0);
			this.Label1.Location = new Point(3, 0);
			this.Label1.Name = "Label1";
			this.Label1.Size = new Size(253, 48);
			this.Label1.TabIndex = 0;
			this.Label1.Text = "Field";
			this.Label1.TextAlign = ContentAlignment.MiddleRight;
			//
			// TableLayoutPanel1
			//
			this.TableLayoutPanel1.ColumnCount = 2;
			this.TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
			this.TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
			this.TableLayoutPanel1.Controls.Add(this.Label1, 0, 0);
			this.TableLayoutPanel1.Controls.Add(this.Combo1, 1, 0);
			this.TableLayoutPanel1.Dock = DockStyle.Fill;
			this.TableLayoutPanel1.Location = new Point(0, 0);
			this.TableLayoutPanel1.Name = "TableLayoutPanel1";
			this.TableLayoutPanel1.RowCount = 1;
			this.TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
			this.TableLayoutPanel1.Size = new Size(519, 48);
			this.TableLayoutPanel1.TabIndex = 3;
			//
			// fldComboField
			//
			this.Controls.Add(this.TableLayoutPanel1);
			this.Name = "fldComboField";
			this.Size = new Size(519, 48);
			this.TableLayoutPanel1.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		#endregion
	}
}
