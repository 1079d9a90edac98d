/*
 * Provides a window for editing a list of up to four device configuration rows in a grid, saving
 * and loading them as files, and sending them to or reading them from devices through
 * IUpgradeApplicationFacade. Facade events can arrive off the UI thread, so every handler that
 * touches controls routes its work through CheckInvoke. Shared flags coordinate the flows:
 * _bindDevices decides whether the next configuration report replaces the grid, Dirty tracks
 * unsaved edits and resets each row's written-to-device mark, and the facade's read/write
 * protection state blocks saving and writing. Closing normally resets and hides the form instead
 * of destroying it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Garteno.ComponentModel;
using Garteno.Protocols.UpgradeApplication;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Garteno.UpgradeApplication.UserInterface.Facade.State;
using Garteno.Utilities;

using UpgradeApplicationResources.Properties;

namespace Garteno.UpgradeApplication.UserInterface
{
	public class DeviceConfiguration : Form
	{
	 	/// <summary>
	 	/// Empty means no file is chosen yet; Save then asks for a name, and File &gt; Close stays
	 	/// disabled.
	 	/// </summary>
	 	private string _currentFileName = string.Empty;
		
		private IUpgradeApplicationFacade _upgradeFacade;
		/// <summary>
		/// Set first thing in Dispose; after that CheckInvoke drops all UI work and HandleException
		/// ignores general exceptions.
		/// </summary>
		private bool _disposing;
		private bool _dirty;
		/// <summary>
		/// While false, BindDevicesToGrid leaves the grid untouched. A write clears it, and
		/// completion, a cancelled device selection, an exception or a user report request set it
		/// again.
		/// </summary>
		private bool _bindDevices = true;
		/// <summary>
		/// Set whenever the facade reports MultipleKeysState; it keeps the download menu item
		/// disabled.
		/// </summary>
		private bool _multipleReadWriteKeys;
		
		/// <summary>
		/// Each list is keyed by a selector on the row, so new rows and combo edits can be given
		/// network ids and priorities that no other row uses.
		/// </summary>
		private UniqueIdList _ntidList = new UniqueIdList(configBindingSource => configBindingSource.NetworkId);
		private UniqueIdList _priorityList = new UniqueIdList(configBindingSource => configBindingSource.Priority);
		/// <summary>
		/// The grid's data source; assigning through Devices rebinds the grid, but in-place Add,
		/// RemoveAt and Clear do not.
		/// </summary>
		private BindingListView<MultiDeviceConfigBindingSource> _devices = new BindingListView<MultiDeviceConfigBindingSource>();
		/// <summary>
		/// Set when a device type edit is rejected, and FormClosing refuses to close while it is
		/// true. Only a later accepted type edit with more than one row clears it.
		/// </summary>
		private bool _validationError;
		/// <summary>
		/// Lets the portable-device error appear only for reports the user asked for; it is reset
		/// after the message is shown.
		/// </summary>
		private bool _initiatedReportConfiguration;
		
		/// <summary>
		/// Facade subscriptions made here are removed in Dispose; hiding the form on close keeps
		/// them live.
		/// </summary>
		internal DeviceConfiguration(IUpgradeApplicationFacade upgradeFacade, string helpFilePath)
		{
			_upgradeFacade = upgradeFacade;
			
			_upgradeFacade.StartNonInterruptibleAction += UpgradeFacade_StartNonInterruptableAction;
			_upgradeFacade.FinishNonInterruptibleAction += UpgradeFacade_FinishNonInterruptableAction;
			_upgradeFacade.ReportConfigurationResult += UpgradeFacade_ReportConfigurationResult;
			_upgradeFacade.UpgradeCompleted += UpgradeFacade_UpgradeCompleted;
			_upgradeFacade.UploadProgressUpdate += UploadProgressEventHandler;
			_upgradeFacade.ExceptionOccurred += UpgradeFacade_ExceptionOccured;
			_upgradeFacade.RequestSelectDevice += UpgradeFacade_RequestSelectDevice;
			_upgradeFacade.WrittenToDevice += UpgradeFacade_WrittenToDevice;
						
			InitializeComponent();
			
			// Header resizing stays off during construction and is switched back to AutoSize in
			// Load.
			_dataGridViewMultiDeviceConfig.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			
			_dataGridViewMultiDeviceConfig.AutoGenerateColumns = false;
			
			// Force the creation of this control's handle so that the Invoke methods can be used.
			{
				// Until a handle exists, InvokeRequired returns false on any thread, so a facade
				// event arriving before the form is shown would touch controls from the wrong
				// thread.
				IntPtr dummyHandle = this.Handle;
			}
			
			// Devices is still empty here; the lists are filled before they become the combo
			// columns' data sources.
			_ntidList.Update(Devices.ToList());
			
			_priorityList.Update(Devices.ToList());
			
			// Stores the DeviceType key and shows the text value; CellValidating maps shown text
			// back to a key through the same dictionary.
			clmType.DataSource = MultiDeviceConfigBindingSource.DeviceTypesDictionary.ToList();
			clmType.ValueMember = "Key";
			clmType.DisplayMember = "Value";
			
			// Network id and priority combos both display and store the plain Id.
			clmNTID.DisplayMember = "Id";
			clmNTID.ValueMember = "Id";
			clmNTID.DataSource = _ntidList;
			
			clmPriority.DisplayMember = "Id";
			clmPriority.ValueMember = "Id";
			clmPriority.DataSource = _priorityList;

			// If the facade is already busy, reporting stays disabled until
			// FinishNonInterruptibleAction turns it back on.
			if (_upgradeFacade.NonInterruptibleActionInProgress)
			{
				mnuRadioReportConfiguration.Enabled = false;
			}
						
			_helpProvider.HelpNamespace = helpFilePath;
			
			this.Icon = Resources.GartenoIcon;
		}
		
		void DeviceConfiguration_Load(object sender, EventArgs e)
		{
			// Turns header auto-sizing back on, which was held off while the grid was set up.
			_dataGridViewMultiDeviceConfig.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			
			//show a warning to the user that drivers are not installed
			if (!_upgradeFacade.HaspDriversInstalled)
			{
				MessageBox.Show(UpgradeApplicationResources.Properties.Resources.ReadWriteProtection_NoDrivers, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}
		}

		/// <summary>
		/// Lets the next configuration report replace the grid again.
		/// </summary>
		void UpgradeFacade_UpgradeCompleted(object sender, EventArgs e)
		{
			this._bindDevices = true;
		}
		
		/// <summary>
		/// The grid is rebound before the protection panel is refreshed, so both reflect the same
		/// report.
		/// </summary>
		void UpgradeFacade_ReportConfigurationResult(object sender, EventArgs e)
		{
			BindDevicesToGrid();
			
			UpdateReadWriteProtectionState();
		}
		
		/// <summary>
		/// Cancels a queued protection enable and redraws the panel on the UI thread.
		/// </summary>
		private void ClearReadWriteProtectionState()
		{
			CheckInvoke(()=>
			            {
			            	_upgradeFacade.QueueEnableReadWriteProtection = false;
			            	UpdateReadWriteProtectionState();
			            });
		}
		
		/// <summary>
		/// Does nothing while hidden; VisibleChanged calls it again when the form appears. The
		/// button is enabled only when the state allows locking and no enable is queued, and its
		/// text is reset only when nothing is queued, so the queued caption set by a click
		/// survives.
		/// </summary>
		private void UpdateReadWriteProtectionState()
		{
			if (Visible)
			{
				CheckInvoke(() =>
				                {
					            	var readWriteProtectionState = _upgradeFacade.GetReadWriteProtectionState();
					            	bool readWriteProtectionVisible = readWriteProtectionState.Visible;
					            	_multipleReadWriteKeys = (readWriteProtectionState is MultipleKeysState);
					            	_readWriteProtectionPanel.Visible = readWriteProtectionVisible;
					            	labelReadWriteProtectionState.Text = readWriteProtectionState.Status;
					            	
					            	buttonReadWriteProtection.Enabled = readWriteProtectionState.LockEnabled && !_upgradeFacade.QueueEnableReadWriteProtection;
					            	if (!_upgradeFacade.QueueEnableReadWriteProtection)
					            	{
					            		buttonReadWriteProtection.Text = UpgradeApplicationResources.Properties.Resources.ReadWriteProtection_Enable;
					            	}
				                });
			}
		}
		
		/// <summary>
		/// Only queues the request on the facade; the button stays disabled with the queued caption
		/// until a state refresh finds the queue cleared.
		/// </summary>
		void buttonReadWriteProtection_Click(object sender, EventArgs e)
		{
			_upgradeFacade.QueueEnableReadWriteProtection = true;
			buttonReadWriteProtection.Enabled = false;
			buttonReadWriteProtection.Text = UpgradeApplicationResources.Properties.Resources.ReadWriteProtection_QueuedToEnable;
		}
		
		/// <summary>
		/// The dialog gets its own list views built from the event's existing and configured
		/// devices, is shown modally on the UI thread, and its answers are copied back into the
		/// event args for the facade. A cancel lets the next report rebind the grid.
		/// </summary>
		void UpgradeFacade_RequestSelectDevice(object sender, SelectDeviceEventArgs e)
		{			
			var selectDevice = new SelectDevice(new BindingListView<MultiDeviceConfigBindingSource>(e.ExistingDevices.ToList()), 
			                                    new BindingListView<MultiDeviceConfigBindingSource>(e.ConfigurationDevices.ToList()));
			CheckInvoke(() => selectDevice.ShowDialog());
			e.Cancel = selectDevice.Cancelled;
            e.NetworkId = selectDevice.SelectedNTID;
            if (e.Cancel)
            {
				_bindDevices = true;
			}
		}
		
		/// <summary>
		/// Finds the row by NetworkId; if none matches, nothing changes. Once every row is written,
		/// a queued protection enable is dropped, and the status lights are redrawn.
		/// </summary>
		void UpgradeFacade_WrittenToDevice(object sender, Garteno.Utilities.EventArgs<MultiDeviceConfigBindingSource> e)
		{
			CheckInvoke(delegate
			{
				var updated = Devices.FirstOrDefault(d => e.Data.NetworkId == d.NetworkId);
				if (updated != null)
				{
					updated.WrittenToDevice = true;
					
					if (Devices.All(d => d.WrittenToDevice))
					{
						_upgradeFacade.QueueEnableReadWriteProtection = false;
					}
				
					RebindImages();
				}
			});
		}
		
		/// <summary>
		/// Invoke blocks the calling thread until the action has run on the UI thread; once
		/// disposing starts, the action is skipped entirely.
		/// </summary>
		private void CheckInvoke(Action toDo)
		{
			if (_disposing)
			{
				return;
			}
			
			if(InvokeRequired)
			{
				Invoke(toDo);
				return;
			}
			toDo();
		}
		
		/// <summary>
		/// Setting true means the edited configuration no longer matches the devices, so every
		/// WrittenToDevice flag is cleared. Images are redrawn at most once per set. Setting false
		/// only changes the flag.
		/// </summary>
		private bool Dirty
		{
			get
			{
				return _dirty;
			}
			set
			{
				_dirty = value;
				bool updateImage = false;

				if (_dirty)
				{
					int deviceIndex = 0;
					
					foreach (MultiDeviceConfigBindingSource device in Devices)
					{
						if (_dataGridViewMultiDeviceConfig.RowCount > 0 &&
						    _dataGridViewMultiDeviceConfig[clmStatusImage.Index, deviceIndex].Value == null )
						{
							updateImage = true;
						}
						
						if (device.WrittenToDevice)
						{
							device.WrittenToDevice = false;
							updateImage = true;
						}
					}

					//only bind once to prevent flicker
					if (updateImage)
					{
						RebindImages();
						}
				}
			}
		}
		
		/// <summary>
		/// Facade event handlers forward to methods that do their control work through CheckInvoke.
		/// </summary>
		void UpgradeFacade_StartNonInterruptableAction(object sender, Garteno.Utilities.EventArgs<string> e)
		{
			StartNonInterruptableAction();
		}
		
		/// <summary>
		/// Blocks reporting and writing while the facade runs an action that must not be
		/// interrupted.
		/// </summary>
		void StartNonInterruptableAction()
		{
			CheckInvoke(() =>
			                {
			                	mnuRadioReportConfiguration.Enabled = false;
			                	_downloadConfigurationMenuItem.Enabled = false;
			                });
		}
		
		void UpgradeFacade_FinishNonInterruptableAction(object sender, EventArgs e)
		{
			FinishNonInterruptableAction();
		}
		
		/// <summary>
		/// Re-enables the menus disabled by StartNonInterruptableAction.
		/// </summary>
		void FinishNonInterruptableAction()
		{
			CheckInvoke(() =>
			                {
			                	mnuRadioReportConfiguration.Enabled = true;
			                	_downloadConfigurationMenuItem.Enabled= true;
			                });
		}
		
		/// <summary>
		/// When rebinding is allowed, clears the rows and replaces them with the facade's report.
		/// If any reported device is portable, the grid is left empty instead, and the error is
		/// shown only for a user-initiated report. Dirty ends false on both paths because the grid
		/// no longer holds unsaved edits.
		/// </summary>
		void BindDevicesToGrid()
		{
			CheckInvoke(() =>
			                {
			                	if (_bindDevices)
			                	{
			                		Devices.Clear();
			                		
			                		if (_upgradeFacade.MultiDeviceConfigurationReport.Any(d => DeviceTypes.IsPortable(d.DeviceType)))
			                		{
			                			if (_initiatedReportConfiguration)
			                			{
			                				NotifyUserOfError(string.Format(UpgradeApplicationResources.Properties.Resources.DeviceConfigurationAdvancedWindowOnlyForMobiles, Environment.NewLine));
			                				_initiatedReportConfiguration = false;
			                			}
			                			Dirty = false;
			                			return;
			                		}
			                		
				                	Devices = new BindingListView<MultiDeviceConfigBindingSource>(_upgradeFacade.MultiDeviceConfigurationReport.ToList());
				                	
				                	Dirty = false;
				                	
				                	RebindImages();
				                }
			                });
		}
		
		/// <summary>
		/// Proceeds when nothing is unsaved, when saving is not allowed (edits are then dropped
		/// without asking), or when the user did not cancel the prompt. Example: Dirty is true,
		/// saving is allowed, the user answers No, so the report starts and the edits are replaced
		/// when it arrives.
		/// </summary>
		void mnuRadioReportConfiguration_Click(object sender, EventArgs e)
		{
			if (!Dirty || 
			   !CanSave(false) || DialogResult.Cancel != PromptSave())
			{
				_bindDevices = true;
				_initiatedReportConfiguration = true;
				_upgradeFacade.BeginReportConfiguration();
			}
		}
		
		/// <summary>
		/// A pending validation error keeps the form open. Unsaved edits first cancel any queued
		/// protection enable, then prompt only if saving is allowed.
		/// </summary>
		void DeviceConfiguration_FormClosing(object sender, FormClosingEventArgs e)
		{
			if (_validationError)
			{
				e.Cancel = true;
				return;
			}
			
			if (Dirty)
			{
				//disable queueing of read/write protection to prevent hidden setting
				_upgradeFacade.QueueEnableReadWriteProtection = false;

				if (CanSave(false) && (DialogResult.Cancel == PromptSave()))
				{
					e.Cancel = true;
					return;
				}
			}
			
			// Unless the owner is closing, the close becomes a hide after a reset, so the same
			// instance and its facade subscriptions can be shown again.
			if (e.CloseReason != CloseReason.FormOwnerClosing)
			{
				Devices.Clear();
				Dirty = false;
	            _currentFileName = string.Empty;

				Hide();
				e.Cancel = true;
			}
		}
		
		/// <summary>
		/// The setter rebinds the grid and updates the Edit menu.
		/// </summary>
		internal BindingListView<MultiDeviceConfigBindingSource> Devices
		{
			get
			{
				return _devices;
			}
			set
			{
				_devices =value;
				_dataGridViewMultiDeviceConfig.DataSource = Devices;
                UpdateEditMenu();
			}
		}
		
		/// <summary>
		/// At most four rows. The new row takes the first device type compatible with the existing
		/// rows and the first unused network id and priority in list order; if all are used, the
		/// default value stays. Marking dirty afterwards clears every row's written mark.
		/// </summary>
		void addDeviceToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if (_devices.Count < 4)
			{
				var config = new MultiDeviceConfigBindingSource();				
				config.DeviceType = FindValidDevice(_devices);
				
				config.Name = string.Empty;
				
				_ntidList.Update(Devices.ToList());
				foreach (var ntid in _ntidList)
				{
					if (!ntid.Used)
					{
						config.NetworkId = ntid.Id;
						break;
					}
				}
				
				_priorityList.Update(Devices.ToList());
				foreach (var priority in _priorityList)
				{
					if (!priority.Used)
					{
						config.Priority = priority.Id;
						break;
					}
				}
				
				Devices.Add(config);
				
				_dataGridViewMultiDeviceConfig.DataSource = Devices;
				
				RebindImages();
				Dirty = true;				
			}
			
			UpdateEditMenu();
		}
		
		/// <summary>
		/// Returns the first type in DeviceTypes.All that IsValidDevice accepts, or InvalidDevice
		/// if none fits.
		/// </summary>
		static DeviceType FindValidDevice(IEnumerable<MultiDeviceConfigBindingSource> devices)
		{
			foreach (DeviceType deviceType in DeviceTypes.All)
			{
				if (IsValidDevice(devices, deviceType))
				{
					return deviceType;
				}
			}

			return DeviceType.InvalidDevice;
		}
		
		/// <summary>
		/// Rejects only a mix of IsTMA and IsTMB types; an empty list accepts anything. Example:
		/// rows hold one IsTMA device and newType is IsTMB, so it returns false.
		/// </summary>
		static bool IsValidDevice(IEnumerable<MultiDeviceConfigBindingSource> devices, DeviceType newType)
		{
			foreach (var device in devices)
			{
				if (DeviceTypes.IsTMA(device.DeviceType) && DeviceTypes.IsTMB(newType))
				{
					return false;
				}
				if (DeviceTypes.IsTMB(device.DeviceType) && DeviceTypes.IsTMA(newType))
				{
					return false;
				}
			}
			
			return true;
		}
		
		/// <summary>
		/// Removes the row under the current cell.
		/// </summary>
		void deleteDeviceToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if (_devices.Count > 0)
			{
				var row = _dataGridViewMultiDeviceConfig.CurrentCell.RowIndex;
				Devices.RemoveAt(row);
				Dirty = true;
			}
			UpdateEditMenu();
		}

		/// <summary>
		/// Before a network id or priority combo opens, the list is updated with the cell's current
		/// value, and the cell's choices are narrowed to the list's unused entries.
		/// </summary>
		void _dataGridViewMultiDeviceConfig_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
		{
			if (e.ColumnIndex == clmNTID.Index)
			{
				var cell = (DataGridViewComboBoxCell)_dataGridViewMultiDeviceConfig[e.ColumnIndex, e.RowIndex];
				
				_ntidList.Update(Devices.ToList(), (int)cell.Value);
				
				cell.DataSource = _ntidList.UnusedFilteredList();
			}

			if (e.ColumnIndex == clmPriority.Index)
			{
				var cell = (DataGridViewComboBoxCell)_dataGridViewMultiDeviceConfig[e.ColumnIndex, e.RowIndex];
				
				_priorityList.Update(Devices.ToList(), (int)cell.Value);
				
				cell.DataSource = _priorityList.UnusedFilteredList();
			}
		}
		
		/// <summary>
		/// Refreshes the used-id lists after an id or priority edit. A type edit refreshes the Edit
		/// menu.
		/// </summary>
		void _dataGridViewMultiDeviceConfig_CellEndEdit(object sender, DataGridViewCellEventArgs e)
		{
			if (e.ColumnIndex == clmNTID.Index)
			{
				var cell = (DataGridViewComboBoxCell)_dataGridViewMultiDeviceConfig[e.ColumnIndex, e.RowIndex];
				
				_ntidList.Update(Devices.ToList(), (int)cell.Value);
			}

			if (e.ColumnIndex == clmPriority.Index)
			{
				var cell = (DataGridViewComboBoxCell)_dataGridViewMultiDeviceConfig[e.ColumnIndex, e.RowIndex];

				_priorityList.Update(Devices.ToList(), (int)cell.Value);
			}

			if (e.ColumnIndex == clmType.Index)
			{
				UpdateEditMenu();
			}
		}
		
		void _dataGridViewMultiDeviceConfig_SelectionChanged(object sender, EventArgs e)
		{
			if (_dataGridViewMultiDeviceConfig.CurrentCell != null)
			{
			    deleteDeviceToolStripMenuItem.Enabled = true;
			}
			else
			{
			    deleteDeviceToolStripMenuItem.Enabled = false;
			}
		}

		/// <summary>
		/// The status image column is excluded because RebindImages writes those cells; counting
		/// them would mark the form dirty and clear the written marks it has just drawn.
		/// </summary>
		void _dataGridViewMultiDeviceConfig_CellValueChanged(object sender, DataGridViewCellEventArgs e)
		{
			if (e.ColumnIndex != clmStatusImage.Index)
			{
				Dirty = _dataGridViewMultiDeviceConfig.RowCount > 0;
			}
		}
		
		/// <summary>
		/// Checked only when there is more than one row. The shown text is mapped back to its
		/// DeviceType key. A rejected value keeps the cell in edit mode and sets _validationError,
		/// which blocks closing.
		/// </summary>
		void _dataGridViewMultiDeviceConfig_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
		{
			if (_devices.Count > 1 && e.ColumnIndex == clmType.Index)
			{
				DeviceType newValue = MultiDeviceConfigBindingSource.DeviceTypesDictionary.First(d => d.Value == e.FormattedValue.ToString()).Key;

				if (!IsValidDevice(_devices, newValue))
				{
					NotifyUserOfError(UpgradeApplicationResources.Properties.Resources.InvalidDeviceSelection);
					
					e.Cancel = true;
					_validationError = true;
				}
				else
				{
					_validationError = false;
				}
			}
		}
		
		/// <summary>
		/// Commits any open cell edit so menu commands act on the value the user typed.
		/// </summary>
		void _menuStrip_MenuActivate(object sender, EventArgs e)
		{
			_dataGridViewMultiDeviceConfig.EndEdit();
		}
		
		void exitToolStripMenuItem_Click(object sender, EventArgs e)
		{
			Close();
		}
		
		/// <summary>
		/// Starts an empty list and cancels any queued protection enable.
		/// </summary>
		void newToolStripMenuItem_Click(object sender, EventArgs e)
		{
			Devices = new BindingListView<MultiDeviceConfigBindingSource>();
			Dirty = false;
			
			ClearReadWriteProtectionState();
		}
		
		/// <summary>
		/// Close needs a current file; the save items need at least one row.
		/// </summary>
		void fileToolStripMenuItem_DropDownOpening(object sender, EventArgs e)
		{
			newToolStripMenuItem.Enabled = true;
			openToolStripMenuItem.Enabled = true;
			closeToolStripMenuItem.Enabled = !string.IsNullOrEmpty(_currentFileName);
			saveConfigToolStripMenuItem.Enabled = (Devices.Count > 0);
            saveConfigAsToolStripMenuItem.Enabled = (Devices.Count > 0);
		}
		
		/// <summary>
		/// Returns null when the dialog is cancelled and leaves _currentFileName as it was;
		/// otherwise stores and returns the chosen name.
		/// </summary>
		string setCurrentFileNameFromSaveDialog()
		{
			string fileName = string.Empty;
			using (var file = new SaveFileDialog())
			{
				file.Filter = UpgradeApplicationResources.Properties.Resources.DeviceConfigurationFileFilter;
				file.RestoreDirectory = true;
				var result = file.ShowDialog();
				if (result != DialogResult.OK)
				{
					return null;
				}
            	fileName = file.FileName;
            	_currentFileName = fileName;
			}
			return fileName;
		}
		
		/// <summary>
		/// Saving is refused while a key is loaded or mismatched, or while a protection enable is
		/// queued. The message box appears only when prompt is true.
		/// </summary>
		bool CanSave(bool prompt)
		{
			var readWriteProtectionState = _upgradeFacade.GetReadWriteProtectionState();
			if (readWriteProtectionState is KeyLoadedState ||
				readWriteProtectionState is KeyMismatchState ||
				_upgradeFacade.QueueEnableReadWriteProtection)
			{
            	if (prompt)
	            {
					MessageBox.Show(UpgradeApplicationResources.Properties.Resources.ReadWriteProtection_CannotSaveWhenEnabled, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
				return false;
			}
			
			return true;
		}
		
		void saveConfigToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if (CanSave(true))
			{
				Save();
			}
		}
		
		/// <summary>
		/// Always asks for a new name; a cancelled dialog saves nothing.
		/// </summary>
		void saveConfigAsToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if (CanSave(true))
			{
				if (setCurrentFileNameFromSaveDialog() == null)
				{
					// cancelled
					return;
				}
				Save();
			}
		}
		
		/// <summary>
		/// With unsaved edits, Yes saves first, No discards, and Cancel or a failed save aborts the
		/// open.
		/// </summary>
		void openToolStripMenuItem_Click(object sender, EventArgs e)
		{
			if (Dirty)
			{
				if (PromptSave() != DialogResult.Cancel)
				{
					OpenFile();
				}
			}
			else
			{
				OpenFile();
			}
		}
		
		/// <summary>
		/// A cancelled dialog returns before any state changes. A FileFormatException is shown as a
		/// warning; other exceptions are not caught here.
		/// </summary>
		void OpenFile()
		{
			try
			{
				string fileName = string.Empty;
				using (var file = new OpenFileDialog())
				{
					file.Filter = UpgradeApplicationResources.Properties.Resources.DeviceConfigurationFileFilter;
					file.RestoreDirectory = true;
					var result = file.ShowDialog();
					if (result != DialogResult.OK)
					{
						return;
					}
					fileName = file.FileName;
					_currentFileName = fileName;
				}				

				var fileManager = new DeviceConfigFileManager();
				Devices.Clear();
				Devices = new BindingListView<MultiDeviceConfigBindingSource>(fileManager.FromFile(_currentFileName));

				Dirty = false;
				RebindImages();
			}
			catch (FileFormatException e)
			{
				MessageBox.Show(e.Message, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
			}
		}

		/// <summary>
		/// Rebinding is turned off so a report arriving during the write does not replace the rows
		/// being sent. The callback hands the result back to the facade.
		/// </summary>
		void DownloadConfigurationToolStripMenuItem_Click(object sender, EventArgs e)
		{
			_bindDevices = false;
			
			_upgradeFacade.BeginWriteConfigurationTable(Devices,
				(s) => DownloadConfiguration_Complete(s));
		}

		void DownloadConfiguration_Complete(IAsyncResult result)
		{
			_upgradeFacade.EndDeviceConfigurationOperation(result);
		}
		
		void radioToolStripMenuItem_DropDownOpening(object sender, EventArgs e)
		{
			// Writing needs rows, an idle facade and a single protection key.
			_downloadConfigurationMenuItem.Enabled = Devices.Count > 0 && !_upgradeFacade.NonInterruptibleActionInProgress && !_multipleReadWriteKeys;
		}
		
		/// <summary>
		/// Returns false when there is no file name and the dialog is cancelled, so PromptSave can
		/// treat it as a cancel. Success clears Dirty.
		/// </summary>
		bool Save()
		{
			if (string.IsNullOrEmpty(_currentFileName) && string.IsNullOrEmpty(setCurrentFileNameFromSaveDialog()))
			{
				return false;
			}
			
			var fileManager = new DeviceConfigFileManager();
			fileManager.ToFile(Devices.ToList(), _currentFileName);
			Dirty = false;
			return true;
		}
		
		/// <summary>
		/// Yes saves and No continues without saving. A save that fails is reported as Cancel so
		/// callers keep the form and its edits.
		/// </summary>
		DialogResult PromptSave()
		{
			DialogResult result = MessageBox.Show(UpgradeApplicationResources.Properties.Resources.SaveChanges, this.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
			if (result == DialogResult.Yes && !Save())
			{
				//save failed so exit function and show the form again
				return DialogResult.Cancel;
			}
			return result;
		}

		/// <summary>
		/// Walks the data source in order alongside a row counter, which assumes grid rows match
		/// the list order. Written rows get a green 16x16 light and all others get a red one.
		/// </summary>
		void RebindImages()
		{
			if (_dataGridViewMultiDeviceConfig.RowCount > 0)
			{
				int rowIndex = 0;
				foreach (MultiDeviceConfigBindingSource device in (IEnumerable<MultiDeviceConfigBindingSource>)_dataGridViewMultiDeviceConfig.DataSource)
				{
					if(device.WrittenToDevice)
					{
						((DataGridViewImageCell)_dataGridViewMultiDeviceConfig[clmStatusImage.Index, rowIndex]).Value = new Icon(Resources.green_traffic_light, new Size(16,16)).ToBitmap();
					}
					else
					{
						((DataGridViewImageCell)_dataGridViewMultiDeviceConfig[clmStatusImage.Index, rowIndex]).Value = new Icon(Resources.red_traffic_light, new Size(16,16)).ToBitmap();
					}
					rowIndex++;
				}
			}
		}
		
		/// <summary>
		/// Uses the same protection check as saving, then writes each device's records into the
		/// chosen folder.
		/// </summary>
		void saveSRECFilesToolStripMenuItem_Click(object sender, EventArgs e)
		{
		    if (CanSave(true))
		    {
				var fileManager = new DeviceConfigFileManager();
				FolderBrowserDialog folderPathDialog = new FolderBrowserDialog();
				
				DialogResult result = folderPathDialog.ShowDialog();
	
				if (result == DialogResult.OK)
				{
		        	fileManager.SaveSRecords(Devices, folderPathDialog.SelectedPath);
				}
			}
		}
		
		void closeToolStripMenuItem_Click(object sender, EventArgs e)
		{
			Close();			
		}
		
		void DeviceConfiguration_Shown(object sender, EventArgs e)
		{
			// Rows only render once the form is shown, so the status lights are painted then.
			RebindImages();
		}
		
		/// <summary>
		/// Only the last line of the task text is shown. Example: "Connecting" followed by a
		/// newline and "Writing" shows "Writing".
		/// </summary>
		void UploadProgressEventHandler(object sender, ProgressEventArgs e)
		{
			string message = e.Task.Split(new [] {Environment.NewLine}, StringSplitOptions.None).Last();
			
			UpdateProgress(message);
		}
		
		void UpdateProgress(string message)
		{
			CheckInvoke(() => { _toolStripStatusLabel1.Text = message; });
		}
		
		void UpgradeFacade_ExceptionOccured(object sender, Garteno.Utilities.EventArgs<Exception> e)
		{
			HandleException(e.Data);
		}
		
		/// <summary>
		/// Any failure re-enables rebinding. Timeouts and DeviceConfigurationException get fixed
		/// status texts; other exceptions show the facade's failure message unless the form is
		/// being disposed.
		/// </summary>
		void HandleException(Exception e)
		{
			_bindDevices = true;
			
			if (e is TimeoutException) 
			{
				UpdateProgress(UpgradeApplicationResources.Properties.Resources.TimeoutOccurred);
			}
			else if (e is DeviceConfigurationException)
			{
				UpdateProgress(UpgradeApplicationResources.Properties.Resources.DeviceConfigurationFailed);
			}
			else
			{
				if (_disposing)
				{
					return;
				}
				
				UpdateProgress(_upgradeFacade.FailureStatusMessage);
			}		
		}
		
		void NotifyUserOfError(string message)
		{
			// The message box is shown from the UI thread so it is owned correctly.
			CheckInvoke(() => MessageBox.Show(message, this.Text, MessageBoxButtons.OK, MessageBoxIcon.Error));
		}
		
		/// <summary>
		/// Adding is allowed below four rows and deleting needs at least one row.
		/// </summary>
		void UpdateEditMenu()
		{
			if (_devices.Count > 0)
			{
				addDeviceToolStripMenuItem.Enabled = (_devices.Count < 4);
				deleteDeviceToolStripMenuItem.Enabled = true;
			}
			else
			{
				addDeviceToolStripMenuItem.Enabled = true;
				deleteDeviceToolStripMenuItem.Enabled = false;
			}
		}
		
		void DeviceConfiguration_VisibleChanged(object sender, EventArgs e)
		{
			if (this.Visible)
			{
				UpdateReadWriteProtectionState();
			}
		}
		
		void helpToolStripMenuItem_Click(object sender, EventArgs e)
		{
			Help.ShowHelp(this, _helpProvider.HelpNamespace, HelpNavigator.TopicId, _helpProvider.GetHelpKeyword(this));
		}		
		
		/// <summary>
		/// Because _disposing is set before the handlers are removed, any event still in flight is
		/// ignored by CheckInvoke instead of touching disposed controls.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			//This is being done here because Form V3 "Close" is not being called after upgrade complete
			_disposing = true;
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			// Removes every subscription made in the constructor so the facade no longer calls
			// into this form.
			if (disposing && _upgradeFacade != null)
			{
				_upgradeFacade.StartNonInterruptibleAction -= UpgradeFacade_StartNonInterruptableAction;
			    _upgradeFacade.FinishNonInterruptibleAction -= UpgradeFacade_FinishNonInterruptableAction;
			    _upgradeFacade.ReportConfigurationResult -= UpgradeFacade_ReportConfigurationResult;
			    _upgradeFacade.UpgradeCompleted -= UpgradeFacade_UpgradeCompleted;
			    _upgradeFacade.UploadProgressUpdate -= UploadProgressEventHandler;
			    _upgradeFacade.ExceptionOccurred -= UpgradeFacade_ExceptionOccured;
			    _upgradeFacade.RequestSelectDevice -= UpgradeFacade_RequestSelectDevice;
			    _upgradeFacade.WrittenToDevice -= UpgradeFacade_WrittenToDevice;
				_upgradeFacade = null;
			}
			base.Dispose(disposing);
		}
		
		/// <summary>
		/// Designer layout: resources supply the text and placement, the handlers above are wired
		/// to menus, grid and form, and DataPropertyName binds each grid column except the status
		/// image column to a row property. RebindImages fills the status image column.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DeviceConfiguration));
			this._menuStrip = new System.Windows.Forms.MenuStrip();
			this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.newToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.openToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.closeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.saveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.saveConfigToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.saveConfigAsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.saveSRECFilesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.editToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.addDeviceToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.deleteDeviceToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.radioToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.mnuRadioReportConfiguration = new System.Windows.Forms.ToolStripMenuItem();
			this._downloadConfigurationMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._statusStrip = new System.Windows.Forms.StatusStrip();
			this._toolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
			this._helpProvider = new System.Windows.Forms.HelpProvider();
			this._mainTablePanel = new System.Windows.Forms.TableLayoutPanel();
			this._dataGridViewMultiDeviceConfig = new System.Windows.Forms.DataGridView();
			this.clmType = new System.Windows.Forms.DataGridViewComboBoxColumn();
			this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.clmNTID = new System.Windows.Forms.DataGridViewComboBoxColumn();
			this.clmPriority = new System.Windows.Forms.DataGridViewComboBoxColumn();
			this.clmStatusImage = new System.Windows.Forms.DataGridViewImageColumn();
			this._readWriteProtectionPanel = new System.Windows.Forms.FlowLayoutPanel();
			this.buttonReadWriteProtection = new System.Windows.Forms.Button();
			this.labelReadWriteProtectionState = new System.Windows.Forms.Label();
			this.labelReadWriteProtection = new System.Windows.Forms.Label();
			this._menuStrip.SuspendLayout();
			this._statusStrip.SuspendLayout();
			this._mainTablePanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this._dataGridViewMultiDeviceConfig)).BeginInit();
			this._readWriteProtectionPanel.SuspendLayout();
			this.SuspendLayout();
			// 
			// _menuStrip
			// 
			this._menuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this.fileToolStripMenuItem,
									this.editToolStripMenuItem,
									this.radioToolStripMenuItem,
									this.helpToolStripMenuItem});
			resources.ApplyResources(this._menuStrip, "_menuStrip");
			this._menuStrip.Name = "_menuStrip";
			this._menuStrip.MenuActivate += new System.EventHandler(this._menuStrip_MenuActivate);
			// 
			// fileToolStripMenuItem
			// 
			this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this.newToolStripMenuItem,
									this.openToolStripMenuItem,
									this.closeToolStripMenuItem,
									this.toolStripSeparator1,
									this.saveToolStripMenuItem,
									this.toolStripSeparator2,
									this.exitToolStripMenuItem});
			this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
			resources.ApplyResources(this.fileToolStripMenuItem, "fileToolStripMenuItem");
			this.fileToolStripMenuItem.DropDownOpening += new System.EventHandler(this.fileToolStripMenuItem_DropDownOpening);
			// 
			// newToolStripMenuItem
			// 
			this.newToolStripMenuItem.Name = "newToolStripMenuItem";
			resources.ApplyResources(this.newToolStripMenuItem, "newToolStripMenuItem");
			this.newToolStripMenuItem.Click += new System.EventHandler(this.newToolStripMenuItem_Click);
			// 
			// openToolStripMenuItem
			// 
			this.openToolStripMenuItem.Name = "openToolStripMenuItem";
			resources.ApplyResources(this.openToolStripMenuItem, "openToolStripMenuItem");
			this.openToolStripMenuItem.Click += new System.EventHandler(this.openToolStripMenuItem_Click);
			// 
			// closeToolStripMenuItem
			// 
			resources.ApplyResources(this.closeToolStripMenuItem, "closeToolStripMenuItem");
			this.closeToolStripMenuItem.Name = "closeToolStripMenuItem";
			this.closeToolStripMenuItem.Click += new System.EventHandler(this.closeToolStripMenuItem_Click);
			// 
			// toolStripSeparator1
			// 
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			resources.ApplyResources(this.toolStripSeparator1, "toolStripSeparator1");
			// 
			// saveToolStripMenuItem
			// 
			this.saveToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this.saveConfigToolStripMenuItem,
									this.saveConfigAsToolStripMenuItem,
									this.saveSRECFilesToolStripMenuItem});
			this.saveToolStripMenuItem.Name = "saveToolStripMenuItem";
			resources.ApplyResources(this.saveToolStripMenuItem, "saveToolStripMenuItem");
			// 
			// saveConfigToolStripMenuItem
			// 
			this.saveConfigToolStripMenuItem.Name = "saveConfigToolStripMenuItem";
			resources.ApplyResources(this.saveConfigToolStripMenuItem, "saveConfigToolStripMenuItem");
			this.saveConfigToolStripMenuItem.Click += new System.EventHandler(this.saveConfigToolStripMenuItem_Click);
			// 
			// saveConfigAsToolStripMenuItem
			// 
			this.saveConfigAsToolStripMenuItem.Name = "saveConfigAsToolStripMenuItem";
			resources.ApplyResources(this.saveConfigAsToolStripMenuItem, "saveConfigAsToolStripMenuItem");
			this.saveConfigAsToolStripMenuItem.Click += new System.EventHandler(this.saveConfigAsToolStripMenuItem_Click);
			// 
			// saveSRECFilesToolStripMenuItem
			// 
			this.saveSRECFilesToolStripMenuItem.Name = "saveSRECFilesToolStripMenuItem";
			resources.ApplyResources(this.saveSRECFilesToolStripMenuItem, "saveSRECFilesToolStripMenuItem");
			this.saveSRECFilesToolStripMenuItem.Click += new System.EventHandler(this.saveSRECFilesToolStripMenuItem_Click);
			// 
			// toolStripSeparator2
			// 
			this.toolStripSeparator2.Name = "toolStripSeparator2";
			resources.ApplyResources(this.toolStripSeparator2, "toolStripSeparator2");
			// 
			// exitToolStripMenuItem
			// 
			this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
			resources.ApplyResources(this.exitToolStripMenuItem, "exitToolStripMenuItem");
			this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
			// 
			// editToolStripMenuItem
			// 
			this.editToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this.addDeviceToolStripMenuItem,
									this.deleteDeviceToolStripMenuItem});
			this.editToolStripMenuItem.Name = "editToolStripMenuItem";
			resources.ApplyResources(this.editToolStripMenuItem, "editToolStripMenuItem");
			// 
			// addDeviceToolStripMenuItem
			// 
			this.addDeviceToolStripMenuItem.Name = "addDeviceToolStripMenuItem";
			resources.ApplyResources(this.addDeviceToolStripMenuItem, "addDeviceToolStripMenuItem");
			this.addDeviceToolStripMenuItem.Click += new System.EventHandler(this.addDeviceToolStripMenuItem_Click);
			// 
			// deleteDeviceToolStripMenuItem
			// 
			resources.ApplyResources(this.deleteDeviceToolStripMenuItem, "deleteDeviceToolStripMenuItem");
			this.deleteDeviceToolStripMenuItem.Name = "deleteDeviceToolStripMenuItem";
			this.deleteDeviceToolStripMenuItem.Click += new System.EventHandler(this.deleteDeviceToolStripMenuItem_Click);
			// 
			// radioToolStripMenuItem
			// 
			this.radioToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this.mnuRadioReportConfiguration,
									this._downloadConfigurationMenuItem});
			this.radioToolStripMenuItem.Name = "radioToolStripMenuItem";
			resources.ApplyResources(this.radioToolStripMenuItem, "radioToolStripMenuItem");
			this.radioToolStripMenuItem.DropDownOpening += new System.EventHandler(this.radioToolStripMenuItem_DropDownOpening);
			// 
			// mnuRadioReportConfiguration
			// 
			this.mnuRadioReportConfiguration.Name = "mnuRadioReportConfiguration";
			resources.ApplyResources(this.mnuRadioReportConfiguration, "mnuRadioReportConfiguration");
			this.mnuRadioReportConfiguration.Click += new System.EventHandler(this.mnuRadioReportConfiguration_Click);
			// 
			// _downloadConfigurationMenuItem
			// 
			resources.ApplyResources(this._downloadConfigurationMenuItem, "_downloadConfigurationMenuItem");
			this._downloadConfigurationMenuItem.Name = "_downloadConfigurationMenuItem";
			this._downloadConfigurationMenuItem.Click += new System.EventHandler(this.DownloadConfigurationToolStripMenuItem_Click);
			// 
			// helpToolStripMenuItem
			// 
			this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
			resources.ApplyResources(this.helpToolStripMenuItem, "helpToolStripMenuItem");
			this.helpToolStripMenuItem.Click += new System.EventHandler(this.helpToolStripMenuItem_Click);
			// 
			// _statusStrip
			// 
			this._statusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
									this._toolStripStatusLabel1});
			resources.ApplyResources(this._statusStrip, "_statusStrip");
			this._statusStrip.Name = "_statusStrip";
			// 
			// _toolStripStatusLabel1
			// 
			this._toolStripStatusLabel1.Name = "_toolStripStatusLabel1";
			resources.ApplyResources(this._toolStripStatusLabel1, "_toolStripStatusLabel1");
			// 
			// _mainTablePanel
			// 
			resources.ApplyResources(this._mainTablePanel, "_mainTablePanel");
			this._mainTablePanel.Controls.Add(this._dataGridViewMultiDeviceConfig, 0, 0);
			this._mainTablePanel.Controls.Add(this._readWriteProtectionPanel, 0, 1);
			this._mainTablePanel.Name = "_mainTablePanel";
			// 
			// _dataGridViewMultiDeviceConfig
			// 
			this._dataGridViewMultiDeviceConfig.AllowUserToAddRows = false;
			this._dataGridViewMultiDeviceConfig.AllowUserToDeleteRows = false;
			this._dataGridViewMultiDeviceConfig.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
			this._dataGridViewMultiDeviceConfig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this._dataGridViewMultiDeviceConfig.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
									this.clmType,
									this.clmName,
									this.clmNTID,
									this.clmPriority,
									this.clmStatusImage});
			resources.ApplyResources(this._dataGridViewMultiDeviceConfig, "_dataGridViewMultiDeviceConfig");
			this._dataGridViewMultiDeviceConfig.Name = "_dataGridViewMultiDeviceConfig";
			this._dataGridViewMultiDeviceConfig.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this._dataGridViewMultiDeviceConfig_CellEndEdit);
			this._dataGridViewMultiDeviceConfig.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this._dataGridViewMultiDeviceConfig_CellBeginEdit);
			this._dataGridViewMultiDeviceConfig.CellValidating += new System.Windows.Forms.DataGridViewCellValidatingEventHandler(this._dataGridViewMultiDeviceConfig_CellValidating);
			this._dataGridViewMultiDeviceConfig.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this._dataGridViewMultiDeviceConfig_CellValueChanged);
			this._dataGridViewMultiDeviceConfig.SelectionChanged += new System.EventHandler(this._dataGridViewMultiDeviceConfig_SelectionChanged);
			// 
			// clmType
			// 
			this.clmType.DataPropertyName = "DeviceType";
			resources.ApplyResources(this.clmType, "clmType");
			this.clmType.Name = "clmType";
			this.clmType.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			// 
			// clmName
			// 
			this.clmName.DataPropertyName = "Name";
			resources.ApplyResources(this.clmName, "clmName");
			this.clmName.Name = "clmName";
			this.clmName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// clmNTID
			// 
			this.clmNTID.DataPropertyName = "NetworkId";
			resources.ApplyResources(this.clmNTID, "clmNTID");
			this.clmNTID.Name = "clmNTID";
			this.clmNTID.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			// 
			// clmPriority
			// 
			this.clmPriority.DataPropertyName = "Priority";
			resources.ApplyResources(this.clmPriority, "clmPriority");
			this.clmPriority.Name = "clmPriority";
			this.clmPriority.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			// 
			// clmStatusImage
			// 
			resources.ApplyResources(this.clmStatusImage, "clmStatusImage");
			this.clmStatusImage.Name = "clmStatusImage";
			// 
			// _readWriteProtectionPanel
			// 
			resources.ApplyResources(this._readWriteProtectionPanel, "_readWriteProtectionPanel");
			this._readWriteProtectionPanel.Controls.Add(this.buttonReadWriteProtection);
			this._readWriteProtectionPanel.Controls.Add(this.labelReadWriteProtectionState);
			this._readWriteProtectionPanel.Controls.Add(this.labelReadWriteProtection);
			this._readWriteProtectionPanel.Name = "_readWriteProtectionPanel";
			// 
			// buttonReadWriteProtection
			// 
			resources.ApplyResources(this.buttonReadWriteProtection, "buttonReadWriteProtection");
			this.buttonReadWriteProtection.Name = "buttonReadWriteProtection";
			this.buttonReadWriteProtection.UseVisualStyleBackColor = true;
			this.buttonReadWriteProtection.Click += new System.EventHandler(this.buttonReadWriteProtection_Click);
			// 
			// labelReadWriteProtectionState
			// 
			resources.ApplyResources(this.labelReadWriteProtectionState, "labelReadWriteProtectionState");
			this.labelReadWriteProtectionState.Name = "labelReadWriteProtectionState";
			// 
			// labelReadWriteProtection
			// 
			resources.ApplyResources(this.labelReadWriteProtection, "labelReadWriteProtection");
			this.labelReadWriteProtection.Name = "labelReadWriteProtection";
			// 
			// $this
			// 
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this._mainTablePanel);
			this.Controls.Add(this._statusStrip);
			this.Controls.Add(this._menuStrip);
			this._helpProvider.SetHelpKeyword(this, resources.GetString("$this.HelpKeyword"));
			this._helpProvider.SetHelpNavigator(this, ((System.Windows.Forms.HelpNavigator)(resources.GetObject("$this.HelpNavigator"))));
			this.MainMenuStrip = this._menuStrip;
			this.Name = "DeviceConfiguration";
			this._helpProvider.SetShowHelp(this, ((bool)(resources.GetObject("$this.ShowHelp"))));
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.DeviceConfiguration_FormClosing);
			this.Load += new System.EventHandler(this.DeviceConfiguration_Load);
			this.Shown += new System.EventHandler(this.DeviceConfiguration_Shown);
			this.VisibleChanged += new System.EventHandler(this.DeviceConfiguration_VisibleChanged);
			this._menuStrip.ResumeLayout(false);
			this._menuStrip.PerformLayout();
			this._statusStrip.ResumeLayout(false);
			this._statusStrip.PerformLayout();
			this._mainTablePanel.ResumeLayout(false);
			this._mainTablePanel.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this._dataGridViewMultiDeviceConfig)).EndInit();
			this._readWriteProtectionPanel.ResumeLayout(false);
			this._readWriteProtectionPanel.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		
		/// <summary>
		/// Container for designer components; Dispose disposes it when it is not null.
		/// </summary>
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.MenuStrip _menuStrip;
		private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem newToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem openToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem editToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem radioToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem closeToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem saveToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem saveConfigToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem saveConfigAsToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem saveSRECFilesToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem addDeviceToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem deleteDeviceToolStripMenuItem;
		private System.Windows.Forms.ToolStripMenuItem mnuRadioReportConfiguration;
		private System.Windows.Forms.ToolStripMenuItem _downloadConfigurationMenuItem;
		private System.Windows.Forms.StatusStrip _statusStrip;
		private System.Windows.Forms.ToolStripStatusLabel _toolStripStatusLabel1;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
		private System.Windows.Forms.HelpProvider _helpProvider;
		private System.Windows.Forms.TableLayoutPanel _mainTablePanel;
		/// <summary>
		/// Bound to Devices; rows are added or removed only through the Edit menu because user add
		/// and delete are disabled.
		/// </summary>
		private System.Windows.Forms.DataGridView _dataGridViewMultiDeviceConfig;
		private System.Windows.Forms.DataGridViewComboBoxColumn clmType;
		private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
		private System.Windows.Forms.DataGridViewComboBoxColumn clmNTID;
		private System.Windows.Forms.DataGridViewComboBoxColumn clmPriority;
		private System.Windows.Forms.DataGridViewImageColumn clmStatusImage;
		private System.Windows.Forms.FlowLayoutPanel _readWriteProtectionPanel;
		private System.Windows.Forms.Button buttonReadWriteProtection;
		private System.Windows.Forms.Label labelReadWriteProtectionState;
		private System.Windows.Forms.Label labelReadWriteProtection;
	}
}
