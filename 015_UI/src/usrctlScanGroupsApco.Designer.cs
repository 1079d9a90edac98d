namespace UI
{
   using System;
   using Microsoft.VisualBasic.CompilerServices;
   using System.Diagnostics;
   using System.Diagnostics.CodeAnalysis;
   using System.Windows.Forms;
   using System.Drawing;


   [DesignerGenerated()]
   internal class usrctlScanGroupsApco : XPAUserControlBase
   {

      [DebuggerNonUserCode()]
      public usrctlScanGroupsApco()
      {
         InitializeComponent();
      }

      //UserControl1 overrides dispose to clean up the component list.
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

      [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
      [DebuggerStepThrough()]
      private void InitializeComponent()
      {
         System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UI.usrctlScanGroupsApco));
         this.fldPageNavigator1 = new UI.fldPageNavigator();
         this.grdGroups = new UI.fldGridField();
         this.TabControl = new System.Windows.Forms.TabControl();
         this.TabPage0 = new System.Windows.Forms.TabPage();
         this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
         this.fraGroupMembership = new UI.fldFrame();
         this.grdMembership = new UI.fldGridField();
         this.TabPage1 = new System.Windows.Forms.TabPage();
         this.fraGroupID = new UI.fldFrame();
         this.cboGroupType = new UI.fldComboField();
         this.txtPostTxGroupHoldTime = new UI.fldTextField();
         this.txtPreTxGroupHoldTime = new UI.fldTextField();
         this.chkResumeScanWhenPutOnHook = new UI.fldCheckboxField();
         this.chkOffHookScan_t9k = new UI.fldCheckboxField();
         this.TabPage2 = new System.Windows.Forms.TabPage();
         this.FldFrame1 = new UI.fldFrame();
         this.FldCheckboxField5 = new UI.fldCheckboxField();
         this.fraScan = new UI.fldFrame();
         this.FldCheckboxField4 = new UI.fldCheckboxField();
         this.fldTextField2 = new UI.fldTextField();
         this.fldCheckboxField1 = new UI.fldCheckboxField();
         this.txtGroupSleepTime_t9k = new UI.fldTextField();
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID = new UI.fldIdTrackerField();
         this.ScanPresetTxChannel_t9k = new UI.fldIdTrackerField();
         this.cboScanTxChannelSelect = new UI.fldComboField();
         this.cboScanDefaultTxChannel = new UI.fldComboField();
         this.chkScanInclCurrentChan = new UI.fldCheckboxField();
         this.cboScanType = new UI.fldComboField();
         this.cboScanGroupDisplayIndicator = new UI.fldComboField();
         this.chkScanWithSubaudNonPriChans = new UI.fldCheckboxField();
         this.StopScanOnPTT_t9k = new UI.fldCheckboxField();
         this.TabPage3 = new System.Windows.Forms.TabPage();
         this.FldFrameGlobalVote = new UI.fldFrame();
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN = new UI.fldCheckboxField();
         this.fraVoteSettings = new UI.fldFrame();
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH = new UI.fldTextField();
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM = new UI.fldCheckboxField();
         this.fldTextField1 = new UI.fldTextField();
         this.chkFastVote = new UI.fldCheckboxField();
         this.ReVoteInterval_t9k = new UI.fldTextField();
         this.GroupVotingLeadinDelay_t9k = new UI.fldTextField();
         this.RevoteOnPTTRelease = new UI.fldCheckboxField();
         this.GroupVote = new UI.fldComboField();
         this.TabPage4 = new System.Windows.Forms.TabPage();
         this.fraPriorityScan = new UI.fldFrame();
         this.fldCheckboxField3 = new UI.fldCheckboxField();
         this.chkDeletePriChans = new UI.fldCheckboxField();
         this.txtBusyPrioSampleTimer = new UI.fldTextField();
         this.chkSubaudScanPriority = new UI.fldCheckboxField();
         this.txtCapturedChanPriSampleTime = new UI.fldTextField();
         this.txtNonCapturedChanPriSampleTime = new UI.fldTextField();
         this.cboPriorityScan_t9k = new UI.fldComboField();
         this.Priority1Channel_t9k = new UI.fldIdTrackerField();
         this.Priority2Channel_t9k = new UI.fldIdTrackerField();
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID = new UI.fldIdTrackerField();
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID = new UI.fldIdTrackerField();
         this.fldCheckboxField2 = new UI.fldCheckboxField();
         this.DualPriorityScan_t9k = new UI.fldComboField();
         this.TabPage5 = new System.Windows.Forms.TabPage();
         this.MixedModeScanGlobals1 = new UI.MixedModeScanGlobals();
         this.ScanGlobals1 = new UI.ScanGlobals();
         this.fldPageNavigator2 = new UI.fldPageNavigator();
         this.lblDeveloperNote = new System.Windows.Forms.Label();
         this.TabControl.SuspendLayout();
         this.TabPage0.SuspendLayout();
         this.TableLayoutPanel1.SuspendLayout();
         this.fraGroupMembership.SuspendLayout();
         this.TabPage1.SuspendLayout();
         this.fraGroupID.SuspendLayout();
         this.TabPage2.SuspendLayout();
         this.FldFrame1.SuspendLayout();
         this.fraScan.SuspendLayout();
         this.TabPage3.SuspendLayout();
         this.FldFrameGlobalVote.SuspendLayout();
         this.fraVoteSettings.SuspendLayout();
         this.TabPage4.SuspendLayout();
         this.fraPriorityScan.SuspendLayout();
         this.TabPage5.SuspendLayout();
         this.SuspendLayout();
         // 
         // fldPageNavigator1
         // 
         resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
         this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
         this.fldPageNavigator1.ButtonAdd = true;
         this.fldPageNavigator1.ButtonDelete = true;
         this.fldPageNavigator1.ButtonRepeat = false;
         this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
         this.fldPageNavigator1.GridControl = this.grdGroups;
         this.fldPageNavigator1.GridID = "ScanGroups";
         this.fldPageNavigator1.GuideUIID = "GroupLabel";
         this.fldPageNavigator1.Name = "fldPageNavigator1";
         this.fldPageNavigator1.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldPageNavigator1.NumberRecords = 0;
         this.fldPageNavigator1.Position = 0;
         this.fldPageNavigator1.PositionStorageUIID = "CurrentScanGroup";
         this.fldPageNavigator1.SubNavigator = "";
         // 
         // grdGroups
         // 
         this.grdGroups.AllowUserToDeleteRows = true;
         this.grdGroups.BackColor = System.Drawing.SystemColors.Control;
         this.grdGroups.ButtonAdd = false;
         this.grdGroups.ButtonDelete = false;
         this.grdGroups.ButtonRepeat = false;
         resources.ApplyResources(this.grdGroups, "grdGroups");
         this.grdGroups.Fields = "|DSDBM_GROUP_GROUP_NUMBER_UI|750   |ID Tracker|0||GroupLabel|1500  |Text|0|";
         this.grdGroups.ID = "ScanGroups";
         this.grdGroups.Name = "grdGroups";
         this.grdGroups.RebindOnAdd = true;
         // 
         // TabControl
         // 
         resources.ApplyResources(this.TabControl, "TabControl");
         this.TabControl.Controls.Add(this.TabPage0);
         this.TabControl.Controls.Add(this.TabPage1);
         this.TabControl.Controls.Add(this.TabPage2);
         this.TabControl.Controls.Add(this.TabPage3);
         this.TabControl.Controls.Add(this.TabPage4);
         this.TabControl.Controls.Add(this.TabPage5);
         this.TabControl.Multiline = true;
         this.TabControl.Name = "TabControl";
         this.TabControl.SelectedIndex = 0;
         this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
         // 
         // TabPage0
         // 
         this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage0.Controls.Add(this.TableLayoutPanel1);
         resources.ApplyResources(this.TabPage0, "TabPage0");
         this.TabPage0.Name = "TabPage0";
         // 
         // TableLayoutPanel1
         // 
         resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
         this.TableLayoutPanel1.Controls.Add(this.grdGroups, 0, 0);
         this.TableLayoutPanel1.Controls.Add(this.fraGroupMembership, 1, 0);
         this.TableLayoutPanel1.Name = "TableLayoutPanel1";
         // 
         // fraGroupMembership
         // 
         this.fraGroupMembership.Controls.Add(this.grdMembership);
         resources.ApplyResources(this.fraGroupMembership, "fraGroupMembership");
         this.fraGroupMembership.Name = "fraGroupMembership";
         this.fraGroupMembership.TabStop = false;
         // 
         // grdMembership
         // 
         this.grdMembership.AllowUserToDeleteRows = true;
         this.grdMembership.BackColor = System.Drawing.SystemColors.Control;
         this.grdMembership.ButtonAdd = true;
         this.grdMembership.ButtonDelete = true;
         this.grdMembership.ButtonRepeat = false;
         resources.ApplyResources(this.grdMembership, "grdMembership");
         this.grdMembership.Fields = ("|DSDBM_GROUP_CHANNEL_ZONE_ID|1500  |ID Tracker|0|0" + (char)(13) + (char)(10) + "|DSDBM_GROUP_CHANNEL_NR|2000  |ID Tracker|0|0" + (char)(13) + (char)(10) + "|DSDBM_GROUP_MEMBER_IS_EDITABLE|1000  |Combo|0|0" + (char)(13) + (char)(10) + "|DSDBM_GROUP_MEMBER_TYPE|1100  |Combo|0|0");
         this.grdMembership.ID = "GroupMembership";
         this.grdMembership.Name = "grdMembership";
         this.grdMembership.ParentGrid = this.grdGroups;
         this.grdMembership.RebindOnAdd = true;
         this.grdMembership.Sortable = false;
         // 
         // TabPage1
         // 
         this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage1.Controls.Add(this.fraGroupID);
         resources.ApplyResources(this.TabPage1, "TabPage1");
         this.TabPage1.Name = "TabPage1";
         // 
         // fraGroupID
         // 
         this.fraGroupID.Controls.Add(this.cboGroupType);
         this.fraGroupID.Controls.Add(this.txtPostTxGroupHoldTime);
         this.fraGroupID.Controls.Add(this.txtPreTxGroupHoldTime);
         this.fraGroupID.Controls.Add(this.chkResumeScanWhenPutOnHook);
         this.fraGroupID.Controls.Add(this.chkOffHookScan_t9k);
         resources.ApplyResources(this.fraGroupID, "fraGroupID");
         this.fraGroupID.Name = "fraGroupID";
         this.fraGroupID.TabStop = false;
         // 
         // cboGroupType
         // 
         this.cboGroupType.AllowDrop = true;
         this.cboGroupType.BackColor = System.Drawing.SystemColors.Control;
         this.cboGroupType.Caption = "GroupType_t9k";
         resources.ApplyResources(this.cboGroupType, "cboGroupType");
         this.cboGroupType.ID = "GroupType_t9k";
         this.cboGroupType.LabelWidthFactor = 0.5;
         this.cboGroupType.Name = "cboGroupType";
         this.cboGroupType.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // txtPostTxGroupHoldTime
         // 
         this.txtPostTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
         this.txtPostTxGroupHoldTime.Caption = "PostTxGroupHoldTime_t9k";
         resources.ApplyResources(this.txtPostTxGroupHoldTime, "txtPostTxGroupHoldTime");
         this.txtPostTxGroupHoldTime.ID = "PostTxGroupHoldTime_t9k";
         this.txtPostTxGroupHoldTime.LabelWidthFactor = 0.5;
         this.txtPostTxGroupHoldTime.Name = "txtPostTxGroupHoldTime";
         this.txtPostTxGroupHoldTime.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtPostTxGroupHoldTime.ReadOnly = false;
         // 
         // txtPreTxGroupHoldTime
         // 
         this.txtPreTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
         this.txtPreTxGroupHoldTime.Caption = "PreTxGroupHoldTime_t9k";
         resources.ApplyResources(this.txtPreTxGroupHoldTime, "txtPreTxGroupHoldTime");
         this.txtPreTxGroupHoldTime.ID = "PreTxGroupHoldTime_t9k";
         this.txtPreTxGroupHoldTime.LabelWidthFactor = 0.5;
         this.txtPreTxGroupHoldTime.Name = "txtPreTxGroupHoldTime";
         this.txtPreTxGroupHoldTime.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtPreTxGroupHoldTime.ReadOnly = false;
         // 
         // chkResumeScanWhenPutOnHook
         // 
         this.chkResumeScanWhenPutOnHook.AllowDrop = true;
         this.chkResumeScanWhenPutOnHook.BackColor = System.Drawing.SystemColors.Control;
         this.chkResumeScanWhenPutOnHook.Caption = "ResumeScanWhenPutOnHook_t9k";
         resources.ApplyResources(this.chkResumeScanWhenPutOnHook, "chkResumeScanWhenPutOnHook");
         this.chkResumeScanWhenPutOnHook.ID = "ResumeScanWhenPutOnHook_t9k";
         this.chkResumeScanWhenPutOnHook.LabelWidthFactor = 0.5;
         this.chkResumeScanWhenPutOnHook.Name = "chkResumeScanWhenPutOnHook";
         this.chkResumeScanWhenPutOnHook.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkResumeScanWhenPutOnHook.Value = System.Convert.ToInt16(0);
         // 
         // chkOffHookScan_t9k
         // 
         this.chkOffHookScan_t9k.AllowDrop = true;
         this.chkOffHookScan_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.chkOffHookScan_t9k.Caption = "OffHookScan_t9k";
         resources.ApplyResources(this.chkOffHookScan_t9k, "chkOffHookScan_t9k");
         this.chkOffHookScan_t9k.ID = "OffHookScan_t9k";
         this.chkOffHookScan_t9k.LabelWidthFactor = 0.5;
         this.chkOffHookScan_t9k.Name = "chkOffHookScan_t9k";
         this.chkOffHookScan_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkOffHookScan_t9k.Value = System.Convert.ToInt16(0);
         // 
         // TabPage2
         // 
         this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage2.Controls.Add(this.FldFrame1);
         this.TabPage2.Controls.Add(this.fraScan);
         resources.ApplyResources(this.TabPage2, "TabPage2");
         this.TabPage2.Name = "TabPage2";
         // 
         // FldFrame1
         // 
         this.FldFrame1.Controls.Add(this.FldCheckboxField5);
         resources.ApplyResources(this.FldFrame1, "FldFrame1");
         this.FldFrame1.Name = "FldFrame1";
         this.FldFrame1.TabStop = false;
         // 
         // FldCheckboxField5
         // 
         this.FldCheckboxField5.AllowDrop = true;
         this.FldCheckboxField5.BackColor = System.Drawing.SystemColors.Control;
         this.FldCheckboxField5.Caption = "DSDBM_ALLOW_SCANNING_ACTIVATION_ON_VOTING_CHANNEL";
         resources.ApplyResources(this.FldCheckboxField5, "FldCheckboxField5");
         this.FldCheckboxField5.ID = "DSDBM_ALLOW_SCANNING_ACTIVATION_ON_VOTING_CHANNEL";
         this.FldCheckboxField5.LabelWidthFactor = 0.7;
         this.FldCheckboxField5.Name = "FldCheckboxField5";
         this.FldCheckboxField5.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Group;
         this.FldCheckboxField5.Value = System.Convert.ToInt16(1);
         // 
         // fraScan
         // 
         this.fraScan.Controls.Add(this.FldCheckboxField4);
         this.fraScan.Controls.Add(this.fldTextField2);
         this.fraScan.Controls.Add(this.fldCheckboxField1);
         this.fraScan.Controls.Add(this.txtGroupSleepTime_t9k);
         this.fraScan.Controls.Add(this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID);
         this.fraScan.Controls.Add(this.ScanPresetTxChannel_t9k);
         this.fraScan.Controls.Add(this.cboScanTxChannelSelect);
         this.fraScan.Controls.Add(this.cboScanDefaultTxChannel);
         this.fraScan.Controls.Add(this.chkScanInclCurrentChan);
         this.fraScan.Controls.Add(this.cboScanType);
         this.fraScan.Controls.Add(this.cboScanGroupDisplayIndicator);
         this.fraScan.Controls.Add(this.chkScanWithSubaudNonPriChans);
         this.fraScan.Controls.Add(this.StopScanOnPTT_t9k);
         resources.ApplyResources(this.fraScan, "fraScan");
         this.fraScan.Name = "fraScan";
         this.fraScan.TabStop = false;
         // 
         // FldCheckboxField4
         // 
         this.FldCheckboxField4.BackColor = System.Drawing.SystemColors.Control;
         this.FldCheckboxField4.Caption = "DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS";
         resources.ApplyResources(this.FldCheckboxField4, "FldCheckboxField4");
         this.FldCheckboxField4.ID = "DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS";
         this.FldCheckboxField4.LabelWidthFactor = 0.7;
         this.FldCheckboxField4.Name = "FldCheckboxField4";
         this.FldCheckboxField4.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.FldCheckboxField4.Value = System.Convert.ToInt16(0);
         // 
         // fldTextField2
         // 
         this.fldTextField2.BackColor = System.Drawing.SystemColors.Control;
         this.fldTextField2.Caption = "MaxGroupMembers";
         resources.ApplyResources(this.fldTextField2, "fldTextField2");
         this.fldTextField2.ID = "MaxGroupMembers";
         this.fldTextField2.LabelWidthFactor = 0.7;
         this.fldTextField2.Name = "fldTextField2";
         this.fldTextField2.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldTextField2.ReadOnly = false;
         this.fldTextField2.TabStop = false;
         // 
         // fldCheckboxField1
         // 
         this.fldCheckboxField1.AllowDrop = true;
         this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
         this.fldCheckboxField1.Caption = "DSDBM_PROG_GROUP_ENABLED";
         resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
         this.fldCheckboxField1.ID = "DSDBM_PROG_GROUP_ENABLED";
         this.fldCheckboxField1.LabelWidthFactor = 0.7;
         this.fldCheckboxField1.Name = "fldCheckboxField1";
         this.fldCheckboxField1.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
         // 
         // txtGroupSleepTime_t9k
         // 
         this.txtGroupSleepTime_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.txtGroupSleepTime_t9k.Caption = "GroupSleepTime_t9k";
         resources.ApplyResources(this.txtGroupSleepTime_t9k, "txtGroupSleepTime_t9k");
         this.txtGroupSleepTime_t9k.ID = "GroupSleepTime_t9k";
         this.txtGroupSleepTime_t9k.LabelWidthFactor = 0.64;
         this.txtGroupSleepTime_t9k.Name = "txtGroupSleepTime_t9k";
         this.txtGroupSleepTime_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtGroupSleepTime_t9k.ReadOnly = false;
         this.txtGroupSleepTime_t9k.TabStop = false;
         // 
         // DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID
         // 
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.AllowDrop = true;
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.Caption = "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID";
         resources.ApplyResources(this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID, "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID");
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.ID = "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID";
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.LabelWidthFactor = 0.45;
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.Name = "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID";
         this.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // ScanPresetTxChannel_t9k
         // 
         this.ScanPresetTxChannel_t9k.AllowDrop = true;
         this.ScanPresetTxChannel_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.ScanPresetTxChannel_t9k.Caption = "ScanPresetTxChannel_t9k";
         resources.ApplyResources(this.ScanPresetTxChannel_t9k, "ScanPresetTxChannel_t9k");
         this.ScanPresetTxChannel_t9k.ID = "ScanPresetTxChannel_t9k";
         this.ScanPresetTxChannel_t9k.LabelWidthFactor = 0.45;
         this.ScanPresetTxChannel_t9k.Name = "ScanPresetTxChannel_t9k";
         this.ScanPresetTxChannel_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // cboScanTxChannelSelect
         // 
         this.cboScanTxChannelSelect.AllowDrop = true;
         this.cboScanTxChannelSelect.BackColor = System.Drawing.SystemColors.Control;
         this.cboScanTxChannelSelect.Caption = "ScanTxChannelSelect_t9k";
         resources.ApplyResources(this.cboScanTxChannelSelect, "cboScanTxChannelSelect");
         this.cboScanTxChannelSelect.ID = "ScanTxChannelSelect_t9k";
         this.cboScanTxChannelSelect.LabelWidthFactor = 0.45;
         this.cboScanTxChannelSelect.Name = "cboScanTxChannelSelect";
         this.cboScanTxChannelSelect.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // cboScanDefaultTxChannel
         // 
         this.cboScanDefaultTxChannel.AllowDrop = true;
         this.cboScanDefaultTxChannel.BackColor = System.Drawing.SystemColors.Control;
         this.cboScanDefaultTxChannel.Caption = "ScanDefaultTxChannel_t9k";
         resources.ApplyResources(this.cboScanDefaultTxChannel, "cboScanDefaultTxChannel");
         this.cboScanDefaultTxChannel.ID = "ScanDefaultTxChannel_t9k";
         this.cboScanDefaultTxChannel.LabelWidthFactor = 0.45;
         this.cboScanDefaultTxChannel.Name = "cboScanDefaultTxChannel";
         this.cboScanDefaultTxChannel.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // chkScanInclCurrentChan
         // 
         this.chkScanInclCurrentChan.AllowDrop = true;
         this.chkScanInclCurrentChan.BackColor = System.Drawing.SystemColors.Control;
         this.chkScanInclCurrentChan.Caption = "ScanInclCurrentChan_t9k";
         resources.ApplyResources(this.chkScanInclCurrentChan, "chkScanInclCurrentChan");
         this.chkScanInclCurrentChan.ID = "ScanInclCurrentChan_t9k";
         this.chkScanInclCurrentChan.LabelWidthFactor = 0.7;
         this.chkScanInclCurrentChan.Name = "chkScanInclCurrentChan";
         this.chkScanInclCurrentChan.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkScanInclCurrentChan.Value = System.Convert.ToInt16(0);
         // 
         // cboScanType
         // 
         this.cboScanType.AllowDrop = true;
         this.cboScanType.BackColor = System.Drawing.SystemColors.Control;
         this.cboScanType.Caption = "ScanType_t9k";
         resources.ApplyResources(this.cboScanType, "cboScanType");
         this.cboScanType.ID = "ScanType_t9k";
         this.cboScanType.LabelWidthFactor = 0.45;
         this.cboScanType.Name = "cboScanType";
         this.cboScanType.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // cboScanGroupDisplayIndicator
         // 
         this.cboScanGroupDisplayIndicator.AllowDrop = true;
         this.cboScanGroupDisplayIndicator.BackColor = System.Drawing.SystemColors.Control;
         this.cboScanGroupDisplayIndicator.Caption = "ScanGroupDisplayIndicator_t9k";
         resources.ApplyResources(this.cboScanGroupDisplayIndicator, "cboScanGroupDisplayIndicator");
         this.cboScanGroupDisplayIndicator.ID = "ScanGroupDisplayIndicator_t9k";
         this.cboScanGroupDisplayIndicator.LabelWidthFactor = 0.42;
         this.cboScanGroupDisplayIndicator.Name = "cboScanGroupDisplayIndicator";
         this.cboScanGroupDisplayIndicator.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // chkScanWithSubaudNonPriChans
         // 
         this.chkScanWithSubaudNonPriChans.AllowDrop = true;
         this.chkScanWithSubaudNonPriChans.BackColor = System.Drawing.SystemColors.Control;
         this.chkScanWithSubaudNonPriChans.Caption = "SubaudScanNonPriority_t9k";
         resources.ApplyResources(this.chkScanWithSubaudNonPriChans, "chkScanWithSubaudNonPriChans");
         this.chkScanWithSubaudNonPriChans.ID = "SubaudScanNonPriority_t9k";
         this.chkScanWithSubaudNonPriChans.LabelWidthFactor = 0.7;
         this.chkScanWithSubaudNonPriChans.Name = "chkScanWithSubaudNonPriChans";
         this.chkScanWithSubaudNonPriChans.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkScanWithSubaudNonPriChans.Value = System.Convert.ToInt16(0);
         // 
         // StopScanOnPTT_t9k
         // 
         this.StopScanOnPTT_t9k.AllowDrop = true;
         this.StopScanOnPTT_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.StopScanOnPTT_t9k.Caption = "StopScanOnPTT_t9k";
         resources.ApplyResources(this.StopScanOnPTT_t9k, "StopScanOnPTT_t9k");
         this.StopScanOnPTT_t9k.ID = "StopScanOnPTT_t9k";
         this.StopScanOnPTT_t9k.LabelWidthFactor = 0.7;
         this.StopScanOnPTT_t9k.Name = "StopScanOnPTT_t9k";
         this.StopScanOnPTT_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.StopScanOnPTT_t9k.Value = System.Convert.ToInt16(0);
         // 
         // TabPage3
         // 
         this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage3.Controls.Add(this.FldFrameGlobalVote);
         this.TabPage3.Controls.Add(this.fraVoteSettings);
         resources.ApplyResources(this.TabPage3, "TabPage3");
         this.TabPage3.Name = "TabPage3";
         // 
         // FldFrameGlobalVote
         // 
         this.FldFrameGlobalVote.Controls.Add(this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN);
         resources.ApplyResources(this.FldFrameGlobalVote, "FldFrameGlobalVote");
         this.FldFrameGlobalVote.Name = "FldFrameGlobalVote";
         this.FldFrameGlobalVote.TabStop = false;
         // 
         // DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN
         // 
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.AllowDrop = true;
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.Caption = "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN";
         resources.ApplyResources(this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN, "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN");
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.ID = "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN";
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.LabelWidthFactor = 0.7;
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.Name = "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN";
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Group;
         this.DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN.Value = System.Convert.ToInt16(1);
         // 
         // fraVoteSettings
         // 
         this.fraVoteSettings.Controls.Add(this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH);
         this.fraVoteSettings.Controls.Add(this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM);
         this.fraVoteSettings.Controls.Add(this.fldTextField1);
         this.fraVoteSettings.Controls.Add(this.chkFastVote);
         this.fraVoteSettings.Controls.Add(this.ReVoteInterval_t9k);
         this.fraVoteSettings.Controls.Add(this.GroupVotingLeadinDelay_t9k);
         this.fraVoteSettings.Controls.Add(this.RevoteOnPTTRelease);
         this.fraVoteSettings.Controls.Add(this.GroupVote);
         resources.ApplyResources(this.fraVoteSettings, "fraVoteSettings");
         this.fraVoteSettings.Name = "fraVoteSettings";
         this.fraVoteSettings.TabStop = false;
         // 
         // DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH
         // 
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.Caption = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH";
         resources.ApplyResources(this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH, "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH");
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.ID = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH";
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.LabelWidthFactor = 0.7;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.Name = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH";
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH.ReadOnly = false;
         // 
         // DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM
         // 
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.AllowDrop = true;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.Caption = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM";
         resources.ApplyResources(this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM, "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM");
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.ID = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM";
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.LabelWidthFactor = 0.54;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.Name = "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM";
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM.Value = System.Convert.ToInt16(1);
         // 
         // fldTextField1
         // 
         this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
         this.fldTextField1.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
         resources.ApplyResources(this.fldTextField1, "fldTextField1");
         this.fldTextField1.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
         this.fldTextField1.LabelWidthFactor = 0.7;
         this.fldTextField1.Name = "fldTextField1";
         this.fldTextField1.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldTextField1.ReadOnly = false;
         // 
         // chkFastVote
         // 
         this.chkFastVote.AllowDrop = true;
         this.chkFastVote.BackColor = System.Drawing.SystemColors.Control;
         this.chkFastVote.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
         resources.ApplyResources(this.chkFastVote, "chkFastVote");
         this.chkFastVote.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
         this.chkFastVote.LabelWidthFactor = 0.54;
         this.chkFastVote.Name = "chkFastVote";
         this.chkFastVote.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkFastVote.Value = System.Convert.ToInt16(1);
         // 
         // ReVoteInterval_t9k
         // 
         this.ReVoteInterval_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.ReVoteInterval_t9k.Caption = "ReVoteInterval_t9k";
         resources.ApplyResources(this.ReVoteInterval_t9k, "ReVoteInterval_t9k");
         this.ReVoteInterval_t9k.ID = "ReVoteInterval_t9k";
         this.ReVoteInterval_t9k.LabelWidthFactor = 0.54;
         this.ReVoteInterval_t9k.Name = "ReVoteInterval_t9k";
         this.ReVoteInterval_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.ReVoteInterval_t9k.ReadOnly = false;
         // 
         // GroupVotingLeadinDelay_t9k
         // 
         this.GroupVotingLeadinDelay_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.GroupVotingLeadinDelay_t9k.Caption = "GroupVotingLeadinDelay_t9k";
         resources.ApplyResources(this.GroupVotingLeadinDelay_t9k, "GroupVotingLeadinDelay_t9k");
         this.GroupVotingLeadinDelay_t9k.ID = "GroupVotingLeadinDelay_t9k";
         this.GroupVotingLeadinDelay_t9k.LabelWidthFactor = 0.54;
         this.GroupVotingLeadinDelay_t9k.Name = "GroupVotingLeadinDelay_t9k";
         this.GroupVotingLeadinDelay_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.GroupVotingLeadinDelay_t9k.ReadOnly = false;
         // 
         // RevoteOnPTTRelease
         // 
         this.RevoteOnPTTRelease.AllowDrop = true;
         this.RevoteOnPTTRelease.BackColor = System.Drawing.SystemColors.Control;
         this.RevoteOnPTTRelease.Caption = "RevoteOnPTTRelease";
         resources.ApplyResources(this.RevoteOnPTTRelease, "RevoteOnPTTRelease");
         this.RevoteOnPTTRelease.ID = "RevoteOnPTTRelease";
         this.RevoteOnPTTRelease.LabelWidthFactor = 0.54;
         this.RevoteOnPTTRelease.Name = "RevoteOnPTTRelease";
         this.RevoteOnPTTRelease.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.RevoteOnPTTRelease.Value = System.Convert.ToInt16(1);
         // 
         // GroupVote
         // 
         this.GroupVote.AllowDrop = true;
         this.GroupVote.BackColor = System.Drawing.SystemColors.Control;
         this.GroupVote.Caption = "GroupVote";
         resources.ApplyResources(this.GroupVote, "GroupVote");
         this.GroupVote.ID = "GroupVote";
         this.GroupVote.LabelWidthFactor = 0.44;
         this.GroupVote.Name = "GroupVote";
         this.GroupVote.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // TabPage4
         // 
         this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage4.Controls.Add(this.fraPriorityScan);
         resources.ApplyResources(this.TabPage4, "TabPage4");
         this.TabPage4.Name = "TabPage4";
         // 
         // fraPriorityScan
         // 
         this.fraPriorityScan.Controls.Add(this.fldCheckboxField3);
         this.fraPriorityScan.Controls.Add(this.chkDeletePriChans);
         this.fraPriorityScan.Controls.Add(this.txtBusyPrioSampleTimer);
         this.fraPriorityScan.Controls.Add(this.chkSubaudScanPriority);
         this.fraPriorityScan.Controls.Add(this.txtCapturedChanPriSampleTime);
         this.fraPriorityScan.Controls.Add(this.txtNonCapturedChanPriSampleTime);
         this.fraPriorityScan.Controls.Add(this.cboPriorityScan_t9k);
         this.fraPriorityScan.Controls.Add(this.Priority1Channel_t9k);
         this.fraPriorityScan.Controls.Add(this.Priority2Channel_t9k);
         this.fraPriorityScan.Controls.Add(this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID);
         this.fraPriorityScan.Controls.Add(this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID);
         this.fraPriorityScan.Controls.Add(this.fldCheckboxField2);
         this.fraPriorityScan.Controls.Add(this.DualPriorityScan_t9k);
         resources.ApplyResources(this.fraPriorityScan, "fraPriorityScan");
         this.fraPriorityScan.Name = "fraPriorityScan";
         this.fraPriorityScan.TabStop = false;
         // 
         // fldCheckboxField3
         // 
         this.fldCheckboxField3.AllowDrop = true;
         this.fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
         this.fldCheckboxField3.Caption = "PermanentDeleteP2Channel";
         resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
         this.fldCheckboxField3.ID = "PermanentDeleteP2Channel";
         this.fldCheckboxField3.LabelWidthFactor = 0.75;
         this.fldCheckboxField3.Name = "fldCheckboxField3";
         this.fldCheckboxField3.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldCheckboxField3.Value = System.Convert.ToInt16(0);
         // 
         // chkDeletePriChans
         // 
         this.chkDeletePriChans.AllowDrop = true;
         this.chkDeletePriChans.BackColor = System.Drawing.SystemColors.Control;
         this.chkDeletePriChans.Caption = "NuisanceDeletePriority1Channels";
         resources.ApplyResources(this.chkDeletePriChans, "chkDeletePriChans");
         this.chkDeletePriChans.ID = "NuisanceDeletePriority1Channels";
         this.chkDeletePriChans.LabelWidthFactor = 0.75;
         this.chkDeletePriChans.Name = "chkDeletePriChans";
         this.chkDeletePriChans.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkDeletePriChans.Value = System.Convert.ToInt16(0);
         // 
         // txtBusyPrioSampleTimer
         // 
         this.txtBusyPrioSampleTimer.BackColor = System.Drawing.SystemColors.Control;
         this.txtBusyPrioSampleTimer.Caption = "BusyPrioritySampleTime_t9k";
         resources.ApplyResources(this.txtBusyPrioSampleTimer, "txtBusyPrioSampleTimer");
         this.txtBusyPrioSampleTimer.ID = "BusyPrioritySampleTime_t9k";
         this.txtBusyPrioSampleTimer.LabelWidthFactor = 0.75;
         this.txtBusyPrioSampleTimer.Name = "txtBusyPrioSampleTimer";
         this.txtBusyPrioSampleTimer.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtBusyPrioSampleTimer.ReadOnly = false;
         // 
         // chkSubaudScanPriority
         // 
         this.chkSubaudScanPriority.AllowDrop = true;
         this.chkSubaudScanPriority.BackColor = System.Drawing.SystemColors.Control;
         this.chkSubaudScanPriority.Caption = "SubaudScanPriority_t9k";
         resources.ApplyResources(this.chkSubaudScanPriority, "chkSubaudScanPriority");
         this.chkSubaudScanPriority.ID = "SubaudScanPriority_t9k";
         this.chkSubaudScanPriority.LabelWidthFactor = 0.75;
         this.chkSubaudScanPriority.Name = "chkSubaudScanPriority";
         this.chkSubaudScanPriority.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.chkSubaudScanPriority.Value = System.Convert.ToInt16(0);
         // 
         // txtCapturedChanPriSampleTime
         // 
         this.txtCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
         this.txtCapturedChanPriSampleTime.Caption = "CapturedChanPriSampleTime_t9k";
         resources.ApplyResources(this.txtCapturedChanPriSampleTime, "txtCapturedChanPriSampleTime");
         this.txtCapturedChanPriSampleTime.ID = "CapturedChanPriSampleTime_t9k";
         this.txtCapturedChanPriSampleTime.LabelWidthFactor = 0.75;
         this.txtCapturedChanPriSampleTime.Name = "txtCapturedChanPriSampleTime";
         this.txtCapturedChanPriSampleTime.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtCapturedChanPriSampleTime.ReadOnly = false;
         // 
         // txtNonCapturedChanPriSampleTime
         // 
         this.txtNonCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
         this.txtNonCapturedChanPriSampleTime.Caption = "NonCapturedChanPriSampleTime_t9k";
         resources.ApplyResources(this.txtNonCapturedChanPriSampleTime, "txtNonCapturedChanPriSampleTime");
         this.txtNonCapturedChanPriSampleTime.ID = "NonCapturedChanPriSampleTime_t9k";
         this.txtNonCapturedChanPriSampleTime.LabelWidthFactor = 0.75;
         this.txtNonCapturedChanPriSampleTime.Name = "txtNonCapturedChanPriSampleTime";
         this.txtNonCapturedChanPriSampleTime.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.txtNonCapturedChanPriSampleTime.ReadOnly = false;
         // 
         // cboPriorityScan_t9k
         // 
         this.cboPriorityScan_t9k.AllowDrop = true;
         this.cboPriorityScan_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.cboPriorityScan_t9k.Caption = "PriorityScan_t9k";
         resources.ApplyResources(this.cboPriorityScan_t9k, "cboPriorityScan_t9k");
         this.cboPriorityScan_t9k.ID = "PriorityScan_t9k";
         this.cboPriorityScan_t9k.LabelWidthFactor = 0.48;
         this.cboPriorityScan_t9k.Name = "cboPriorityScan_t9k";
         this.cboPriorityScan_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // Priority1Channel_t9k
         // 
         this.Priority1Channel_t9k.AllowDrop = true;
         this.Priority1Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.Priority1Channel_t9k.Caption = "Priority1Channel_t9k";
         resources.ApplyResources(this.Priority1Channel_t9k, "Priority1Channel_t9k");
         this.Priority1Channel_t9k.ID = "Priority1Channel_t9k";
         this.Priority1Channel_t9k.LabelWidthFactor = 0.48;
         this.Priority1Channel_t9k.Name = "Priority1Channel_t9k";
         this.Priority1Channel_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // Priority2Channel_t9k
         // 
         this.Priority2Channel_t9k.AllowDrop = true;
         this.Priority2Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.Priority2Channel_t9k.Caption = "Priority2Channel_t9k";
         resources.ApplyResources(this.Priority2Channel_t9k, "Priority2Channel_t9k");
         this.Priority2Channel_t9k.ID = "Priority2Channel_t9k";
         this.Priority2Channel_t9k.LabelWidthFactor = 0.48;
         this.Priority2Channel_t9k.Name = "Priority2Channel_t9k";
         this.Priority2Channel_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // DSDBM_PRIORITY_1CHANNEL_ZONE_ID
         // 
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.AllowDrop = true;
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.Caption = "DSDBM_PRIORITY_1CHANNEL_ZONE_ID";
         resources.ApplyResources(this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID");
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.ID = "DSDBM_PRIORITY_1CHANNEL_ZONE_ID";
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.LabelWidthFactor = 0.48;
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.Name = "DSDBM_PRIORITY_1CHANNEL_ZONE_ID";
         this.DSDBM_PRIORITY_1CHANNEL_ZONE_ID.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // DSDBM_PRIORITY_2CHANNEL_ZONE_ID
         // 
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.AllowDrop = true;
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.Caption = "DSDBM_PRIORITY_2CHANNEL_ZONE_ID";
         resources.ApplyResources(this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID, "DSDBM_PRIORITY_2CHANNEL_ZONE_ID");
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.ID = "DSDBM_PRIORITY_2CHANNEL_ZONE_ID";
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.LabelWidthFactor = 0.48;
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.Name = "DSDBM_PRIORITY_2CHANNEL_ZONE_ID";
         this.DSDBM_PRIORITY_2CHANNEL_ZONE_ID.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // fldCheckboxField2
         // 
         this.fldCheckboxField2.AllowDrop = true;
         this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
         this.fldCheckboxField2.Caption = "NuisanceDeletePriority2Channels";
         resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
         this.fldCheckboxField2.ID = "NuisanceDeletePriority2Channels";
         this.fldCheckboxField2.LabelWidthFactor = 0.75;
         this.fldCheckboxField2.Name = "fldCheckboxField2";
         this.fldCheckboxField2.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         this.fldCheckboxField2.Value = System.Convert.ToInt16(0);
         // 
         // DualPriorityScan_t9k
         // 
         this.DualPriorityScan_t9k.AllowDrop = true;
         this.DualPriorityScan_t9k.BackColor = System.Drawing.SystemColors.Control;
         this.DualPriorityScan_t9k.Caption = "DualPriorityScan_t9k";
         resources.ApplyResources(this.DualPriorityScan_t9k, "DualPriorityScan_t9k");
         this.DualPriorityScan_t9k.ID = "DualPriorityScan_t9k";
         this.DualPriorityScan_t9k.LabelWidthFactor = 0.48;
         this.DualPriorityScan_t9k.Name = "DualPriorityScan_t9k";
         this.DualPriorityScan_t9k.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.Match;
         // 
         // TabPage5
         // 
         this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
         this.TabPage5.Controls.Add(this.MixedModeScanGlobals1);
         this.TabPage5.Controls.Add(this.ScanGlobals1);
         resources.ApplyResources(this.TabPage5, "TabPage5");
         this.TabPage5.Name = "TabPage5";
         // 
         // MixedModeScanGlobals1
         // 
         resources.ApplyResources(this.MixedModeScanGlobals1, "MixedModeScanGlobals1");
         this.MixedModeScanGlobals1.Name = "MixedModeScanGlobals1";
         // 
         // ScanGlobals1
         // 
         resources.ApplyResources(this.ScanGlobals1, "ScanGlobals1");
         this.ScanGlobals1.Name = "ScanGlobals1";
         // 
         // fldPageNavigator2
         // 
         resources.ApplyResources(this.fldPageNavigator2, "fldPageNavigator2");
         this.fldPageNavigator2.BackColor = System.Drawing.SystemColors.Control;
         this.fldPageNavigator2.ButtonAdd = false;
         this.fldPageNavigator2.ButtonDelete = false;
         this.fldPageNavigator2.ButtonRepeat = false;
         this.fldPageNavigator2.Cursor = System.Windows.Forms.Cursors.Default;
         this.fldPageNavigator2.GridControl = null;
         this.fldPageNavigator2.GridID = null;
         this.fldPageNavigator2.GuideUIID = "ZoneLabel";
         this.fldPageNavigator2.Name = "fldPageNavigator2";
         this.fldPageNavigator2.NavigatorStream = UI.XPAUserControlBase.EnumNavigatorStream.System;
         this.fldPageNavigator2.NumberRecords = 0;
         this.fldPageNavigator2.Position = 0;
         this.fldPageNavigator2.PositionStorageUIID = "CurrentZoneNr";
         this.fldPageNavigator2.SubNavigator = "GroupLabel";
         // 
         // lblDeveloperNote
         // 
         this.lblDeveloperNote.BackColor = System.Drawing.Color.Yellow;
         this.lblDeveloperNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
         resources.ApplyResources(this.lblDeveloperNote, "lblDeveloperNote");
         this.lblDeveloperNote.ForeColor = System.Drawing.Color.Red;
         this.lblDeveloperNote.Name = "lblDeveloperNote";
         // 
         // usrctlScanGroupsApco
         // 
         this.Controls.Add(this.lblDeveloperNote);
         this.Controls.Add(this.fldPageNavigator2);
         this.Controls.Add(this.fldPageNavigator1);
         this.Controls.Add(this.TabControl);
         this.Name = "usrctlScanGroupsApco";
         resources.ApplyResources(this, "$this");
         this.Controls.SetChildIndex(this.TabControl, 0);
         this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
         this.Controls.SetChildIndex(this.fldPageNavigator2, 0);
         this.Controls.SetChildIndex(this.lblDeveloperNote, 0);
         this.TabControl.ResumeLayout(false);
         this.TabPage0.ResumeLayout(false);
         this.TableLayoutPanel1.ResumeLayout(false);
         this.fraGroupMembership.ResumeLayout(false);
         this.TabPage1.ResumeLayout(false);
         this.fraGroupID.ResumeLayout(false);
         this.TabPage2.ResumeLayout(false);
         this.FldFrame1.ResumeLayout(false);
         this.fraScan.ResumeLayout(false);
         this.TabPage3.ResumeLayout(false);
         this.FldFrameGlobalVote.ResumeLayout(false);
         this.fraVoteSettings.ResumeLayout(false);
         this.TabPage4.ResumeLayout(false);
         this.fraPriorityScan.ResumeLayout(false);
         this.TabPage5.ResumeLayout(false);
         this.ResumeLayout(false);

      }
      private fldPageNavigator fldPageNavigator1;
      private System.Windows.Forms.TabControl TabControl;
      private System.Windows.Forms.TabPage TabPage0;
      private fldGridField grdGroups;
      private fldFrame fraGroupMembership;
      private fldGridField grdMembership;
      private System.Windows.Forms.TabPage TabPage1;
      private fldFrame fraGroupID;
      private fldComboField cboGroupType;
      private fldTextField txtPostTxGroupHoldTime;
      private fldTextField txtPreTxGroupHoldTime;
      private fldCheckboxField chkResumeScanWhenPutOnHook;
      private fldCheckboxField chkOffHookScan_t9k;
      private System.Windows.Forms.TabPage TabPage2;
      private fldFrame fraScan;
      private fldTextField fldTextField2;
      private fldCheckboxField fldCheckboxField1;
      private fldTextField txtGroupSleepTime_t9k;
      private fldIdTrackerField DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID;
      private fldIdTrackerField ScanPresetTxChannel_t9k;
      private fldComboField cboScanTxChannelSelect;
      private fldComboField cboScanDefaultTxChannel;
      private fldCheckboxField chkScanInclCurrentChan;
      private fldComboField cboScanType;
      private fldComboField cboScanGroupDisplayIndicator;
      private fldCheckboxField chkScanWithSubaudNonPriChans;
      private fldCheckboxField StopScanOnPTT_t9k;
      private System.Windows.Forms.TabPage TabPage3;
      private fldFrame fraVoteSettings;
      private fldTextField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH;
      private fldCheckboxField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM;
      private fldTextField fldTextField1;
      private fldCheckboxField chkFastVote;
      private fldTextField ReVoteInterval_t9k;
      private fldTextField GroupVotingLeadinDelay_t9k;
      private fldCheckboxField RevoteOnPTTRelease;
      private fldComboField GroupVote;
      private System.Windows.Forms.TabPage TabPage4;

      //Required by the Windows Form Designer
      private System.ComponentModel.IContainer components;
      private fldFrame fraPriorityScan;
      private fldCheckboxField fldCheckboxField3;
      private fldCheckboxField chkDeletePriChans;
      private fldTextField txtBusyPrioSampleTimer;
      private fldCheckboxField chkSubaudScanPriority;
      private fldTextField txtCapturedChanPriSampleTime;
      private fldTextField txtNonCapturedChanPriSampleTime;
      private fldComboField cboPriorityScan_t9k;
      private fldIdTrackerField Priority1Channel_t9k;
      private fldIdTrackerField Priority2Channel_t9k;
      private fldIdTrackerField DSDBM_PRIORITY_1CHANNEL_ZONE_ID;
      private fldIdTrackerField DSDBM_PRIORITY_2CHANNEL_ZONE_ID;
      private fldCheckboxField fldCheckboxField2;
      private fldComboField DualPriorityScan_t9k;
      private fldPageNavigator fldPageNavigator2;
      private System.Windows.Forms.Label lblDeveloperNote;
      internal TableLayoutPanel TableLayoutPanel1;
      internal fldFrame FldFrameGlobalVote;
      private fldCheckboxField DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN;
      internal System.Windows.Forms.TabPage TabPage5;
      internal ScanGlobals ScanGlobals1;
      internal MixedModeScanGlobals MixedModeScanGlobals1;
      internal fldFrame FldFrame1;
      private fldCheckboxField FldCheckboxField5;
      private fldCheckboxField FldCheckboxField4;
   }
}
