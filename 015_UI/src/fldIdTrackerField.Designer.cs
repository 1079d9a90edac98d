using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
namespace UI
{
	 [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]internal class fldIdTrackerField : fldComboField
	{
		private IContainer components;

		public fldIdTrackerField() : base()
		{
			InitializeComponent();
		}
		
		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing)
				{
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
			components = new Container();
		}

		[DefaultValue(false)]public bool Editable
		{
			get
			{
				return Combo1.DropDownStyle == ComboBoxStyle.DropDown;
			}
			set
			{
				Combo1.DropDownStyle = value ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
			}
		}

		protected override void OnComboEnter()
		{
			if (DesignMode)
			{
				return;
			}

			string value = modProjectGlobals.TransformerInterface.GetValueByUIID(ID, GetRecordNr()).ToString();
			UpdateComboItems(value);
		}

		protected virtual Types.ComboItems GetComboItems()
		{
			Types.ComboItems result = new Types.ComboItems();
			if (modProjectGlobals.TransformerInterface.GetComboItemsByUIID(ID, GetRecordNr(), ref result))
				return result;
			else
				return null; // No combo items returned from transformer
		}

		private string _noneString = TerminalSupportSoftwareResources.Properties.Resources.Info_None;
		private string ReplaceNullWithNone(string input)
		{
			return string.IsNullOrEmpty(input) ? _noneString : input;
		}

		private void UpdateComboItems(string value)
		{
			Types.ComboItems items = GetComboItems();
			if (items != null)
			{
				if (!items.ContainsKey(value))
				{
					items.Insert(0, value, value);
				}
				SetComboItems(items, value);
			}
		}

		private void SetComboItems(Types.ComboItems items, string value)
		{
			Types.ComboItems items2 = new Types.ComboItems();
			items2.AddRange(items.Select(kv => new KeyValuePair<string, string>(kv.Key, ReplaceNullWithNone(kv.Value))));
			DataSource = items2;
			
			if (!XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(value))
				this.Combo1.SelectedValue = value;
		}

		public override void SetValue(object newValue)
		{
			string newValueString = newValue.ToString();
			// If the user has the combo currently focused, update the items without making any selection changes.
			if(Combo1.Focused)
			{
				UpdateComboItems(newValueString);
				return;
			}

			Types.ComboItems comboItems = new Types.ComboItems();

			Types.ComboItems comboBoxItems = GetComboItems();
			if (comboBoxItems != null && comboBoxItems.ContainsKey(newValueString))
				comboItems.Insert(0, newValueString, comboBoxItems.GetValue(newValueString));
			else
				comboItems.Insert(0, newValueString, newValueString);

			SetComboItems(comboItems, newValueString);
		}
	}
}
