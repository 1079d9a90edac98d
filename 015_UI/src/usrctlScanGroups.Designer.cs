using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace UI
{
    [DesignerGenerated()]
    internal class usrctlScanGroups : XPAUserControlBase
    {

        [DebuggerNonUserCode()]
        public usrctlScanGroups()
        {
            InitializeComponent();
        }

        // UserControl overrides dispose to clean up the component list.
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

        // Required by the Windows Form Designer

        private IContainer components;
        private fldPageNavigator fldPageNavigator2;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private new void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlScanGroups));
            this.fldPageNavigator2 = new fldPageNavigator();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fldGridField2 = new fldGridField();
            this.fraGroupMembership = new fldFrame();
            this.fldGridField1 = new fldGridField();
            this.fraGroupID = new fldFrame();
            this.TableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.cboGroupType = new fldComboField();
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING = new fldCheckboxField();
            this.txtPreTxGroupHoldTime = new fldTextField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.txtPostTxGroupHoldTime = new fldTextField();
            this.chkResumeScanWhenPutOnHook = new fldCheckboxField();
            this.chkOffHookScan_t9k = new fldCheckboxField();
            this.fraScan = new fldFrame();
            this.TableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.cboScanType = new fldComboField();
            this.StopScanOnPTT_t9k = new fldCheckboxField();
            this.chkScanWithSubaudNonPriChans = new fldCheckboxField();
            this.chkScanInclCurrentChan = new fldCheckboxField();
            this.txtGroupSleepTime_t9k = new fldTextField();
            this.cboScanGroupDisplayIndicator = new fldComboField();
            this.cboScanTxChannelSelect = new fldComboField();
            this.cboScanDefaultTxChannel = new fldComboField();
            this.idtScanPresetTxChannel_t9k = new fldIdTrackerFieldLegacy();
            this.fraVoteSettings = new fldFrame();
            this.TableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
            this.RevoteOnPTTRelease = new fldCheckboxField();
            this.fldTextField1 = new fldTextField();
            this.VoteWithSignalling = new fldCheckboxField();
            this.chkFastVote = new fldCheckboxField();
            this.GroupVotingLeadinDelay_t9k = new fldTextField();
            this.GroupVote = new fldComboField();
            this.ReVoteInterval_t9k = new fldTextField();
            this.fraPriorityScan = new fldFrame();
            this.TableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.cboPriorityScan_t9k = new fldComboField();
            this.idtPriority1Channel_t9k = new fldIdTrackerFieldLegacy();
            this.txtNonCapturedChanPriSampleTime = new fldTextField();
            this.idtPriority2Channel_t9k = new fldIdTrackerFieldLegacy();
            this.txtCapturedChanPriSampleTime = new fldTextField();
            this.txtBusyPrioSampleTimer = new fldTextField();
            this.chkSubaudScanPriority = new fldCheckboxField();
            this.chkDeletePriChans = new fldCheckboxField();
            this.DualPriorityScan_t9k = new fldCheckboxField();
            this.lblDeveloperNote = new System.Windows.Forms.Label();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            this.TabPage4 = new System.Windows.Forms.TabPage();
            this.TabPage5 = new System.Windows.Forms.TabPage();
            this.fraGroupMembership.SuspendLayout();
            this.fraGroupID.SuspendLayout();
            this.TableLayoutPanel3.SuspendLayout();
            this.fraScan.SuspendLayout();
            this.TableLayoutPanel4.SuspendLayout();
            this.fraVoteSettings.SuspendLayout();
            this.TableLayoutPanel5.SuspendLayout();
            this.fraPriorityScan.SuspendLayout();
            this.TableLayoutPanel2.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.TabPage4.SuspendLayout();
            this.TabPage5.SuspendLayout();
            this.SuspendLayout();
            //
            //fldPageNavigator2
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
            this.fldPageNavigator2.NumberRecords = 0;
            this.fldPageNavigator2.Name = "fldPageNavigator2";
            this.fldPageNavigator2.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamData;
            this.fldPageNavigator2.Position = 0;
            this.fldPageNavigator2.PositionStorageUIID = "CurrentZoneNr";
            this.fldPageNavigator2.SubNavigator = "GroupLabel";
            //
            //fldPageNavigator1
            //
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = this.fldGridField2;
            this.fldPageNavigator1.GridID = "ScanGroups";
            this.fldPageNavigator1.GuideUIID = "GroupLabel";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentScanGroup";
            this.fldPageNavigator1.SubNavigator = "";
            //
            //fldGridField2
            //
            this.fldGridField2.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField2, "fldGridField2");
            this.fldGridField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField2.ButtonAdd = false;
            this.fldGridField2.ButtonDelete = false;
            this.fldGridField2.ButtonRepeat = false;
            this.fldGridField2.Fields = "|DSDBM_GROUP_GROUP_NUMBER_UI|750   |ID Tracker|0||GroupLabel|1500  |Text|0|";
            this.fldGridField2.ID = "ScanGroups";
            this.fldGridField2.Name = "fldGridField2";
            //
            //fraGroupMembership
            //
            resources.ApplyResources(this.fraGroupMembership, "fraGroupMembership");
            this.fraGroupMembership.Controls.Add(this.fldGridField1);
            this.fraGroupMembership.Name = "fraGroupMembership";
            this.fraGroupMembership.TabStop = false;
            this.fldGridField1.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_GROUP_CHANNEL_NR|1500  |ID Tracker|0|0000000" + Strings.ChrW(13) + Strings.ChrW(10) + "|DSDBM_GROUP_MEMBER_IS_EDITABLE|1000  |Combo|0|0";
            this.fldGridField1.ID = "GroupMembership";
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            //
            //fraGroupID
            //
            resources.ApplyResources(this.fraGroupID, "fraGroupID");
            this.fraGroupID.Controls.Add(this.TableLayoutPanel3);
            this.fraGroupID.Name = "fraGroupID";
            this.fraGroupID.TabStop = false;
            //
            //TableLayoutPanel3
            //
            resources.ApplyResources(this.TableLayoutPanel3, "TableLayoutPanel3");
            this.TableLayoutPanel3.Controls.Add(this.cboGroupType, 0, 0);
            this.TableLayoutPanel3.Controls.Add(this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING, 0, 6);
            this.TableLayoutPanel3.Controls.Add(this.txtPreTxGroupHoldTime, 0, 1);
            this.TableLayoutPanel3.Controls.Add(this.fldCheckboxField1, 0, 5);
            this.TableLayoutPanel3.Controls.Add(this.txtPostTxGroupHoldTime, 0, 2);
            this.TableLayoutPanel3.Controls.Add(this.chkResumeScanWhenPutOnHook, 0, 4);
            this.TableLayoutPanel3.Controls.Add(this.chkOffHookScan_t9k, 0, 3);
            this.TableLayoutPanel3.Name = "TableLayoutPanel3";
            //
            //cboGroupType
            //
            this.cboGroupType.AllowDrop = true;
            this.cboGroupType.BackColor = System.Drawing.SystemColors.Control;
            this.cboGroupType.Caption = "GroupType_t9k";
            resources.ApplyResources(this.cboGroupType, "cboGroupType");
            this.cboGroupType.ID = "GroupType_t9k";
            this.cboGroupType.LabelWidthFactor = 0.75D;
            this.cboGroupType.Name = "cboGroupType";
            this.cboGroupType.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //DSDBM_GROUP_DISABLE_DEFERRED_CALLING
            //
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.AllowDrop = true;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Caption = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            resources.ApplyResources(this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING, "DSDBM_GROUP_DISABLE_DEFERRED_CALLING");
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.ID = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.LabelWidthFactor = 0.75D;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Name = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Value = Convert.ToInt16(0);
            //
            //txtPreTxGroupHoldTime
            //
            this.txtPreTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtPreTxGroupHoldTime.Caption = "PreTxGroupHoldTime_t9k";
            resources.ApplyResources(this.txtPreTxGroupHoldTime, "txtPreTxGroupHoldTime");
            this.txtPreTxGroupHoldTime.ID = "PreTxGroupHoldTime_t9k";
            this.txtPreTxGroupHoldTime.LabelWidthFactor = 0.75D;
            this.txtPreTxGroupHoldTime.Name = "txtPreTxGroupHoldTime";
            this.txtPreTxGroupHoldTime.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtPreTxGroupHoldTime.ReadOnly = false;
            //
            //fldCheckboxField1
            //
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_PROG_GROUP_ENABLED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_PROG_GROUP_ENABLED";
            this.fldCheckboxField1.LabelWidthFactor = 0.75D;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.fldCheckboxField1.Value = Convert.ToInt16(0);
            //
            //txtPostTxGroupHoldTime
            //
            this.txtPostTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtPostTxGroupHoldTime.Caption = "PostTxGroupHoldTime_t9k";
            resources.ApplyResources(this.txtPostTxGroupHoldTime, "txtPostTxGroupHoldTime");
            this.txtPostTxGroupHoldTime.ID = "PostTxGroupHoldTime_t9k";
            this.txtPostTxGroupHoldTime.LabelWidthFactor = 0.75D;
            this.txtPostTxGroupHoldTime.Name = "txtPostTxGroupHoldTime";
            this.txtPostTxGroupHoldTime.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtPostTxGroupHoldTime.ReadOnly = false;
            //
            //chkResumeScanWhenPutOnHook
            //
            this.chkResumeScanWhenPutOnHook.AllowDrop = true;
            this.chkResumeScanWhenPutOnHook.BackColor = System.Drawing.SystemColors.Control;
            this.chkResumeScanWhenPutOnHook.Caption = "ResumeScanWhenPutOnHook_t9k";
            resources.ApplyResources(this.chkResumeScanWhenPutOnHook, "chkResumeScanWhenPutOnHook");
            this.chkResumeScanWhenPutOnHook.ID = "ResumeScanWhenPutOnHook_t9k";
            this.chkResumeScanWhenPutOnHook.LabelWidthFactor = 0.75D;
            this.chkResumeScanWhenPutOnHook.Name = "chkResumeScanWhenPutOnHook";
            this.chkResumeScanWhenPutOnHook.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkResumeScanWhenPutOnHook.Value = Convert.ToInt16(0);
            //
            //chkOffHookScan_t9k
            //
            this.chkOffHookScan_t9k.AllowDrop = true;
            this.chkOffHookScan_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkOffHookScan_t9k.Caption = "OffHookScan_t9k";
            resources.ApplyResources(this.chkOffHookScan_t9k, "chkOffHookScan_t9k");
            this.chkOffHookScan_t9k.ID = "OffHookScan_t9k";
            this.chkOffHookScan_t9k.LabelWidthFactor = 0.75D;
            this.chkOffHookScan_t9k.Name = "chkOffHookScan_t9k";
            this.chkOffHookScan_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkOffHookScan_t9k.Value = Convert.ToInt16(0);
            //
            //fraScan
            //
            resources.ApplyResources(this.fraScan, "fraScan");
            this.fraScan.Controls.Add(this.TableLayoutPanel4);
            this.fraScan.Name = "fraScan";
            this.fraScan.TabStop = false;
            //
            //TableLayoutPanel4
            //
            resources.ApplyResources(this.TableLayoutPanel4, "TableLayoutPanel4");
            this.TableLayoutPanel4.Controls.Add(this.cboScanType, 0, 0);
            this.TableLayoutPanel4.Controls.Add(this.StopScanOnPTT_t9k, 1, 2);
            this.TableLayoutPanel4.Controls.Add(this.chkScanWithSubaudNonPriChans, 1, 1);
            this.TableLayoutPanel4.Controls.Add(this.chkScanInclCurrentChan, 1, 0);
            this.TableLayoutPanel4.Controls.Add(this.txtGroupSleepTime_t9k, 0, 4);
            this.TableLayoutPanel4.Controls.Add(this.cboScanGroupDisplayIndicator, 0, 5);
            this.TableLayoutPanel4.Controls.Add(this.cboScanTxChannelSelect, 0, 1);
            this.TableLayoutPanel4.Controls.Add(this.cboScanDefaultTxChannel, 0, 2);
            this.TableLayoutPanel4.Controls.Add(this.idtScanPresetTxChannel_t9k, 0, 3);
            this.TableLayoutPanel4.Name = "TableLayoutPanel4";
            //
            //cboScanType
            //
            this.cboScanType.AllowDrop = true;
            this.cboScanType.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanType.Caption = "ScanType_t9k";
            resources.ApplyResources(this.cboScanType, "cboScanType");
            this.cboScanType.ID = "ScanType_t9k";
            this.cboScanType.LabelWidthFactor = 0.55D;
            this.cboScanType.Name = "cboScanType";
            this.cboScanType.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //StopScanOnPTT_t9k
            //
            this.StopScanOnPTT_t9k.AllowDrop = true;
            this.StopScanOnPTT_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.StopScanOnPTT_t9k.Caption = "StopScanOnPTT_t9k";
            resources.ApplyResources(this.StopScanOnPTT_t9k, "StopScanOnPTT_t9k");
            this.StopScanOnPTT_t9k.ID = "StopScanOnPTT_t9k";
            this.StopScanOnPTT_t9k.LabelWidthFactor = 0.8D;
            this.StopScanOnPTT_t9k.Name = "StopScanOnPTT_t9k";
            this.StopScanOnPTT_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.StopScanOnPTT_t9k.Value = Convert.ToInt16(0);
            //
            //chkScanWithSubaudNonPriChans
            //
            this.chkScanWithSubaudNonPriChans.AllowDrop = true;
            this.chkScanWithSubaudNonPriChans.BackColor = System.Drawing.SystemColors.Control;
            this.chkScanWithSubaudNonPriChans.Caption = "SubaudScanNonPriority_t9k";
            resources.ApplyResources(this.chkScanWithSubaudNonPriChans, "chkScanWithSubaudNonPriChans");
            this.chkScanWithSubaudNonPriChans.ID = "SubaudScanNonPriority_t9k";
            this.chkScanWithSubaudNonPriChans.LabelWidthFactor = 0.8D;
            this.chkScanWithSubaudNonPriChans.Name = "chkScanWithSubaudNonPriChans";
            this.chkScanWithSubaudNonPriChans.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkScanWithSubaudNonPriChans.Value = Convert.ToInt16(0);
            //
            //chkScanInclCurrentChan
            //
            this.chkScanInclCurrentChan.AllowDrop = true;
            this.chkScanInclCurrentChan.BackColor = System.Drawing.SystemColors.Control;
            this.chkScanInclCurrentChan.Caption = "ScanInclCurrentChan_t9k";
            resources.ApplyResources(this.chkScanInclCurrentChan, "chkScanInclCurrentChan");
            this.chkScanInclCurrentChan.ID = "ScanInclCurrentChan_t9k";
            this.chkScanInclCurrentChan.LabelWidthFactor = 0.8D;
            this.chkScanInclCurrentChan.Name = "chkScanInclCurrentChan";
            this.chkScanInclCurrentChan.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkScanInclCurrentChan.Value = Convert.ToInt16(0);
            //
            //txtGroupSleepTime_t9k
            //
            this.txtGroupSleepTime_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.txtGroupSleepTime_t9k.Caption = "GroupSleepTime_t9k";
            resources.ApplyResources(this.txtGroupSleepTime_t9k, "txtGroupSleepTime_t9k");
            this.txtGroupSleepTime_t9k.ID = "GroupSleepTime_t9k";
            this.txtGroupSleepTime_t9k.LabelWidthFactor = 0.55D;
            this.txtGroupSleepTime_t9k.Name = "txtGroupSleepTime_t9k";
            this.txtGroupSleepTime_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtGroupSleepTime_t9k.ReadOnly = false;
            this.txtGroupSleepTime_t9k.TabStop = false;
            //
            //cboScanGroupDisplayIndicator
            //
            this.cboScanGroupDisplayIndicator.AllowDrop = true;
            this.cboScanGroupDisplayIndicator.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanGroupDisplayIndicator.Caption = "ScanGroupDisplayIndicator_t9k";
            this.TableLayoutPanel4.SetColumnSpan(this.cboScanGroupDisplayIndicator, 2);
            resources.ApplyResources(this.cboScanGroupDisplayIndicator, "cboScanGroupDisplayIndicator");
            this.cboScanGroupDisplayIndicator.ID = "ScanGroupDisplayIndicator_t9k";
            this.cboScanGroupDisplayIndicator.LabelWidthFactor = 0.45D;
            this.cboScanGroupDisplayIndicator.Name = "cboScanGroupDisplayIndicator";
            this.cboScanGroupDisplayIndicator.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //cboScanTxChannelSelect
            //
            this.cboScanTxChannelSelect.AllowDrop = true;
            this.cboScanTxChannelSelect.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanTxChannelSelect.Caption = "ScanTxChannelSelect_t9k";
            resources.ApplyResources(this.cboScanTxChannelSelect, "cboScanTxChannelSelect");
            this.cboScanTxChannelSelect.ID = "ScanTxChannelSelect_t9k";
            this.cboScanTxChannelSelect.LabelWidthFactor = 0.55D;
            this.cboScanTxChannelSelect.Name = "cboScanTxChannelSelect";
            this.cboScanTxChannelSelect.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //cboScanDefaultTxChannel
            //
            this.cboScanDefaultTxChannel.AllowDrop = true;
            this.cboScanDefaultTxChannel.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanDefaultTxChannel.Caption = "ScanDefaultTxChannel_t9k";
            resources.ApplyResources(this.cboScanDefaultTxChannel, "cboScanDefaultTxChannel");
            this.cboScanDefaultTxChannel.ID = "ScanDefaultTxChannel_t9k";
            this.cboScanDefaultTxChannel.LabelWidthFactor = 0.55D;
            this.cboScanDefaultTxChannel.Name = "cboScanDefaultTxChannel";
            this.cboScanDefaultTxChannel.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //idtScanPresetTxChannel_t9k
            //
            this.idtScanPresetTxChannel_t9k.AllowDrop = true;
            this.idtScanPresetTxChannel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtScanPresetTxChannel_t9k.Caption = "ScanPresetTxChannel_t9k";
            resources.ApplyResources(this.idtScanPresetTxChannel_t9k, "idtScanPresetTxChannel_t9k");
            this.idtScanPresetTxChannel_t9k.ID = "ScanPresetTxChannel_t9k";
            this.idtScanPresetTxChannel_t9k.LabelWidthFactor = 0.55D;
            this.idtScanPresetTxChannel_t9k.Name = "idtScanPresetTxChannel_t9k";
            this.idtScanPresetTxChannel_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //fraVoteSettings
            //
            resources.ApplyResources(this.fraVoteSettings, "fraVoteSettings");
            this.fraVoteSettings.Controls.Add(this.TableLayoutPanel5);
            this.fraVoteSettings.Name = "fraVoteSettings";
            this.fraVoteSettings.TabStop = false;
            //
            //TableLayoutPanel5
            //
            resources.ApplyResources(this.TableLayoutPanel5, "TableLayoutPanel5");
            this.TableLayoutPanel5.Controls.Add(this.RevoteOnPTTRelease, 0, 0);
            this.TableLayoutPanel5.Controls.Add(this.fldTextField1, 1, 1);
            this.TableLayoutPanel5.Controls.Add(this.VoteWithSignalling, 0, 1);
            this.TableLayoutPanel5.Controls.Add(this.chkFastVote, 1, 0);
            this.TableLayoutPanel5.Controls.Add(this.GroupVotingLeadinDelay_t9k, 0, 2);
            this.TableLayoutPanel5.Controls.Add(this.GroupVote, 0, 4);
            this.TableLayoutPanel5.Controls.Add(this.ReVoteInterval_t9k, 0, 3);
            this.TableLayoutPanel5.Name = "TableLayoutPanel5";
            //
            //RevoteOnPTTRelease
            //
            this.RevoteOnPTTRelease.AllowDrop = true;
            this.RevoteOnPTTRelease.BackColor = System.Drawing.SystemColors.Control;
            this.RevoteOnPTTRelease.Caption = "RevoteOnPTTRelease";
            resources.ApplyResources(this.RevoteOnPTTRelease, "RevoteOnPTTRelease");
            this.RevoteOnPTTRelease.ID = "RevoteOnPTTRelease";
            this.RevoteOnPTTRelease.LabelWidthFactor = 0.55D;
            this.RevoteOnPTTRelease.Name = "RevoteOnPTTRelease";
            this.RevoteOnPTTRelease.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.RevoteOnPTTRelease.Value = Convert.ToInt16(1);
            //
            //fldTextField1
            //
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
            this.fldTextField1.LabelWidthFactor = 0.65D;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.fldTextField1.ReadOnly = false;
            //
            //VoteWithSignalling
            //
            this.VoteWithSignalling.AllowDrop = true;
            this.VoteWithSignalling.BackColor = System.Drawing.SystemColors.Control;
            this.VoteWithSignalling.Caption = "VoteWithSignalling";
            resources.ApplyResources(this.VoteWithSignalling, "VoteWithSignalling");
            this.VoteWithSignalling.ID = "VoteWithSignalling";
            this.VoteWithSignalling.LabelWidthFactor = 0.55D;
            this.VoteWithSignalling.Name = "VoteWithSignalling";
            this.VoteWithSignalling.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.VoteWithSignalling.Value = Convert.ToInt16(1);
            //
            //chkFastVote
            //
            this.chkFastVote.AllowDrop = true;
            this.chkFastVote.BackColor = System.Drawing.SystemColors.Control;
            this.chkFastVote.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
            resources.ApplyResources(this.chkFastVote, "chkFastVote");
            this.chkFastVote.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
            this.chkFastVote.LabelWidthFactor = 0.65D;
            this.chkFastVote.Name = "chkFastVote";
            this.chkFastVote.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkFastVote.Value = Convert.ToInt16(1);
            //
            //GroupVotingLeadinDelay_t9k
            //
            this.GroupVotingLeadinDelay_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.GroupVotingLeadinDelay_t9k.Caption = "GroupVotingLeadinDelay_t9k";
            resources.ApplyResources(this.GroupVotingLeadinDelay_t9k, "GroupVotingLeadinDelay_t9k");
            this.GroupVotingLeadinDelay_t9k.ID = "GroupVotingLeadinDelay_t9k";
            this.GroupVotingLeadinDelay_t9k.LabelWidthFactor = 0.55D;
            this.GroupVotingLeadinDelay_t9k.Name = "GroupVotingLeadinDelay_t9k";
            this.GroupVotingLeadinDelay_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.GroupVotingLeadinDelay_t9k.ReadOnly = false;
            //
            //GroupVote
            //
            this.GroupVote.AllowDrop = true;
            this.GroupVote.BackColor = System.Drawing.SystemColors.Control;
            this.GroupVote.Caption = "GroupVote";
            resources.ApplyResources(this.GroupVote, "GroupVote");
            this.GroupVote.ID = "GroupVote";
            this.GroupVote.LabelWidthFactor = 0.55D;
            this.GroupVote.Name = "GroupVote";
            this.GroupVote.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //ReVoteInterval_t9k
            //
            this.ReVoteInterval_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.ReVoteInterval_t9k.Caption = "ReVoteInterval_t9k";
            resources.ApplyResources(this.ReVoteInterval_t9k, "ReVoteInterval_t9k");
            this.ReVoteInterval_t9k.ID = "ReVoteInterval_t9k";
            this.ReVoteInterval_t9k.LabelWidthFactor = 0.55D;
            this.ReVoteInterval_t9k.Name = "ReVoteInterval_t9k";
            this.ReVoteInterval_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.ReVoteInterval_t9k.ReadOnly = false;
            //
            //fraPriorityScan
            //
            resources.ApplyResources(this.fraPriorityScan, "fraPriorityScan");
            this.fraPriorityScan.Controls.Add(this.TableLayoutPanel2);
            this.fraPriorityScan.Name = "fraPriorityScan";
            this.fraPriorityScan.TabStop = false;
            //
            //TableLayoutPanel2
            //
            resources.ApplyResources(this.TableLayoutPanel2, "TableLayoutPanel2");
            this.TableLayoutPanel2.Controls.Add(this.cboPriorityScan_t9k, 0, 0);
            this.TableLayoutPanel2.Controls.Add(this.idtPriority1Channel_t9k, 0, 1);
            this.TableLayoutPanel2.Controls.Add(this.txtNonCapturedChanPriSampleTime, 1, 2);
            this.TableLayoutPanel2.Controls.Add(this.idtPriority2Channel_t9k, 0, 3);
            this.TableLayoutPanel2.Controls.Add(this.txtCapturedChanPriSampleTime, 1, 0);
            this.TableLayoutPanel2.Controls.Add(this.txtBusyPrioSampleTimer, 1, 1);
            this.TableLayoutPanel2.Controls.Add(this.chkSubaudScanPriority, 1, 4);
            this.TableLayoutPanel2.Controls.Add(this.chkDeletePriChans, 1, 3);
            this.TableLayoutPanel2.Controls.Add(this.DualPriorityScan_t9k, 0, 2);
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            //
            //cboPriorityScan_t9k
            //
            this.cboPriorityScan_t9k.AllowDrop = true;
            this.cboPriorityScan_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.cboPriorityScan_t9k.Caption = "PriorityScan_t9k";
            resources.ApplyResources(this.cboPriorityScan_t9k, "cboPriorityScan_t9k");
            this.cboPriorityScan_t9k.ID = "PriorityScan_t9k";
            this.cboPriorityScan_t9k.LabelWidthFactor = 0.65D;
            this.cboPriorityScan_t9k.Name = "cboPriorityScan_t9k";
            this.cboPriorityScan_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //idtPriority1Channel_t9k
            //
            this.idtPriority1Channel_t9k.AllowDrop = true;
            this.idtPriority1Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtPriority1Channel_t9k.Caption = "Priority1Channel_t9k";
            resources.ApplyResources(this.idtPriority1Channel_t9k, "idtPriority1Channel_t9k");
            this.idtPriority1Channel_t9k.ID = "Priority1Channel_t9k";
            this.idtPriority1Channel_t9k.LabelWidthFactor = 0.65D;
            this.idtPriority1Channel_t9k.Name = "idtPriority1Channel_t9k";
            this.idtPriority1Channel_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //txtNonCapturedChanPriSampleTime
            //
            this.txtNonCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtNonCapturedChanPriSampleTime.Caption = "NonCapturedChanPriSampleTime_t9k";
            resources.ApplyResources(this.txtNonCapturedChanPriSampleTime, "txtNonCapturedChanPriSampleTime");
            this.txtNonCapturedChanPriSampleTime.ID = "NonCapturedChanPriSampleTime_t9k";
            this.txtNonCapturedChanPriSampleTime.LabelWidthFactor = 0.65D;
            this.txtNonCapturedChanPriSampleTime.Name = "txtNonCapturedChanPriSampleTime";
            this.txtNonCapturedChanPriSampleTime.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtNonCapturedChanPriSampleTime.ReadOnly = false;
            //
            //idtPriority2Channel_t9k
            //
            this.idtPriority2Channel_t9k.AllowDrop = true;
            this.idtPriority2Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtPriority2Channel_t9k.Caption = "Priority2Channel_t9k";
            resources.ApplyResources(this.idtPriority2Channel_t9k, "idtPriority2Channel_t9k");
            this.idtPriority2Channel_t9k.ID = "Priority2Channel_t9k";
            this.idtPriority2Channel_t9k.LabelWidthFactor = 0.65D;
            this.idtPriority2Channel_t9k.Name = "idtPriority2Channel_t9k";
            this.idtPriority2Channel_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            //
            //txtCapturedChanPriSampleTime
            //
            this.txtCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtCapturedChanPriSampleTime.Caption = "CapturedChanPriSampleTime_t9k";
            resources.ApplyResources(this.txtCapturedChanPriSampleTime, "txtCapturedChanPriSampleTime");
            this.txtCapturedChanPriSampleTime.ID = "CapturedChanPriSampleTime_t9k";
            this.txtCapturedChanPriSampleTime.LabelWidthFactor = 0.65D;
            this.txtCapturedChanPriSampleTime.Name = "txtCapturedChanPriSampleTime";
            this.txtCapturedChanPriSampleTime.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtCapturedChanPriSampleTime.ReadOnly = false;
            //
            //txtBusyPrioSampleTimer
            //
            this.txtBusyPrioSampleTimer.BackColor = System.Drawing.SystemColors.Control;
            this.txtBusyPrioSampleTimer.Caption = "BusyPrioritySampleTime_t9k";
            resources.ApplyResources(this.txtBusyPrioSampleTimer, "txtBusyPrioSampleTimer");
            this.txtBusyPrioSampleTimer.ID = "BusyPrioritySampleTime_t9k";
            this.txtBusyPrioSampleTimer.LabelWidthFactor = 0.65D;
            this.txtBusyPrioSampleTimer.Name = "txtBusyPrioSampleTimer";
            this.txtBusyPrioSampleTimer.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.txtBusyPrioSampleTimer.ReadOnly = false;
            //
            //chkSubaudScanPriority
            //
            this.chkSubaudScanPriority.AllowDrop = true;
            this.chkSubaudScanPriority.BackColor = System.Drawing.SystemColors.Control;
            this.chkSubaudScanPriority.Caption = "SubaudScanPriority_t9k";
            resources.ApplyResources(this.chkSubaudScanPriority, "chkSubaudScanPriority");
            this.chkSubaudScanPriority.ID = "SubaudScanPriority_t9k";
            this.chkSubaudScanPriority.LabelWidthFactor = 0.8D;
            this.chkSubaudScanPriority.Name = "chkSubaudScanPriority";
            this.chkSubaudScanPriority.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkSubaudScanPriority.Value = Convert.ToInt16(0);
            //
            //chkDeletePriChans
            //
            this.chkDeletePriChans.AllowDrop = true;
            this.chkDeletePriChans.BackColor = System.Drawing.SystemColors.Control;
            this.chkDeletePriChans.Caption = "DeletePriorityChannels_t9k";
            resources.ApplyResources(this.chkDeletePriChans, "chkDeletePriChans");
            this.chkDeletePriChans.ID = "DeletePriorityChannels_t9k";
            this.chkDeletePriChans.LabelWidthFactor = 0.8D;
            this.chkDeletePriChans.Name = "chkDeletePriChans";
            this.chkDeletePriChans.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.chkDeletePriChans.Value = Convert.ToInt16(0);
            //
            //DualPriorityScan_t9k
            //
            this.DualPriorityScan_t9k.AllowDrop = true;
            this.DualPriorityScan_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DualPriorityScan_t9k.Caption = "DualPriorityScan_t9k";
            resources.ApplyResources(this.DualPriorityScan_t9k, "DualPriorityScan_t9k");
            this.DualPriorityScan_t9k.ID = "DualPriorityScan_t9k";
            this.DualPriorityScan_t9k.LabelWidthFactor = 0.65D;
            this.DualPriorityScan_t9k.Name = "DualPriorityScan_t9k";
            this.DualPriorityScan_t9k.NavigatorStream = XpaCore.BaseValues.Position.PositionStreamUI;
            this.DualPriorityScan_t9k.Value = Convert.ToInt16(0);
            //
            //lblDeveloperNote
            //
            this.lblDeveloperNote.BackColor = System.Drawing.Color.Yellow;
            this.lblDeveloperNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.lblDeveloperNote, "lblDeveloperNote");
            this.lblDeveloperNote.ForeColor = System.Drawing.Color.Red;
            this.lblDeveloperNote.Name = "lblDeveloperNote";
            //
            //TabControl1
            //
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Controls.Add(this.TabPage4);
            this.TabControl1.Controls.Add(this.TabPage5);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            //
            //TabPage1
            //
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.TableLayoutPanel1);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            //
            //TableLayoutPanel1
            //
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fldGridField2, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.fraGroupMembership, 1, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            //
            //TabPage2
            //
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fraGroupID);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            //
            //TabPage3
            //
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(this.fraScan);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            //
            //TabPage4
            //
            this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage4.Controls.Add(this.fraVoteSettings);
            resources.ApplyResources(this.TabPage4, "TabPage4");
            this.TabPage4.Name = "TabPage4";
            //
            //TabPage5
            //
            this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage5.Controls.Add(this.fraPriorityScan);
            resources.ApplyResources(this.TabPage5, "TabPage5");
            this.TabPage5.Name = "TabPage5";
            //
            //usrctlScanGroups
            //
            this.Controls.Add(this.lblDeveloperNote);
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator2);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlScanGroups";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator2, 0);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.lblDeveloperNote, 0);
            this.fraGroupMembership.ResumeLayout(false);
            this.fraGroupID.ResumeLayout(false);
            this.TableLayoutPanel3.ResumeLayout(false);
            this.fraScan.ResumeLayout(false);
            this.TableLayoutPanel4.ResumeLayout(false);
            this.fraVoteSettings.ResumeLayout(false);
            this.TableLayoutPanel5.ResumeLayout(false);
            this.fraPriorityScan.ResumeLayout(false);
            this.TableLayoutPanel2.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.TabPage4.ResumeLayout(false);
            this.TabPage5.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        private fldGridField fldGridField2;
        private fldFrame fraGroupMembership;
        private fldGridField fldGridField1;
        private fldFrame fraGroupID;
        private fldCheckboxField DSDBM_GROUP_DISABLE_DEFERRED_CALLING;
        private fldCheckboxField fldCheckboxField1;
        private fldComboField cboGroupType;
        private fldTextField txtPreTxGroupHoldTime;
        private fldTextField txtPostTxGroupHoldTime;
        private fldCheckboxField chkResumeScanWhenPutOnHook;
        private fldCheckboxField chkOffHookScan_t9k;
        private fldFrame fraScan;
        private fldTextField txtGroupSleepTime_t9k;
        private fldComboField cboScanTxChannelSelect;
        private fldComboField cboScanDefaultTxChannel;
        private fldCheckboxField chkScanInclCurrentChan;
        private fldComboField cboScanType;
        private fldComboField cboScanGroupDisplayIndicator;
        private fldIdTrackerFieldLegacy idtScanPresetTxChannel_t9k;
        private fldCheckboxField chkScanWithSubaudNonPriChans;
        private fldCheckboxField StopScanOnPTT_t9k;
        private fldFrame fraVoteSettings;
        private fldTextField fldTextField1;
        private fldCheckboxField chkFastVote;
        private fldTextField ReVoteInterval_t9k;
        private fldTextField GroupVotingLeadinDelay_t9k;
        private fldCheckboxField VoteWithSignalling;
        private fldCheckboxField RevoteOnPTTRelease;
        private fldComboField GroupVote;
        private fldFrame fraPriorityScan;
        private fldIdTrackerFieldLegacy idtPriority1Channel_t9k;
        private fldComboField cboPriorityScan_t9k;
        private fldTextField txtNonCapturedChanPriSampleTime;
        private fldTextField txtCapturedChanPriSampleTime;
        private fldCheckboxField chkSubaudScanPriority;
        private fldTextField txtBusyPrioSampleTimer;
        private Label lblDeveloperNote;
        internal TabControl TabControl1;
        internal TabPage TabPage1;
        internal TabPage TabPage2;
        internal TabPage TabPage3;
        internal TabPage TabPage4;
        internal TabPage TabPage5;
        internal TableLayoutPanel TableLayoutPanel1;
        internal TableLayoutPanel TableLayoutPanel2;
        private fldIdTrackerFieldLegacy idtPriority2Channel_t9k;
        internal TableLayoutPanel TableLayoutPanel3;
        internal TableLayoutPanel TableLayoutPanel4;
        internal TableLayoutPanel TableLayoutPanel5;
        private fldCheckboxField chkDeletePriChans;
        private fldCheckboxField DualPriorityScan_t9k;
    }
}
