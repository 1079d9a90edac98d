/*
 * Shows a captioned combo box whose value and item list come from the transformer interface,
 * looked up by the field's UI ID and record number. When the combo gains focus, the current value
 * and item list are fetched and loaded, with empty entries shown as the "none" resource text.
 * SetValue selects a matching item or adds a new one. Drop-down events set flags that decide, on
 * close, whether to restore the transformer's value or push typed text through SetValue. The
 * control also exports itself to XML and handles copy and paste.
 */
using System;
using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), ToolboxItem(true)]
	
	internal class fldIdTrackerFieldLegacy : fldFleetProBaseField, IComboField, Ifield, IXMLReportable
	{
		/// <summary>
		/// Backing delegate for SelectionChangeCommitted; Combo1_SelectionChangeCommitted fires it
		/// unless the main form is changing forms.
		/// </summary>
		private EventHandler<EventArgs> Handler_SelectionChangeCommitted;

		public event EventHandler<EventArgs> SelectionChangeCommitted { add { Handler_SelectionChangeCommitted += value; } remove { Handler_SelectionChangeCommitted -= value; } }

		/// <summary>
		/// Set by SetEnabled, SetDisabled and SetInvisible; GetVisible returns this flag, not the
		/// control's own Visible property.
		/// </summary>
		private bool _isVisible;
		private int _navigatorStream;

		/// <summary>
		/// Both flags are cleared when the list opens and set by the combo's index and text events,
		/// so on close they show only what changed while the list was open.
		/// </summary>
		private bool _selectionChanged;
		private bool _textChanged;
		private string _noneString;

		private IContainer components;
		private Label Label1;
		private Label Label2;
		internal TableLayoutPanel TableLayoutPanel1;
		public ComboBox Combo1;

		public fldIdTrackerFieldLegacy()
		{

			_noneString = TerminalSupportSoftwareResources.Properties.Resources.Info_None;

			// Handlers are attached after InitializeComponent because Label1 is created there;
			// Dispose detaches the same two handlers.
			InitializeComponent();
			Label1.MouseClick += ClickEventHandler;
			MouseClick += ClickEventHandler;
		}

		public override void SetUIWidth(int uiWidth)
		{
			Combo1.MaxLength = uiWidth;
		}

		private void Combo1_DropDown(object sender, EventArgs e)
		{
			// This code manages to avoid displaying (and closing) the combo items when the field is disabled.
			if (FieldExtensions.SuppressDropDownIfDisabled(Combo1))
				return;

			_selectionChanged = false;
			_textChanged = false;
		}

		private void Combo1_SelectionChanged(object sender, EventArgs e)
		{
			_selectionChanged = true;
		}

		private void Combo1_TextChanged(object sender, EventArgs e)
		{
			_textChanged = true;
		}

		/// <summary>
		/// Combo1_SelectionChangeCommitted clears _selectionChanged, so this branch runs only for
		/// an index change that was not committed. In that case the text is reset to the
		/// transformer's current value.
		/// </summary>
		private void Combo1_DropDownClosed(object sender, EventArgs e)
		{
			if (_selectionChanged)
			{
				string value = modProjectGlobals.TransformerInterface.GetValueByUIID(GetUIID(), GetRecordNr()).ToString();
				if (Combo1.Text != value)
				{
					Combo1.Text = value;
				}
			}
			else if (_textChanged)
			{
				// Text equal to the None resource is stored as an empty string.
				var val = Combo1.Text == TerminalSupportSoftwareResources.Properties.Resources.None ? string.Empty : Combo1.Text;
				SetValue(val);
				_textChanged = false;
			}
		}

		private void Combo1_SelectionChangeCommitted(object sender, EventArgs e)
		{
			if (!modProjectGlobals.frmMain.ChangingForms)
				Garteno.Utilities.EventFiringProxy.Fire(Handler_SelectionChangeCommitted, this, EventArgs.Empty);
			_selectionChanged = false;
		}

		[DefaultValue(false)]
		public bool Editable
		{
			get
			{
				return Combo1.DropDownStyle == ComboBoxStyle.DropDown; // Else assume = DropDownList.
			}
			set
			{
				Combo1.DropDownStyle = value ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
				// The style switch can leave text highlighted, so the selection length is reset to
				// zero.
				Combo1.SelectionLength = 0;
			}
		}

		protected override void OnDisplayUiid(object sender, Garteno.Utilities.EventArgs<string[]> eventArgs)
		{
			RaiseDisplayUiidEvent(sender, eventArgs);
		}

		public override eEditFlags GetEditOperations()
		{
			return eEditFlags.eCOPY | eEditFlags.ePASTE;
		}
		public override int GetNavigatorStream()
		{
			return _navigatorStream;
		}
		public override void Copy()
		{
			SmartClipboard.SetText(Combo1.Text);
		}
		public override void Cut()
		{
			SmartClipboard.SetText(Combo1.SelectedText);
		}
		/// <summary>
		/// Selects the first item whose text equals the clipboard text. If nothing matches, the
		/// selection stays as it was and no new item is added.
		/// </summary>
		public override void Paste()
		{
			int i = 0;
			string strText = Clipboard.GetText();
			for (i = 0; i <= Combo1.Items.Count - 1; i++)
			{
				if (strText == Combo1.Items[i].ToString())
				{
					Combo1.SelectedIndex = i;
					break;
				}
			}
		}

		/// <summary>
		/// True only while AddItems is replacing the list. GetComboItems and AddItems both return
		/// at once while it is set.
		/// </summary>
		private bool _reentranceAddItems; // This is a guard to prevent oddness in the UI caused by the reentrance from the transformer (when it calls AddItems)
		/// <summary>
		/// Reads the current value first, then loads the item list. An empty list leaves the
		/// existing combo items untouched. FindIndex on items gives the right combo index because
		/// AddItems loads values in the same order. For example, with items (a, Alpha) and (b,
		/// Beta) and current value Beta, index 1 is selected. A value missing from the list is
		/// inserted at index 0 by AddItem and selected there. An empty current value changes no
		/// selection.
		/// </summary>
		private void GetComboItems()
		{
			if (_reentranceAddItems)
				return; // A reentrant call to GetComboItems indicates that transformers are being updated while the combo gets updated.

			Types.ComboItems items = new Types.ComboItems();

			string currentValue = modProjectGlobals.TransformerInterface.GetValueByUIID(GetUIID(), GetRecordNr()).ToString();
			if (modProjectGlobals.TransformerInterface.GetComboItemsByUIID(GetUIID(), GetRecordNr(), ref items))
			{
				if (items != null && items.Count != 0)
					AddItems(items);
			}

			if (!string.IsNullOrEmpty(currentValue))
			{
				if (items == null || !items.ContainsValue(currentValue))
				{
					AddItem(currentValue);
					Combo1.SelectedIndex = Combo1.Items.IndexOf(currentValue);
				}
				else
				{
					Combo1.SelectedIndex = items.FindIndex(v => v.Value == currentValue);
				}
			}
		}

		public override bool GetVisible()
		{
			return _isVisible;
		}

		/// <summary>
		/// The combo stays visible but disabled, the caption turns gray and Label2 is shown. The
		/// field still counts as visible.
		/// </summary>
		public override void SetDisabled()
		{
			Combo1.Visible = true;
			Combo1.Enabled = false;

			Label1.Enabled = true;
			Label1.ForeColor = Color.Gray;
			Label1.Visible = true;

			_isVisible = true;
			Label2.Visible = true;
			TabStop = false;
			Combo1.BackColor = SystemColors.Control;
		}

		public override void SetFocus()
		{
			if (Combo1.Visible)
				Combo1.Focus();
		}

		public override void SetInvisible()
		{
			Label1.Visible = false;
			_isVisible = false;
			Label2.Visible = false;
			Combo1.Visible = false;
			Combo1.Enabled = false;
			TabStop = false;

			Label1.Enabled = false;
			Combo1.BackColor = SystemColors.Window;
		}

		private void Combo1_Enter(object sender, EventArgs e)
		{
			GetComboItems();
		}

		public override void SetEnabled()
		{
			Combo1.Enabled = true;
			Combo1.Visible = true;

			Label1.Enabled = true;
			Label1.Visible = true;
			Label1.ForeColor = SystemColors.WindowText;

			_isVisible = true;
			Label2.Visible = false;
			TabStop = true;
			Combo1.BackColor = SystemColors.Window;
			GetUIIDNotFound = false;
		}

		public override bool GetEnabled()
		{
			return Combo1.Enabled;
		}

		/// <summary>
		/// The selected item's text is preferred over Text. The Info_None text maps back to an
		/// empty string, using an exact binary comparison. For example, if the selected item is the
		/// none text, the method returns "".
		/// </summary>
		public override object GetValue()
		{

			string currentValue = Combo1.Text;

			// 20080808 : Do not use Text for index check, as text can get out of
			//            sync when combo closes by losing curser, can be forced to
			//            manually adjust Text setting properly.
			if (Combo1.SelectedIndex != -1)
				currentValue = Combo1.Items[Combo1.SelectedIndex].ToString();


			if (Strings.StrComp(currentValue, TerminalSupportSoftwareResources.Properties.Resources.Info_None, Microsoft.VisualBasic.CompareMethod.Binary) == 0)
				currentValue = string.Empty;

			return currentValue;
		}
		public override string GetTextValue()
		{
			return Combo1.Text;
		}

		public override void SetName(string newName)
		{
			Caption = newName;
			Label2.Text = newName;
		}

		public override void SetValue(object newValue)
		{
			int itemnr = 0;
			string strKey = string.Empty;

			// Empty values become the none text, so they match the item that AddItems and AddItem
			// create for empty entries.
			if (newValue != null && string.IsNullOrEmpty(newValue.ToString()))	
				newValue = TerminalSupportSoftwareResources.Properties.Resources.Info_None;
			
            string dbValueString = newValue.ToString();

			Garteno.Utilities.ControlExtensions.InvokeIfRequired(this, () =>
			{
				bool bFound = false;

				// The literal value "Undefined" leaves the items and selection unchanged.
				if (dbValueString != "Undefined")
				{
					for (itemnr = 0; itemnr <= Combo1.Items.Count - 1; itemnr++)
					{
						if (Combo1.Items[itemnr].ToString() == dbValueString)
						{
							Combo1.SelectedIndex = itemnr;
							bFound = true;
							break;
						}
					}

					// If no item matches, the value is appended and selected. For example, with
					// items A and B, SetValue("C") gives A, B, C and selects index 2.
					if (!bFound)
					{
						strKey = dbValueString;
						Combo1.Items.Add(strKey);
						Combo1.SelectedIndex = Combo1.Items.Count - 1;
					}
				}

			});
		}
		public override void UIIDNotFound()
		{
			base.UIIDNotFound();
			// Both labels get a strikeout font only when running from the IDE and the navigator
			// stream is 0. The non-short-circuit & evaluates both operands.
			if (XpaCore.CommonGlobals.IsExecutingFromIDE()
			    & NavigatorStream == 0)
			{
				// Set label to strikethrough font
				Label1.Font = new Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout);
			}

			if (XpaCore.CommonGlobals.IsExecutingFromIDE()
			    & NavigatorStream == 0)
			{
				Label2.Font = new Font(Label2.Font.FontFamily, Label2.Font.Size, FontStyle.Strikeout);
			}
		}
		/// <summary>
		/// Replaces the whole list with the items' values (keys are not shown), with empty values
		/// shown as the none text. The reentrance flag is reset in finally, so an exception cannot
		/// leave it stuck.
		/// </summary>
		public void AddItems(Types.ComboItems items)
		{
			if (_reentranceAddItems)
			{
				return;
			}
			_reentranceAddItems = true;

			try
			{

				// No exeptions until complete ToArray() below, ensure flag resets always
				if (Combo1.Items.Count > 0)
					Combo1.Items.Clear();
				Combo1.Items.AddRange(items.Select(item => { return String.IsNullOrEmpty(item.Value) ? _noneString : item.Value; }).ToArray());
			}
			finally
			{
				_reentranceAddItems = false;
			}
		}

		/// <summary>
		/// Inserts at the top only if the combo does not already hold the text, so repeated calls
		/// add no duplicates. An empty item becomes the none text.
		/// </summary>
		public void AddItem(string item)
		{
			if (string.IsNullOrEmpty(item)) // Not supposed to happen (anywhere but here).
			{
				item = _noneString;
			}

			// Entries are inserted at index 0, unless the combo already holds them.
			if (!Combo1.Items.Contains(item))
				Combo1.Items.Insert(0, item);
		}

		public override string Caption
		{
			get { return Label1.Text; }
			set { Label1.Text = value; }
		}

		public int NavigatorStream
		{
			get { return _navigatorStream; }
			set
			{
				_navigatorStream = value;
				// In the designer, a nonzero stream turns the caption blue.
				if (DesignMode && _navigatorStream != 0)
				{
					Label1.ForeColor = Color.Blue;
				}
			}
		}

		/// <summary>
		/// The label column's share of the width as a fraction. The combo column gets the rest. For
		/// example, 0.3 gives 30% and 70%.
		/// </summary>
		public double LabelWidthFactor
		{
			get { return TableLayoutPanel1.ColumnStyles[0].Width / 100f; }
			set
			{
				TableLayoutPanel1.ColumnStyles[0].Width = System.Convert.ToSingle(value*100);
				TableLayoutPanel1.ColumnStyles[1].Width = 100f - TableLayoutPanel1.ColumnStyles[0].Width;
			}
		}

		public bool Enabled
		{
			get { return Combo1.Enabled; }
			set { Combo1.Enabled = value; }
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool ProcessChildren
		{
			get { return false; }
		}

		/// <summary>
		/// Writes a combobox element only when the stream matches this field's NavigatorStream. Its
		/// label and value children hold the visible caption and combo text. Otherwise it returns
		/// null and appends nothing.
		/// </summary>
		public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint)
		{
			if (currentNavigatorStream == NavigatorStream)
			{
				XmlNode fieldNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "combobox", string.Empty);

				AddTabIndexAttribute(fieldNode);

				AddEnabledAttribute(fieldNode);

				XmlNode label = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", string.Empty);
				XmlNode value = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "value", string.Empty);

				label.InnerText = Label1.Text;
				value.InnerText = Combo1.Text;

				fieldNode.AppendChild(label);
				fieldNode.AppendChild(value);

				parentNode.AppendChild(fieldNode);

				return fieldNode;
			}
			return null;
		}

		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing)
				{
					// Detaches the click handlers added in the constructor.
					Label1.MouseClick -= ClickEventHandler;
					MouseClick -= ClickEventHandler;
					if (components != null)
						components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			Combo1 = new ComboBox();
			Label1 = new Label();
			Label2 = new Label();
			TableLayoutPanel1 = new TableLayoutPanel();
			TableLayoutPanel1.SuspendLayout();
			SuspendLayout();
			// 
			// Combo1
			// 
			Combo1.Anchor = AnchorStyles.Left | AnchorStyles.Right;
			Combo1.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
			Combo1.AutoCompleteSource = AutoCompleteSource.ListItems;
			Combo1.DropDownStyle = ComboBoxStyle.DropDownList;
			Combo1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
			Combo1.Location = new Point(194, 33);
			Combo1.Name = "Combo1";
			Combo1.Size = new Size(185, 21);
			Combo1.TabIndex = 1;
			Combo1.DropDown += Combo1_DropDown;
			Combo1.SelectedIndexChanged += Combo1_SelectionChanged;
			Combo1.TextChanged += Combo1_TextChanged;
			Combo1.DropDownClosed += Combo1_DropDownClosed;
			Combo1.SelectionChangeCommitted += Combo1_SelectionChangeCommitted;
			Combo1.Enter += Combo1_Enter;
			// 
			// Label1
			// 
			Label1.BackColor = SystemColors.Control;
			Label1.Dock = DockStyle.Fill;
			Label1.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
			Label1.Location = new Point(3, 0);
			Label1.Name = "Label1";
			Label1.Size = new Size(185, 88);
			Label1.TabIndex = 0;
			Label1.Text = "Field";
			Label1.TextAlign = ContentAlignment.MiddleRight;
			// 
			// Label2
			// 
			Label2.BackColor = SystemColors.Control;
			Label2.Font = new Font("Microsoft Sans Serif", 8f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
			Label2.ForeColor = SystemColors.ControlLightLight;
			Label2.Location = new Point(8, 16);
			Label2.Name = "Label2";
			Label2.Size = new Size(33, 17);
			Label2.TabIndex = 2;
			Label2.Text = "Label2";
			Label2.TextAlign = ContentAlignment.TopRight;
			Label2.Visible = false;
			// 
			// TableLayoutPanel1
			// 
			TableLayoutPanel1.ColumnCount = 2;
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
			TableLayoutPanel1.Controls.Add(Label1, 0, 0);
			TableLayoutPanel1.Controls.Add(Combo1, 1, 0);
			TableLayoutPanel1.Dock = DockStyle.Fill;
			TableLayoutPanel1.Location = new Point(0, 0);
			TableLayoutPanel1.Name = "TableLayoutPanel1";
			TableLayoutPanel1.RowCount = 1;
			TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
			TableLayoutPanel1.Size = new Size(382, 88);
			TableLayoutPanel1.TabIndex = 3;
			// 
			// fldIdTrackerFieldLegacy
			// 
			Controls.Add(TableLayoutPanel1);
			Controls.Add(Label2);
			Name = "fldIdTrackerFieldLegacy";
			Size = new Size(382, 88);
			TableLayoutPanel1.ResumeLayout(false);
			ResumeLayout(false);
		}
	}
}
