using System.Diagnostics.CodeAnalysis;
namespace UI {
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	class usrctlBluetooth : XPAUserControlBase {
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlBluetooth() {
			InitializeComponent();
		}
		
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing) {
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlBluetooth));
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION = new UI.fldComboField();
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI = new UI.fldCheckboxField();
			this.FldCheckboxField2 = new UI.fldCheckboxField();
			this.FldGridField1 = new UI.fldGridField();
			this.FldCheckboxField3 = new UI.fldCheckboxField();
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING = new UI.fldCheckboxField();
			this.SuspendLayout();
			// 
			// DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION
			// 
			resources.ApplyResources(this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION, "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION");
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.Caption = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION";
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.ID = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION";
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.LabelWidthFactor = 0.5;
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.Name = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION";
			this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.NavigatorStream = 0;
			// 
			// DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI
			// 
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.AllowDrop = true;
			resources.ApplyResources(this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI, "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI");
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Caption = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI";
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.ID = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI";
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.LabelWidthFactor = 0.5;
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Name = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI";
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.NavigatorStream = 0;
			this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Value = ((short)(0));
			// 
			// FldCheckboxField2
			// 
			this.FldCheckboxField2.AllowDrop = true;
			resources.ApplyResources(this.FldCheckboxField2, "FldCheckboxField2");
			this.FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
			this.FldCheckboxField2.Caption = "DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT";
			this.FldCheckboxField2.ID = "DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT";
			this.FldCheckboxField2.LabelWidthFactor = 0.5;
			this.FldCheckboxField2.Name = "FldCheckboxField2";
			this.FldCheckboxField2.NavigatorStream = 0;
			this.FldCheckboxField2.Value = ((short)(0));
			// 
			// FldGridField1
			// 
			this.FldGridField1.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.FldGridField1, "FldGridField1");
			this.FldGridField1.ButtonAdd = true;
			this.FldGridField1.ButtonDelete = true;
			this.FldGridField1.ButtonRepeat = false;
			this.FldGridField1.Fields = "|DSDBM_BLUETOOTH_DEVICE_NAME_UI|0  " +
    "|Text|0||DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI|2000     |Text|0|";
			this.FldGridField1.ID = "WirelessHeadsetDevices";
			this.FldGridField1.Name = "FldGridField1";
			// 
			// FldCheckboxField3
			// 
			this.FldCheckboxField3.AllowDrop = true;
			resources.ApplyResources(this.FldCheckboxField3, "FldCheckboxField3");
			this.FldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
			this.FldCheckboxField3.Caption = "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES";
			this.FldCheckboxField3.ID = "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES";
			this.FldCheckboxField3.LabelWidthFactor = 0.5;
			this.FldCheckboxField3.Name = "FldCheckboxField3";
			this.FldCheckboxField3.NavigatorStream = 0;
			this.FldCheckboxField3.Value = ((short)(0));
			// 
			// DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING
			// 
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.AllowDrop = true;
			resources.ApplyResources(this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING, "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING");
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Caption = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING";
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.ID = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING";
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.LabelWidthFactor = 0.5;
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Name = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING";
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.NavigatorStream = 0;
			this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Value = ((short)(0));
			// 
			// usrctlBluetooth
			// 
			this.Controls.Add(this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING);
			this.Controls.Add(this.FldCheckboxField3);
			this.Controls.Add(this.FldGridField1);
			this.Controls.Add(this.FldCheckboxField2);
			this.Controls.Add(this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI);
			this.Controls.Add(this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION);
			this.Name = "usrctlBluetooth";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION, 0);
			this.Controls.SetChildIndex(this.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI, 0);
			this.Controls.SetChildIndex(this.FldCheckboxField2, 0);
			this.Controls.SetChildIndex(this.FldGridField1, 0);
			this.Controls.SetChildIndex(this.FldCheckboxField3, 0);
			this.Controls.SetChildIndex(this.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING, 0);
			this.ResumeLayout(false);
		}
		internal fldComboField DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION;
		internal fldCheckboxField DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI;
		internal fldCheckboxField FldCheckboxField2;
		internal fldGridField FldGridField1;
		internal fldCheckboxField FldCheckboxField3;
		internal fldCheckboxField DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING;
	}

}
