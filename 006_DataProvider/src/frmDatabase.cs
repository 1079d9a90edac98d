/*
 * Shows a provider's database in a window for viewing and editing. The user picks a device type,
 * then one of its partitions, then an item, and two grids show that item's field layout and its
 * record values. Form_Load fills the three combo boxes and the grids once, in that order, and only
 * then hooks their SelectedIndexChanged events. After that, a device change refills the
 * partitions, which refills the items, which rebuilds the grids. Grid cells map to provider
 * vectors by position: column n is the n-th non-derived field, and grid row r is vector element r
 * + 1.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using ComVectorLib1;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using Cursors = System.Windows.Forms.Cursors;

namespace DataProvider
{
	partial class frmDatabase
	{
		/// <summary>
		/// Splits edited list cells. It must match the ',' that GetItemData joins list values with,
		/// so that a shown list can be edited and parsed back.
		/// </summary>
		private const char ELEM_SEPARATOR = ',';

		#region "Fields"

		/// <summary>
		/// Set to true only by the Program button, just before the dialog closes with OK.
		/// </summary>
		public bool ReopenAfterClose = false;
		private Types.Iprovider _provider;
		#endregion

		#region "Constructors"

		public frmDatabase(Types.Iprovider provider)
		{
			this.InitializeComponent();
			_provider = provider;
			Load += this.Form_Load;
		}
		#endregion

		#region "Methods"

		#region "GetPartitionDescription"

		/// <summary>
		/// Gives the device combo its text for a partition. Only Body and Head get text; any other
		/// device type gets null, and FillDeviceComboBox skips null, so that type is never listed.
		/// </summary>
		private string GetDeviceDescription(Types.IdbPartition p)
		{
			if (p == null)
				return null;
			switch ((DataProvider.DeviceType) p.DeviceType)
			{
				case DataProvider.DeviceType.Body:
					return Resources.DatabaseForm_Body;
				case DataProvider.DeviceType.Head:
					return Resources.DatabaseForm_Head;
				default:
					return null;
			}
		}

		/// <summary>
		/// The text depends on both codes. Body partitions 0, 1 and 2 and Head partition 0 have
		/// names; every other pair returns null and stays out of the partition combo.
		/// </summary>
		private string GetPartitionDescription(Types.IdbPartition p, int deviceTypeCode)
		{
			if (p == null)
				return null;
			switch ((DataProvider.DeviceType) deviceTypeCode)
			{
				case DataProvider.DeviceType.Body:
					switch (p.PartitionNumber)
					{
						case 0:
							return Resources.DatabaseForm_Calibration;
						case 1:
							return Resources.DatabaseForm_MainTorsoDB;
						case 2:
							return Resources.DatabaseForm_ControlHeadDB;
					}
					break;
				case DataProvider.DeviceType.Head:
					if (p.PartitionNumber == 0)
						return Resources.DatabaseForm_ControlHeadDB;
					break;
			}
			return null;
		}
		#endregion

		#region "FillComboBoxe"

		/// <summary>
		/// Builds one entry per distinct (description, device type) pair, sorted by text. For
		/// example, three Body partitions give a single Body entry.
		/// </summary>
		private void FillDeviceComboBox()
		{
			List<ComboBoxItem> cboItems = new List<ComboBoxItem>();
			// Cleared before the early return, so a provider with no partition collection leaves
			// the device combo empty.
			cboDevice.DataSource = null;
			if (_provider.colPartitions == null)
				return;
			foreach (Types.IdbPartition p in _provider.colPartitions)
			{
				string desc = GetDeviceDescription(p );
				int deviceType = p.DeviceType;
				// The duplicate check compares both text and value. Empty descriptions are
				// filtered here because the ComboBoxItem constructor throws on empty text.
				if (!string.IsNullOrEmpty(desc) && cboItems.FirstOrDefault(delegate(ComboBoxItem n) { return n.Text == desc & n.Value == deviceType; }) == null)
					cboItems.Add(new ComboBoxItem(desc, deviceType));
			}
			cboItems.Sort(new ComboBoxItemComparer());
			cboDevice.DataSource = cboItems;
		}

		/// <summary>
		/// Lists the named partitions of the selected device type, one entry per distinct
		/// (description, partition number), sorted by description text rather than by number.
		/// </summary>
		private void FillPartitionComboBox(object sender, System.EventArgs e)
		{
			List<ComboBoxItem> newPartitions = new List<ComboBoxItem>();
			cboPartition.DataSource = null;
			// The device list is read only when it has entries, so an empty device list leaves
			// the partition list empty.
			int deviceType = cboDevice.Items.Count > 0 ? ((ComboBoxItem) cboDevice.Items[cboDevice.SelectedIndex]).Value : 0;
			if (cboDevice.Items.Count > 0 && _provider.colPartitions != null)
			{
				foreach (Types.IdbPartition p in _provider.colPartitions)
				{
					if (p.DeviceType == deviceType)
					{
						string desc = GetPartitionDescription(p, deviceType);
						int partitionNumber = p.PartitionNumber;
						if (!string.IsNullOrEmpty(desc) && newPartitions.FirstOrDefault(delegate(ComboBoxItem n)
							                                                              {
								                                                              return ((n.Text == desc) &
								                                                                      (n.Value
								                                                                       == partitionNumber));
							                                                              }) == null)
							newPartitions.Add(new ComboBoxItem(desc, partitionNumber));
					}
				}
			}
			newPartitions.Sort(new ComboBoxItemComparer());
			cboPartition.DataSource = newPartitions;
		}

		/// <summary>
		/// Lists the non-derived items of the selected partition, sorted numerically by item ID so
		/// that 10 follows 9. The data source is not cleared first; when the partition lookup
		/// returns null, the method returns and cboItem keeps its previous list.
		/// </summary>
		private void FillItemComboBox(object sender, System.EventArgs e)
		{
			List<ComboBoxItem> newItems = new List<ComboBoxItem>();

			if (cboPartition.Items.Count > 0)
			{
				// Before any selection exists, SelectedIndex is -1, so the first partition entry
				// stands in.
				var partitionIndex = cboPartition.SelectedIndex;
				if (partitionIndex == -1)
					partitionIndex = 0;
				Types.IdbPartition p =
					_provider.colPartitions[((ComboBoxItem) cboDevice.Items[cboDevice.SelectedIndex]).Value,
					                        ((ComboBoxItem) cboPartition.Items[partitionIndex]).Value];
				if (p == null)
					return;

				foreach (Types.IdbItem i in p.Items)
				{
					if (!i.Derived)
						newItems.Add(new ComboBoxItem(string.Format("{0,-3} : {1}", i.ItemID , i.FirmwareId ), i.ItemID));
				}
			}

			newItems.Sort(new ComboBoxItemValueComparer());
			cboItem.DataSource = newItems;
		}
		#endregion

		#region "Fill schema and data grids"

		/// <summary>
		/// Builds the field-layout table: one row per non-derived field, numbered 0, 1, 2… in field
		/// order. The same order numbers the data grid's columns.
		/// </summary>
		private System.Data.DataTable GetItemSchema(int deviceType, int partitionNumber)
		{
			var table = new System.Data.DataTable();
			table.Columns.Add(Resources.DatabaseForm_FieldNumber);
			table.Columns.Add(Resources.DatabaseForm_FieldNameID);
			table.Columns.Add(Resources.DatabaseForm_Bits);
			table.Columns.Add(Resources.DatabaseForm_MinElems);
			table.Columns.Add(Resources.DatabaseForm_MaxElems);
			// With no selection yet, the first entry of the item combo is used for the lookup
			// below.
			var itemIndex = cboItem.SelectedIndex;
			if (itemIndex == -1)
				itemIndex = 0;

			Types.IdbItem i = _provider.colPartitions[deviceType, partitionNumber].Items[((ComboBoxItem) cboItem.Items[itemIndex]).Value];

			if (i != null && i.Fields != null)
			{
				foreach (Types.IdbField f in i.Fields)
				{
					DataProvider.clsDbField fd = (DataProvider.clsDbField) f;
					if (!f.Derived)
					{
						// Only data-type codes 10 through 14 take minimum and maximum element
						// counts from the field; every other type shows 1 for both.
						table.Rows.Add(table.Rows.Count, f.FieldName, fd.mlngLength, (((int) f.DataType >= 10) & ((int) f.DataType <= 14)) ? fd.mlngMinElements : 1,
						               (((int) f.DataType >= 10) & ((int) f.DataType <= 14)) ? fd.mlngMaxElements : 1);
					}
				}
			}

			return table;
		}

		/// <summary>
		/// Builds the value table. Column 0, "#", is a read-only record number. Each schema row
		/// then adds one column, so data column n belongs to the n-th non-derived field, the same
		/// order CommitCurrentItemData walks.
		/// </summary>
		private System.Data.DataTable GetItemData(ref System.Data.DataTable schemaDataTable, int deviceType, int partitionNumber)
		{
			var table = new System.Data.DataTable();
			if ((schemaDataTable != null) && schemaDataTable.Columns.Contains(Resources.DatabaseForm_FieldNameID) &&
			    schemaDataTable.Columns.Contains(Resources.DatabaseForm_FieldNumber))
			{
				table.Columns.Add("#").ReadOnly = true;
				foreach (System.Data.DataRow nm in schemaDataTable.Rows)
				{
					//cheap way of making field names unique
					if (!nm[Resources.DatabaseForm_FieldNameID].Equals(DBNull.Value) & !nm[Resources.DatabaseForm_FieldNumber].Equals(DBNull.Value))
						table.Columns.Add(nm[Resources.DatabaseForm_FieldNumber] + ":" + nm[Resources.DatabaseForm_FieldNameID]);
				}
				// Without a selection, the first item is selected here. This makes cboItem's
				// selection agree with the item GetItemSchema chose when the index was -1.
				if (cboItem.SelectedItem == null)
				{
					cboItem.SelectedItem = cboItem.Items[0];
				}
				Types.IdbItem i = _provider.colPartitions[deviceType, partitionNumber].Items[((ComboBoxItem) cboItem.SelectedItem).Value];
				if ((i != null) && (i.Fields != null) && (i.Fields.Count > 0))
				{
					// Rows are created up front to the item's RecordCount, so every field can then
					// write row by row into the existing rows.
					while (table.Rows.Count < i.RecordCount)
					{
						var blank = table.NewRow();
						blank[0] = table.Rows.Count;
						table.Rows.Add(blank);
					}
					// Starts at 1 because column 0 is the record number. It advances only for
					// non-derived fields, keeping fields and columns in step.
					var sIndex = 1;
					foreach (Types.IdbField field in i.Fields)
					{
						if (!field.Derived)
						{
							DataProvider.clsDbField df = (DataProvider.clsDbField) field;
							for (var dataRowIndex = 0; dataRowIndex <= field.RecordCount - 1; dataRowIndex++)
							{
								var items = new System.Text.StringBuilder();
								switch (field.VectorType)
								{
									case VType.VTLong:
										// The provider vectors are read from index 1 while grid
										// rows start at 0, so grid row 0 shows element 1.
										table.Rows[dataRowIndex][sIndex] = df.mvlTemp[dataRowIndex + 1];
										break;
									case VType.VTString:
										table.Rows[dataRowIndex][sIndex] = df.mvsTemp[dataRowIndex + 1];
										break;
									case VType.VTNumList:
										for (var i2 = 0; i2 <= ((VLong) df.mvvlTemp[dataRowIndex + 1]).Count - 1; i2++)
											items.Append(((VLong) df.mvvlTemp[dataRowIndex + 1])[i2] + ",");
										// Each element is followed by a comma and the last one is
										// trimmed. For example, [3, 5] becomes "3,5,", then "3,5";
										// an empty list shows as "".
										table.Rows[dataRowIndex][sIndex] = items.ToString().TrimEnd(',');
										break;
									case VType.VTDoubleList:
										for (var i2 = 0; i2 <= ((VDouble) df.mvvdTemp[dataRowIndex + 1]).Count - 1; i2++)
											items.Append(((VDouble) df.mvvdTemp[dataRowIndex + 1])[i2] + ",");
										table.Rows[dataRowIndex][sIndex] = items.ToString().TrimEnd(',');
										break;
									case VType.VTDouble:
										table.Rows[dataRowIndex][sIndex] = df.mvdTemp[dataRowIndex + 1];
										break;
								}
							}
							sIndex += 1;
						}
					}
				}
			}
			return table;
		}

		/// <summary>
		/// Rebuilds both grids for the current selections. When there are no partitions or no
		/// items, both grids are emptied instead, because the lookups below would need at least one
		/// entry of each.
		/// </summary>
		private void FillSchemaAndDataGrids(object send, System.EventArgs e)
		{
			var deviceTypeIndex = cboDevice.SelectedIndex;
			if (deviceTypeIndex == -1)
				deviceTypeIndex = 0;
			if (cboPartition.Items.Count == 0 || cboItem.Items.Count == 0)
			{
				dgvItemDef.DataSource = null;
				dgvItemData.DataSource = null;
				return;
			}
			var partitionIndex = cboPartition.SelectedIndex;
			if (partitionIndex == -1)
				partitionIndex = 0;
			int deviceType = ((ComboBoxItem) cboDevice.Items[deviceTypeIndex]).Value;
			int partitionNumber = ((ComboBoxItem) cboPartition.Items[partitionIndex]).Value;
			// The schema is built first because GetItemData takes its column names from the schema
			// table.
			var schemaTable = GetItemSchema(deviceType, partitionNumber);
			dgvItemDef.DataSource = schemaTable;
			dgvItemData.DataSource = GetItemData(ref schemaTable, deviceType, partitionNumber);
		}
		#endregion

		private void cmdCancel_Click(object sender, System.EventArgs e)
		{
			_provider.Rollback ();
			DialogResult = DialogResult.Cancel;
		}

		private void cmdOK_Click(object sender, System.EventArgs e)
		{
			_provider.Commit ();
			DialogResult = DialogResult.OK;
		}

		private void cmdProgram_Click(object sender, System.EventArgs e)
		{
			try
			{
				Cursor = Cursors.WaitCursor;
				UserLog.LogInfo("Programming from database window.");

				Iinterrogation ir = null;
				string commPort = string.Empty;
				Types.IRadioInfo radioInfo = null;

				commPort = (modProjectGlobals.gobjMsg.GetSetting("CommPort"));
				if (string.IsNullOrEmpty(commPort))
				{
					// The cursor is reset before the message box, because the finally block runs
					// only after the box is dismissed.
					Cursor = Cursors.Default;
					MessageBox.Show(Resources.DatabaseForm_CommPortNotAvailable, Text,
					                MessageBoxButtons.OK, MessageBoxIcon.Stop);
					return ;
				}

				ir = new Interrogation((featureCode) => featureCode.ToString());
				ir.TransMessage = modProjectGlobals.gobjMsg;
				ir.StayConnected = true;
				ir.CommPort = commPort;
				radioInfo = ir.RequestInterrogateRadio(false, false);
				ir.StayConnected = false;
				if (radioInfo.InterrogationSuccessful)
				{
					Refresh();
					// Programming runs only after a successful interrogation. StayConnected was
					// set to true for the interrogation and turned off before this call.
					ir.RequestProgramRadio(_provider, _provider, new XpaCore.ProgrammingParameters(true, null));
					ir.ResetRadio(false);
				}

				// This is reached whether or not the interrogation succeeded. Setting DialogResult
				// closes the window with OK.
				ReopenAfterClose = true;
				DialogResult = DialogResult.OK;
			}
			finally
			{
				Cursor = Cursors.Default;
			}
		}

		private void _saveButton_Click(object sender, EventArgs e)
		{
			string filename = null;
			using (var dlg = new SaveFileDialog())
			{
				if (dlg.ShowDialog() != DialogResult.OK)
					return;
				filename = dlg.FileName;
			}
			// TierKey is split at its first dot. For example, for "A.B.C", tier1 is "A" and tier2
			// is "B.C".
			int separator = _provider.TierKey.IndexOf('.');
			string tier1 = this._provider.TierKey.Substring(0, separator);
			string tier2 = this._provider.TierKey.Substring(separator + 1);
			_provider.SaveFile(filename, tier1, tier2, "0", string.Empty, GetBandDescription(), string.Empty, string .Empty );
		}

		/// <summary>
		/// Reads value 1 of a band field and keeps the first two characters of its enum text. When
		/// the provider has item 43, the field is "Band_t9k_cal"; otherwise it is "Band_t9k". The
		/// enum text must be at least two characters long.
		/// </summary>
		private string GetBandDescription()
		{
			Types.IdbField band = null;
			if (_provider.Items.Exists(43))
				band = _provider.get_Field("Band_t9k_cal");
			else
				band = _provider.get_Field("Band_t9k");
			return band.GetEnumString(band.get_ValueLong(1)).Substring(0, 2);
		}

		private void Form_Load(object sender, System.EventArgs e)
		{
			// These fill calls run before the events below are hooked, so the chain runs exactly
			// once here instead of again for every data-source change.
			FillDeviceComboBox();
			FillPartitionComboBox(this, null);
			FillItemComboBox(this, null);
			FillSchemaAndDataGrids(this, null);
			cboDevice.SelectedIndexChanged += FillPartitionComboBox;
			cboPartition.SelectedIndexChanged += FillItemComboBox;
			cboItem.SelectedIndexChanged += FillSchemaAndDataGrids;
			// Every finished cell edit is written straight into the provider; OK commits and
			// Cancel rolls back those writes. A write's error goes to the program's handler of
			// unexpected errors from here: after a key's edit it would leave the window's message
			// loop, which then ends without enabling the windows below it again.
			dgvItemData.CellEndEdit += (editor, cell) =>
			{
				try
				{
					CommitCurrentItemData(editor, cell);
				}
				catch (Exception ex)
				{
					Application.OnThreadException(ex);
				}
			};
		}

		/// <summary>
		/// Writes the edited cell back to the provider. It walks the item's fields, counting only
		/// non-derived ones from 1, until the count equals the cell's column. The "#" column 0
		/// therefore never matches, and no field gets written for it.
		/// </summary>
		private void CommitCurrentItemData(object sender, DataGridViewCellEventArgs e)
		{
			DataGridViewCell currentCell = ((DataGridView) sender).CurrentCell;
			if (currentCell == null)
				return;
			int deviceType = ((ComboBoxItem) cboDevice.Items[cboDevice.SelectedIndex]).Value;
			int partitionNumber = ((ComboBoxItem) cboPartition.Items[cboPartition.SelectedIndex]).Value;
			var itemIndex = cboItem.SelectedIndex;
			if (itemIndex == -1)
				itemIndex = 0;
			// This item lookup matches the one GetItemSchema makes, so the field order agrees with
			// the grid's columns.
			Types.IdbItem i = _provider.colPartitions[deviceType, partitionNumber].Items[((ComboBoxItem) cboItem.Items[itemIndex]).Value];
			var currentFieldNumber = 1;
			foreach (Types.IdbField f in i.Fields)
			{
				if (!f.Derived)
				{
					if (currentFieldNumber == currentCell.ColumnIndex)
					{
						string itemValue = ((currentCell.Value != null ? currentCell.Value.ToString() : string.Empty));
						switch (f.VectorType)
						{
							case VType.VTLong:
								// Empty or non-numeric text is rejected: the cell is reset to the
								// field's default and nothing is stored.
								int newLong;
								if (!Int32.TryParse(itemValue, out newLong))
								{
									MessageBox.Show(string.Format(Resources.DatabaseForm_NonNumericValue, f.ItemID), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
									currentCell.Value = f.DefaultValueString;
									return;
								}
								// Grid rows start at 0 and provider elements at 1, so editing row
								// 0 writes element 1.
								f.set_ValueLong(currentCell.RowIndex + 1, newLong);
								break;
							case VType.VTString:
								f.set_ValueString(currentCell.RowIndex + 1, itemValue);
								break;
							case VType.VTNumList:
								// Every piece must parse, or the whole edit is rejected and
								// nothing is stored. For example, "1,,2" fails on the empty middle
								// piece, and an empty cell splits to one empty piece and fails
								// too.
								string[] commaSeparatedData = itemValue.Split(ELEM_SEPARATOR);
								var valueList = new VLong();
								valueList.Capacity = commaSeparatedData.Length;
								foreach (string listItem in commaSeparatedData)
								{
									int newItem = 0;
									if (Int32.TryParse(listItem, out newItem))
										valueList.Add(newItem);
									else
									{
										MessageBox.Show(string.Format(Resources.DatabaseForm_NonNumericValue, f.ItemID), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
										itemValue = f.DefaultValueString;
										currentCell.Value = itemValue;
										return;
									}
								}
								f.set_ValueNumList(currentCell.RowIndex + 1, valueList);
								break;
							case VType.VTDoubleList:
								string[] commaSeparatedData2 = itemValue.Split(ELEM_SEPARATOR);
								var valueList2 = new VDouble();
								valueList2.Capacity = commaSeparatedData2.Length;
								foreach (string listItem in commaSeparatedData2)
								{
									double newItem = 0;
									// Double.TryParse uses the current culture, so the decimal
									// separator follows the user's settings. A culture that writes
									// decimals with a comma cannot enter fractions here, because
									// the comma already splits the elements.
									if (Double.TryParse(listItem, out newItem))
										valueList2.Add(newItem);
									else
									{
										MessageBox.Show(string.Format(Resources.DatabaseForm_NonNumericValue, f.ItemID), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
										itemValue = f.DefaultValueString;
										currentCell.Value = itemValue;
										return;
									}
								}
								f.set_ValueDblList(currentCell.RowIndex + 1, valueList2);
								break;
							case VType.VTDouble:
								double newDouble;
								if (!Double.TryParse(itemValue, out newDouble))
								{
									MessageBox.Show(string.Format(Resources.DatabaseForm_NonNumericValue, f.ItemID), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
									currentCell.Value = f.DefaultValueString;
									return;
								}
								f.set_ValueDouble(currentCell.RowIndex + 1, newDouble);
								break;
							default:
								// For a vector type not handled above, the user is told and
								// nothing is written.
								MessageBox.Show(string.Format(Resources.DatabaseForm_DataTypeNotRecognised, f.DataType, f.ItemID, f.FieldName));
								break;
						}
						return;
					}
					currentFieldNumber = currentFieldNumber + 1;
				}
			}
		}

		#region "Classes"

		/// <summary>
		/// Pairs display text with a device-type code, partition number or item ID. ToString
		/// supplies the combo's display text.
		/// </summary>
		private class ComboBoxItem
		{
			#region "Fields"

			public string Text;

			public int Value;

			#endregion

			#region "Constructors"

			public ComboBoxItem(string itemText, int itemValue)
			{
				// Empty or null text is refused. This is why every fill method drops empty
				// descriptions before creating an entry.
				if (itemText == null | itemText == string.Empty)
					throw new ArgumentException(string.Format("itemText{0}", Resources.DatabaseForm_IsNothingOrEmpty), "itemText");
				Text = itemText;
				Value = itemValue;
			}
			#endregion

			#region "Methods"

			public override string ToString()
			{
				return Text;
			}
			#endregion
		}

		private sealed class ComboBoxItemComparer : IComparer<ComboBoxItem>
		{
			#region "Methods"

			public int Compare(ComboBoxItem x, ComboBoxItem y)
			{
				// Uses culture-aware text ordering, which sorts the device and partition lists
				// alphabetically.
				return string.Compare(x.Text, y.Text);
			}
			#endregion
		}

		private sealed class ComboBoxItemValueComparer : IComparer<ComboBoxItem>
		{
			#region "Methods"

			/// <summary>
			/// Orders by the numeric value alone. Items with equal IDs compare as equal.
			/// </summary>
			public int Compare(ComboBoxItem x, ComboBoxItem y)
			{
				if (x.Value > y.Value)
					return 1;
				if (x.Value < y.Value)
					return -1;
				return 0;
			}
			#endregion
		}
		#endregion

		#endregion
	}
}
