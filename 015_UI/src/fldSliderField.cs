using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Xml;
using Garteno.Utilities;
using Types;
using Garteno.VoiceAnnunciation;
using XpaCore;

namespace UI
{
	/// <summary>
	/// 	This class provides the code for the business UI of a slider field.
	/// 	</summary>
	[ToolboxItem(true)]
	internal class fldSliderField : fldBaseField, IXMLReportable
	{
		private const int SLIDER_STEP = 10;

		private int _navigatorStream;
		private bool _isVisible;
		private double _safetyMargin;
		private bool _safetyOverrideEnabled;
		private bool _largeStepOverrideEnabled;

		private bool _mouseIsDown;

		private IContainer components;
		internal ToolTip ToolTip1;
		internal TableLayoutPanel TableLayoutPanel1;
		private TextBox Text1;
		private Button cmdUp;
		private TrackBar Slider1;
		private Button cmdDown;

		public fldSliderField()
		{
			InitializeComponent();

			//Setup the key down handlers
			KeyDown += KeyPressHandler;
			cmdUp.KeyDown += KeyPressHandler;
			Slider1.KeyDown += KeyPressHandler;
			cmdDown.KeyDown += KeyPressHandler;

			//Setup the defaults
			_safetyMargin = 0.9;
		}

		#region Public properties

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public int NavigatorStream
		{
			get { return _navigatorStream; }
			set { _navigatorStream = value; }
		}

		/// <summary>Retrieve the field's text property</summary>
		/// <value>The field's text</value>
		public string Text
		{
			get { return Text1.Text; }
			set { Text1.Text = value; }
		}

		/// <summary>Sets the minimum value for the slider</summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public int Min
		{
			set { Slider1.Minimum = value; }
		}

		/// <summary>Sets the maximum value for the slider</summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public int Max
		{
			set { Slider1.Maximum = value; }
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public int Step
		{
			set
			{
				// Stepping is fixed at one per button press; other values are rejected so callers
				// do not assume a custom step.
				if (value != 1)
				{
					throw new NotSupportedException("The step property is not supported on sliders.");
				}
			}
		}

		/// <summary>The margin that signifies the boundary beyond which the step cannot be reduced</summary>
		/// <value>The margin is a decimal.</value>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public double SafetyMargin
		{
			get { return _safetyMargin; }
			set
			{
				_safetyMargin = value;
				// Clamped to 0 through 1 because it is compared against a fraction of the maximum.
				if (_safetyMargin > 1)
				{
					_safetyMargin = 1;
				}
				else if (_safetyMargin < 0)
				{
					_safetyMargin = 0;
				}
				UpdateTextboxVisualState();
			}
		}

		public string SafetyMarginParameter
		{
			get; 
			set;
		}

		/// <summary>
		/// Strictly greater than the margin; a value exactly on the margin is still treated as
		/// inside the safe band.
		/// </summary>
		private bool IsPastSafetyMargin()
		{
			// Ratio of value to maximum, not to the range, so a non-zero minimum shifts the
			// threshold. Example: value 91, max 100, margin 0.9 gives 0.91, which is past it. A
			// maximum of zero divides to NaN or infinity.
			return (double)Slider1.Value/Slider1.Maximum > SafetyMargin;
		}

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public bool ProcessChildren
		{
			get { return false; }
		}

		#endregion

		#region Events

		private void KeyDownKeyUpHandler(object sender, KeyEventArgs e)
		{
			// Shift and Control state is refreshed on every key down and up on the inner controls,
			// so the overrides last only while the modifier is held.
			_safetyOverrideEnabled = e.Shift;
			_largeStepOverrideEnabled = e.Control;
		}

		/// <summary>
		/// Pass on events from the keyboard if required.
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void KeyPressHandler(object sender, KeyEventArgs e)
		{
			Control control = (Control) sender;
			if (e.KeyCode == Keys.Up)
			{
				//Send focus to the previous field
				Control newFocusControl = GetNextSlider(control, false);
				newFocusControl.Focus();
				e.Handled = true;
			}
			else if (e.KeyCode == Keys.Down)
			{
				//Send focus to the next field
				Control newFocusControl = GetNextSlider(control, true);
				newFocusControl.Focus();
				e.Handled = true;
			}
		}

		/// <summary>
		/// Retrieve the next slider control in the parent frame.
		/// </summary>
		/// <param name="currentControl"></param>
		/// <returns></returns>
		private Control GetNextSlider(Control currentControl, bool forward)
		{
			// Both lookups walk up from the key's sender, which may be an inner button or the
			// track bar rather than this field.
			Control startSlider = GetParentOfType<fldSliderField>(currentControl);
			Control frame = GetParentOfType<fldFrame>(currentControl);
			if (frame != null && startSlider != null)
			{
				Control nextControl = frame.GetNextControl(currentControl, forward);
				// Skips non-slider controls and also the starting slider itself, so focus moves to
				// a different slider field; a null result ends the search.
				while ((nextControl != null && !(nextControl is fldSliderField)) || ReferenceEquals(nextControl, startSlider))
				{
					nextControl = frame.GetNextControl(nextControl, forward);
				}
				// No other slider in that direction leaves focus where it was instead of wrapping.
				if (nextControl == null)
				{
					return currentControl;
				}
				return nextControl;
			}
			return currentControl;
		}

		/// <summary>
		/// Find the first parent of the current control that is the type of T and return it.
		/// </summary>
		/// <typeparam name="T"></typeparam>
		/// <param name="currentControl"></param>
		/// <returns></returns>
		private Control GetParentOfType<T>(Control currentControl)
		{
			// The control itself counts as a match, so a call made from the field returns the
			// field.
			if (currentControl is T)
			{
				return currentControl;
			}
			Control parent = currentControl.Parent;
			while (parent != null && !(parent is T))
			{
				parent = parent.Parent;
			}
			if (parent == null)
			{
				return null;
			}
			return parent;
		}

		/// <summary>Increments the Slider Integer</summary>
		/// <param name="sender">Standard Sender object</param>
		/// <param name="e">Standard EventArgs object</param>
		private void cmdUp_Click(object sender, EventArgs e)
		{
			if (Slider1.Value < Slider1.Maximum)
			{
				Slider1.Value = Slider1.Value + 1;
			}

			// Focus returns to the slider so arrow and modifier keys keep reaching its handlers.
			Slider1.Focus();
		}

		/// <summary>Decrements the Slider Integer</summary>
		/// <param name="sender">Standard Sender object</param>
		/// <param name="e">Standard EventArgs object</param>
		private void cmdDown_Click(object sender, EventArgs e)
		{
			if (Slider1.Value > Slider1.Minimum)
			{
				Slider1.Value = Slider1.Value - 1;
			}

			Slider1.Focus();
		}

		/// <summary>Handle the change in value on the slider - connect to textbox, validate and trigger entry routine</summary>
		/// <param name="sender">Standard Sender object</param>
		/// <param name="e">Standard EventArgs object</param>
		private void Slider1_ValueChanged(object sender, EventArgs e)
		{
			// If the mouse is down then exit - this is to smooth out the slider so it repsonds better and faster
			// to initial changes before sending change evens etc.
			if (_mouseIsDown)
				return;
			
			// Get the value currently shown in the textbox
			int oldValue = Convert.ToInt32(Text);

			// The slider has already moved when this runs, so the text box still holds the
			// previous value; comparing it to the new position blocks only upward or unchanged
			// moves past the margin, while downward moves go through.
			if (IsPastSafetyMargin() && !_safetyOverrideEnabled && Convert.ToInt32(Text) <= Convert.ToInt32(Slider1.Value))
			{
				// If past the safety band without the override, set the value back to the old value to restrict
				// upward movement in the region. Movement downwards is still allowed.
				Slider1.Value = oldValue;
				return;
			}

			// The large step is measured from the value in the text box rather than from where the
			// slider landed, so a one-unit key press becomes a ten-unit move, clamped to the
			// slider range. Example: old 40, max 100 gives 50.
			if (_largeStepOverrideEnabled)
			{
				// Past the safety margin the large step is skipped so a ten-unit jump cannot carry
				// the value further into the red band.
				if (!IsPastSafetyMargin())
				{
					//Move by a larger step if the large step override is selected.
					if (Slider1.Value > oldValue)
					{
						Slider1.Value = Math.Min(oldValue + SLIDER_STEP, Slider1.Maximum);
					}
					else if (Slider1.Value < oldValue)
					{
						Slider1.Value = Math.Max(oldValue - SLIDER_STEP, Slider1.Minimum);
					}
				}
			}


			// Continue with normal changes 
			UpdateTextboxVisualState();

			// OnChange fires only when the shown value really differs, so the re-entrant calls
			// caused by resetting Slider1.Value do not raise duplicate changes.
			if (Convert.ToInt32(Text) != Slider1.Value)
			{
				Text = Slider1.Value.ToString();
				ToolTip1.SetToolTip(this, Text);
				OnChange();
			}
		}

		/// <summary>
		/// Update the color of the textbox.
		/// </summary>
		private void UpdateTextboxVisualState()
		{
			Text1.ForeColor = DefaultForeColor;
			if (IsPastSafetyMargin() && Slider1.Enabled)
			{
				Text1.ForeColor = Color.White;
				Text1.BackColor = Color.Red;
			}
			else
			{
				Text1.BackColor = SystemColors.Control;
			}
		}

		#endregion

		#region IFormControl methods

		public override void Copy()
		{
			SmartClipboard.SetText(Text1.Text);
		}

		public override void Cut()
		{
			Copy();
		}

		public override eEditFlags GetEditOperations()
		{
			return eEditFlags.eNONE;
		}

		/// <summary>Gets whether this control is enabled at this time</summary>
		/// <returns>Boolean - True if this control is enabled</returns>
		public override bool GetEnabled()
		{
			return Slider1.Enabled;
		}

		/// <summary>Return the navigator stream that this field is on</summary>
		/// <returns>Integer - the navigator stream that this field is on</returns>
		public override int GetNavigatorStream()
		{
			return _navigatorStream;
		}

		/// <summary>Return the field value</summary>
		/// <returns>Object - the value of this field as a string</returns>
		public override object GetValue()
		{
			return Text;
		}

		/// <summary>Returns whether the field is visible</summary>
		/// <returns>Boolean - True if the control is visible</returns>
		public override bool GetVisible()
		{
			return _isVisible;
		}

		public override void Paste()
		{
			Text1.Text = Clipboard.GetText();
		}

		public override void SelectAll()
		{
			Text1.SelectAll();
		}

		/// <summary>Disable the textbox user-interface</summary>
		public override void SetDisabled()
		{
			// A disabled field is still shown, so it counts as visible.
			_isVisible = true;
			Text1.Visible = true;
			Text1.Enabled = false;
			Slider1.Visible = true;
			cmdUp.Visible = true;
			cmdDown.Visible = true;
			Slider1.Enabled = false;
			UpdateTextboxVisualState();
			cmdUp.Enabled = false;
			cmdDown.Enabled = false;

			TabStop = false;
		}

		/// <summary>Enable the textbox user-interface</summary>
		public override void SetEnabled()
		{
			Text1.Visible = true;
			Text1.Enabled = true;
			Slider1.Enabled = true;
			UpdateTextboxVisualState();
			Slider1.Visible = true;
			cmdDown.Enabled = true;
			cmdDown.Visible = true;
			cmdUp.Enabled = true;
			cmdUp.Visible = true;
			_isVisible = true;

			TabStop = true;

			// Re-enabling clears the not-found flag inherited from the base field.
			GetUIIDNotFound = false;
		}

		/// <summary>Set the focus to the control</summary>
		public override void SetFocus()
		{
			if (Slider1.Visible)
			{
				Slider1.Focus();
			}
		}

		/// <summary>Hides the field</summary>
		public override void SetInvisible()
		{
			Text1.Visible = false;
			TabStop = false;
			Slider1.Visible = false;
			cmdDown.Visible = false;
			cmdUp.Visible = false;
			Text1.BackColor = SystemColors.Window;
			_isVisible = false;
		}

		/// <summary>Set the value of the field</summary>
		/// <param name="newValue">Object - The new value</param>
		public override void SetValue(object newValue)
		{
			if (CommonGlobals.IsNumeric(newValue))
			{
				// Text is set before the slider so the value-changed handler sees matching values
				// and raises no change.
				Text = newValue.ToString();
				Slider1.Value = Convert.ToInt32(newValue);
				UpdateTextboxVisualState();
			}
		}

		#endregion

		public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int navigatorStream, bool forcePrint)
		{
			//No support for these field types
			return parentNode;
		}

		private void Slider1_MouseDown(object sender, MouseEventArgs e)
		{
			_mouseIsDown = true;
		}

		private void Slider1_MouseUp(object sender, MouseEventArgs e)
		{
			_mouseIsDown = false;
			// Changes made while dragging were skipped, so the final position is processed once on
			// release.
			Slider1_ValueChanged(sender, e); // Get any end state changes after move..
		}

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

		private void InitializeComponent()
		{
			components = new Container();
			ToolTip1 = new ToolTip(components);
			TableLayoutPanel1 = new TableLayoutPanel();
			Text1 = new TextBox();
			cmdUp = new Button();
			Slider1 = new TrackBar();
			cmdDown = new Button();
			TableLayoutPanel1.SuspendLayout();
			((ISupportInitialize)Slider1).BeginInit();
			SuspendLayout();
			//
			// TableLayoutPanel1
			//
			TableLayoutPanel1.ColumnCount = 4;
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 27F));
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 27F));
			TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 79F));
			TableLayoutPanel1.Controls.Add(Text1, 3, 0);
			TableLayoutPanel1.Controls.Add(cmdUp, 2, 0);
			TableLayoutPanel1.Controls.Add(Slider1, 1, 0);
			TableLayoutPanel1.Controls.Add(cmdDown, 0, 0);
			TableLayoutPanel1.Dock = DockStyle.Fill;
			TableLayoutPanel1.Location = new Point(0, 0);
			TableLayoutPanel1.Name = "TableLayoutPanel1";
			TableLayoutPanel1.RowCount = 1;
			TableLayoutPanel1.RowStyles.Add(new RowStyle());
			TableLayoutPanel1.Size = new Size(328, 36);
			TableLayoutPanel1.TabIndex = 0;
			//
			// Text1
			//
			Text1.Dock = DockStyle.Fill;
			Text1.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, 0);
			Text1.Location = new Point(252, 3);
			Text1.Name = "Text1";
			Text1.ReadOnly = true;
			Text1.Size = new Size(73, 20);
			Text1.TabIndex = 3;
			Text1.TabStop = false;
			//
			// cmdUp
			//
			cmdUp.BackColor = SystemColors.Control;
			cmdUp.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, 0);
			cmdUp.Location = new Point(225, 3);
			cmdUp.Name = "cmdUp";
			cmdUp.Size = new Size(21, 21);
			cmdUp.TabIndex = 2;
			cmdUp.TabStop = false;
			cmdUp.Text = ">";
			cmdUp.UseVisualStyleBackColor = true;
			cmdUp.KeyDown += KeyDownKeyUpHandler;
			cmdUp.KeyUp += KeyDownKeyUpHandler;
			cmdUp.Click += cmdUp_Click;
			//
			// Slider1
			//
			Slider1.Dock = DockStyle.Fill;
			Slider1.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, 0);
			Slider1.LargeChange = SLIDER_STEP;
			Slider1.Location = new Point(30, 3);
			Slider1.Maximum = 1;
			Slider1.Name = "Slider1";
			Slider1.Size = new Size(189, 45);
			Slider1.TabIndex = 1;
			Slider1.TickStyle = TickStyle.None;
			Slider1.KeyDown += KeyDownKeyUpHandler;
			Slider1.KeyUp += KeyDownKeyUpHandler;
			Slider1.ValueChanged += Slider1_ValueChanged;
			Slider1.MouseDown += Slider1_MouseDown;
			Slider1.MouseUp += Slider1_MouseUp;
			//
			// cmdDown
			//
			cmdDown.BackColor = SystemColors.Control;
			cmdDown.Font = new Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, 0);
			cmdDown.Location = new Point(3, 3);
			cmdDown.Name = "cmdDown";
			cmdDown.Size = new Size(21, 21);
			cmdDown.TabIndex = 0;
			cmdDown.TabStop = false;
			cmdDown.Text = "<";
			cmdDown.UseVisualStyleBackColor = true;
			cmdDown.KeyDown += KeyDownKeyUpHandler;
			cmdDown.KeyUp += KeyDownKeyUpHandler;
			cmdDown.Click += cmdDown_Click;
			//
			// fldSliderField
			//
			Controls.Add(TableLayoutPanel1);
			Name = "fldSliderField";
			Size = new Size(328, 36);
			TableLayoutPanel1.ResumeLayout(false);
			TableLayoutPanel1.PerformLayout();
			((ISupportInitialize)Slider1).EndInit();
			ResumeLayout(false);
		}
	}
}
