using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlScanGroupsDmr : UI.XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlScanGroupsDmr()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
        var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlScanGroupsDmr));
            this.fldPageNavigator2 = new UI.fldPageNavigator();
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.fldGridField2 = new UI.fldGridField();
            this.fraGroupMembership = new UI.fldFrame();
            this.fldGridField1 = new UI.fldGridField();
            this.fraGroupID = new UI.fldFrame();
            this.TableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.cboGroupType = new UI.fldComboField();
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING = new UI.fldCheckboxField();
            this.txtPreTxGroupHoldTime = new UI.fldTextField();
            this.fldCheckboxField1 = new UI.fldCheckboxField();
            this.txtPostTxGroupHoldTime = new UI.fldTextField();
            this.chkResumeScanWhenPutOnHook = new UI.fldCheckboxField();
            this.chkOffHookScan_t9k = new UI.fldCheckboxField();
            this.fraScan = new UI.fldFrame();
            this.TableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.cboScanType = new UI.fldComboField();
            this.StopScanOnPTT_t9k = new UI.fldCheckboxField();
            this.chkScanWithSubaudNonPriChans = new UI.fldCheckboxField();
            this.chkScanInclCurrentChan = new UI.fldCheckboxField();
            this.txtGroupSleepTime_t9k = new UI.fldTextField();
            this.cboScanGroupDisplayIndicator = new UI.fldComboField();
            this.cboScanTxChannelSelect = new UI.fldComboField();
            this.cboScanDefaultTxChannel = new UI.fldComboField();
            this.idtScanPresetTxChannel_t9k = new UI.fldIdTrackerFieldLegacy();
            this.fraVoteSettings = new UI.fldFrame();
            this.TableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
            this.RevoteOnPTTRelease = new UI.fldCheckboxField();
            this.fldTextField1 = new UI.fldTextField();
            this.chkFastVote = new UI.fldCheckboxField();
            this.GroupVotingLeadinDelay_t9k = new UI.fldTextField();
            this.GroupVote = new UI.fldComboField();
            this.ReVoteInterval_t9k = new UI.fldTextField();
            this.fraPriorityScan = new UI.fldFrame();
            this.TableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.cboPriorityScan_t9k = new UI.fldComboField();
            this.fldCheckboxField2 = new UI.fldCheckboxField();
            this.idtPriority1Channel_t9k = new UI.fldIdTrackerFieldLegacy();
            this.txtNonCapturedChanPriSampleTime = new UI.fldTextField();
            this.chkDeletePriChans = new UI.fldCheckboxField();
            this.idtPriority2Channel_t9k = new UI.fldIdTrackerFieldLegacy();
            this.txtCapturedChanPriSampleTime = new UI.fldTextField();
            this.txtBusyPrioSampleTimer = new UI.fldTextField();
            this.fldComboField1 = new UI.fldComboField();
            this.chkSubaudScanPriority = new UI.fldCheckboxField();
            this.fldCheckboxField3 = new UI.fldCheckboxField();
            this.lblDeveloperNote = new System.Windows.Forms.Label();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            this.TabPage4 = new System.Windows.Forms.TabPage();
            this.TabPage5 = new System.Windows.Forms.TabPage();
            this.TabPage6 = new System.Windows.Forms.TabPage();
            this.ScanGlobals1 = new UI.ScanGlobals();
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
            this.TabPage6.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldPageNavigator2
            // 
            this.fldPageNavigator2.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator2.ButtonAdd = false;
            this.fldPageNavigator2.ButtonDelete = false;
            this.fldPageNavigator2.ButtonRepeat = false;
            this.fldPageNavigator2.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator2.GridControl = null;
            this.fldPageNavigator2.GridID = null;
            this.fldPageNavigator2.GuideUIID = "ZoneLabel";
            this.fldPageNavigator2.NumberRecords = 0;
            resources.ApplyResources(this.fldPageNavigator2, "fldPageNavigator2");
            this.fldPageNavigator2.Name = "fldPageNavigator2";
            this.fldPageNavigator2.NavigatorStream = (short)(2);
            this.fldPageNavigator2.Position = 0;
            this.fldPageNavigator2.PositionStorageUIID = "CurrentZoneNr";
            this.fldPageNavigator2.SubNavigator = "GroupLabel";
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = this.fldGridField2;
            this.fldPageNavigator1.GridID = "ScanGroups";
            this.fldPageNavigator1.GuideUIID = "GroupLabel";
            this.fldPageNavigator1.NumberRecords = 0;
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = (short)(1);
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentScanGroup";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // fldGridField2
            // 
            this.fldGridField2.AllowUserToDeleteRows = true;
            this.fldGridField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField2.ButtonAdd = false;
            this.fldGridField2.ButtonDelete = false;
            this.fldGridField2.ButtonRepeat = false;
            this.fldGridField2.Fields = "|DSDBM_GROUP_GROUP_NUMBER_UI|750   |ID Tracker|0||GroupLabel|1500  |Text|0|";
            this.fldGridField2.ID = "ScanGroups";
            resources.ApplyResources(this.fldGridField2, "fldGridField2");
            this.fldGridField2.Name = "fldGridField2";
            // 
            // fraGroupMembership
            // 
            this.fraGroupMembership.Controls.Add(this.fldGridField1);
            resources.ApplyResources(this.fraGroupMembership, "fraGroupMembership");
            this.fraGroupMembership.Name = "fraGroupMembership";
            this.fraGroupMembership.TabStop = false;
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = true;
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_GROUP_CHANNEL_NR|1500  |ID Tracker|0|0000000" + global::Microsoft.VisualBasic.Strings.ChrW(13) + global::Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_GROUP_MEMBER_IS_EDITABLE|1000  |Combo|0|0";
            this.fldGridField1.ID = "GroupMembership";
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            // 
            // fraGroupID
            // 
            this.fraGroupID.Controls.Add(this.TableLayoutPanel3);
            resources.ApplyResources(this.fraGroupID, "fraGroupID");
            this.fraGroupID.Name = "fraGroupID";
            this.fraGroupID.TabStop = false;
            // 
            // TableLayoutPanel3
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
            // cboGroupType
            // 
            this.cboGroupType.AllowDrop = true;
            this.cboGroupType.BackColor = System.Drawing.SystemColors.Control;
            this.cboGroupType.Caption = "GroupType_t9k";
            resources.ApplyResources(this.cboGroupType, "cboGroupType");
            this.cboGroupType.ID = "GroupType_t9k";
            this.cboGroupType.LabelWidthFactor = 0.72;
            this.cboGroupType.Name = "cboGroupType";
            this.cboGroupType.NavigatorStream = (short)(1);
            // 
            // DSDBM_GROUP_DISABLE_DEFERRED_CALLING
            // 
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.AllowDrop = true;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Caption = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            resources.ApplyResources(this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING, "DSDBM_GROUP_DISABLE_DEFERRED_CALLING");
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.ID = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.LabelWidthFactor = 0.72;
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Name = "DSDBM_GROUP_DISABLE_DEFERRED_CALLING";
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.NavigatorStream = (short)(1);
            this.DSDBM_GROUP_DISABLE_DEFERRED_CALLING.Value = Conversions.ToShort(0);
            // 
            // txtPreTxGroupHoldTime
            // 
            this.txtPreTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtPreTxGroupHoldTime.Caption = "PreTxGroupHoldTime_t9k";
            resources.ApplyResources(this.txtPreTxGroupHoldTime, "txtPreTxGroupHoldTime");
            this.txtPreTxGroupHoldTime.ID = "PreTxGroupHoldTime_t9k";
            this.txtPreTxGroupHoldTime.LabelWidthFactor = 0.72;
            this.txtPreTxGroupHoldTime.Name = "txtPreTxGroupHoldTime";
            this.txtPreTxGroupHoldTime.NavigatorStream = (short)(1);
            this.txtPreTxGroupHoldTime.ReadOnly = false;
            // 
            // fldCheckboxField1
            // 
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_PROG_GROUP_ENABLED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_PROG_GROUP_ENABLED";
            this.fldCheckboxField1.LabelWidthFactor = 0.72;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = (short)(1);
            this.fldCheckboxField1.Value = Conversions.ToShort(0);
            // 
            // txtPostTxGroupHoldTime
            // 
            this.txtPostTxGroupHoldTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtPostTxGroupHoldTime.Caption = "PostTxGroupHoldTime_t9k";
            resources.ApplyResources(this.txtPostTxGroupHoldTime, "txtPostTxGroupHoldTime");
            this.txtPostTxGroupHoldTime.ID = "PostTxGroupHoldTime_t9k";
            this.txtPostTxGroupHoldTime.LabelWidthFactor = 0.72;
            this.txtPostTxGroupHoldTime.Name = "txtPostTxGroupHoldTime";
            this.txtPostTxGroupHoldTime.NavigatorStream = (short)(1);
            this.txtPostTxGroupHoldTime.ReadOnly = false;
            // 
            // chkResumeScanWhenPutOnHook
            // 
            this.chkResumeScanWhenPutOnHook.AllowDrop = true;
            this.chkResumeScanWhenPutOnHook.BackColor = System.Drawing.SystemColors.Control;
            this.chkResumeScanWhenPutOnHook.Caption = "ResumeScanWhenPutOnHook_t9k";
            resources.ApplyResources(this.chkResumeScanWhenPutOnHook, "chkResumeScanWhenPutOnHook");
            this.chkResumeScanWhenPutOnHook.ID = "ResumeScanWhenPutOnHook_t9k";
            this.chkResumeScanWhenPutOnHook.LabelWidthFactor = 0.72;
            this.chkResumeScanWhenPutOnHook.Name = "chkResumeScanWhenPutOnHook";
            this.chkResumeScanWhenPutOnHook.NavigatorStream = (short)(1);
            this.chkResumeScanWhenPutOnHook.Value = Conversions.ToShort(0);
            // 
            // chkOffHookScan_t9k
            // 
            this.chkOffHookScan_t9k.AllowDrop = true;
            this.chkOffHookScan_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkOffHookScan_t9k.Caption = "OffHookScan_t9k";
            resources.ApplyResources(this.chkOffHookScan_t9k, "chkOffHookScan_t9k");
            this.chkOffHookScan_t9k.ID = "OffHookScan_t9k";
            this.chkOffHookScan_t9k.LabelWidthFactor = 0.72;
            this.chkOffHookScan_t9k.Name = "chkOffHookScan_t9k";
            this.chkOffHookScan_t9k.NavigatorStream = (short)(1);
            this.chkOffHookScan_t9k.Value = Conversions.ToShort(0);
            // 
            // fraScan
            // 
            this.fraScan.Controls.Add(this.TableLayoutPanel4);
            resources.ApplyResources(this.fraScan, "fraScan");
            this.fraScan.Name = "fraScan";
            this.fraScan.TabStop = false;
            // 
            // TableLayoutPanel4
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
            // cboScanType
            // 
            this.cboScanType.AllowDrop = true;
            this.cboScanType.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanType.Caption = "ScanType_t9k";
            resources.ApplyResources(this.cboScanType, "cboScanType");
            this.cboScanType.ID = "ScanType_t9k";
            this.cboScanType.LabelWidthFactor = 0.55;
            this.cboScanType.Name = "cboScanType";
            this.cboScanType.NavigatorStream = (short)(1);
            // 
            // StopScanOnPTT_t9k
            // 
            this.StopScanOnPTT_t9k.AllowDrop = true;
            this.StopScanOnPTT_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.StopScanOnPTT_t9k.Caption = "StopScanOnPTT_t9k";
            resources.ApplyResources(this.StopScanOnPTT_t9k, "StopScanOnPTT_t9k");
            this.StopScanOnPTT_t9k.ID = "StopScanOnPTT_t9k";
            this.StopScanOnPTT_t9k.LabelWidthFactor = 0.8;
            this.StopScanOnPTT_t9k.Name = "StopScanOnPTT_t9k";
            this.StopScanOnPTT_t9k.NavigatorStream = (short)(1);
            this.StopScanOnPTT_t9k.Value = Conversions.ToShort(0);
            // 
            // chkScanWithSubaudNonPriChans
            // 
            this.chkScanWithSubaudNonPriChans.AllowDrop = true;
            this.chkScanWithSubaudNonPriChans.BackColor = System.Drawing.SystemColors.Control;
            this.chkScanWithSubaudNonPriChans.Caption = "SubaudScanNonPriority_t9k";
            resources.ApplyResources(this.chkScanWithSubaudNonPriChans, "chkScanWithSubaudNonPriChans");
            this.chkScanWithSubaudNonPriChans.ID = "SubaudScanNonPriority_t9k";
            this.chkScanWithSubaudNonPriChans.LabelWidthFactor = 0.8;
            this.chkScanWithSubaudNonPriChans.Name = "chkScanWithSubaudNonPriChans";
            this.chkScanWithSubaudNonPriChans.NavigatorStream = (short)(1);
            this.chkScanWithSubaudNonPriChans.Value = Conversions.ToShort(0);
            // 
            // chkScanInclCurrentChan
            // 
            this.chkScanInclCurrentChan.AllowDrop = true;
            this.chkScanInclCurrentChan.BackColor = System.Drawing.SystemColors.Control;
            this.chkScanInclCurrentChan.Caption = "ScanInclCurrentChan_t9k";
            resources.ApplyResources(this.chkScanInclCurrentChan, "chkScanInclCurrentChan");
            this.chkScanInclCurrentChan.ID = "ScanInclCurrentChan_t9k";
            this.chkScanInclCurrentChan.LabelWidthFactor = 0.8;
            this.chkScanInclCurrentChan.Name = "chkScanInclCurrentChan";
            this.chkScanInclCurrentChan.NavigatorStream = (short)(1);
            this.chkScanInclCurrentChan.Value = Conversions.ToShort(0);
            // 
            // txtGroupSleepTime_t9k
            // 
            this.txtGroupSleepTime_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.txtGroupSleepTime_t9k.Caption = "GroupSleepTime_t9k";
            resources.ApplyResources(this.txtGroupSleepTime_t9k, "txtGroupSleepTime_t9k");
            this.txtGroupSleepTime_t9k.ID = "GroupSleepTime_t9k";
            this.txtGroupSleepTime_t9k.LabelWidthFactor = 0.55;
            this.txtGroupSleepTime_t9k.Name = "txtGroupSleepTime_t9k";
            this.txtGroupSleepTime_t9k.NavigatorStream = (short)(1);
            this.txtGroupSleepTime_t9k.ReadOnly = false;
            this.txtGroupSleepTime_t9k.TabStop = false;
            // 
            // cboScanGroupDisplayIndicator
            // 
            this.cboScanGroupDisplayIndicator.AllowDrop = true;
            this.cboScanGroupDisplayIndicator.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanGroupDisplayIndicator.Caption = "ScanGroupDisplayIndicator_t9k";
            this.TableLayoutPanel4.SetColumnSpan(this.cboScanGroupDisplayIndicator, 2);
            resources.ApplyResources(this.cboScanGroupDisplayIndicator, "cboScanGroupDisplayIndicator");
            this.cboScanGroupDisplayIndicator.ID = "ScanGroupDisplayIndicator_t9k";
            this.cboScanGroupDisplayIndicator.LabelWidthFactor = 0.45;
            this.cboScanGroupDisplayIndicator.Name = "cboScanGroupDisplayIndicator";
            this.cboScanGroupDisplayIndicator.NavigatorStream = (short)(1);
            // 
            // cboScanTxChannelSelect
            // 
            this.cboScanTxChannelSelect.AllowDrop = true;
            this.cboScanTxChannelSelect.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanTxChannelSelect.Caption = "ScanTxChannelSelect_t9k";
            resources.ApplyResources(this.cboScanTxChannelSelect, "cboScanTxChannelSelect");
            this.cboScanTxChannelSelect.ID = "ScanTxChannelSelect_t9k";
            this.cboScanTxChannelSelect.LabelWidthFactor = 0.55;
            this.cboScanTxChannelSelect.Name = "cboScanTxChannelSelect";
            this.cboScanTxChannelSelect.NavigatorStream = (short)(1);
            // 
            // cboScanDefaultTxChannel
            // 
            this.cboScanDefaultTxChannel.AllowDrop = true;
            this.cboScanDefaultTxChannel.BackColor = System.Drawing.SystemColors.Control;
            this.cboScanDefaultTxChannel.Caption = "ScanDefaultTxChannel_t9k";
            resources.ApplyResources(this.cboScanDefaultTxChannel, "cboScanDefaultTxChannel");
            this.cboScanDefaultTxChannel.ID = "ScanDefaultTxChannel_t9k";
            this.cboScanDefaultTxChannel.LabelWidthFactor = 0.55;
            this.cboScanDefaultTxChannel.Name = "cboScanDefaultTxChannel";
            this.cboScanDefaultTxChannel.NavigatorStream = (short)(1);
            // 
            // idtScanPresetTxChannel_t9k
            // 
            this.idtScanPresetTxChannel_t9k.AllowDrop = true;
            this.idtScanPresetTxChannel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtScanPresetTxChannel_t9k.Caption = "ScanPresetTxChannel_t9k";
            resources.ApplyResources(this.idtScanPresetTxChannel_t9k, "idtScanPresetTxChannel_t9k");
            this.idtScanPresetTxChannel_t9k.ID = "ScanPresetTxChannel_t9k";
            this.idtScanPresetTxChannel_t9k.LabelWidthFactor = 0.55;
            this.idtScanPresetTxChannel_t9k.Name = "idtScanPresetTxChannel_t9k";
            this.idtScanPresetTxChannel_t9k.NavigatorStream = (short)(1);
            // 
            // fraVoteSettings
            // 
            this.fraVoteSettings.Controls.Add(this.TableLayoutPanel5);
            resources.ApplyResources(this.fraVoteSettings, "fraVoteSettings");
            this.fraVoteSettings.Name = "fraVoteSettings";
            this.fraVoteSettings.TabStop = false;
            // 
            // TableLayoutPanel5
            // 
            resources.ApplyResources(this.TableLayoutPanel5, "TableLayoutPanel5");
            this.TableLayoutPanel5.Controls.Add(this.RevoteOnPTTRelease, 0, 0);
            this.TableLayoutPanel5.Controls.Add(this.fldTextField1, 0, 5);
            this.TableLayoutPanel5.Controls.Add(this.chkFastVote, 0, 4);
            this.TableLayoutPanel5.Controls.Add(this.GroupVotingLeadinDelay_t9k, 0, 1);
            this.TableLayoutPanel5.Controls.Add(this.GroupVote, 0, 3);
            this.TableLayoutPanel5.Controls.Add(this.ReVoteInterval_t9k, 0, 2);
            this.TableLayoutPanel5.Name = "TableLayoutPanel5";
            // 
            // RevoteOnPTTRelease
            // 
            this.RevoteOnPTTRelease.AllowDrop = true;
            this.RevoteOnPTTRelease.BackColor = System.Drawing.SystemColors.Control;
            this.RevoteOnPTTRelease.Caption = "RevoteOnPTTRelease";
            resources.ApplyResources(this.RevoteOnPTTRelease, "RevoteOnPTTRelease");
            this.RevoteOnPTTRelease.ID = "RevoteOnPTTRelease";
            this.RevoteOnPTTRelease.LabelWidthFactor = 0.55;
            this.RevoteOnPTTRelease.Name = "RevoteOnPTTRelease";
            this.RevoteOnPTTRelease.NavigatorStream = (short)(1);
            this.RevoteOnPTTRelease.Value = Conversions.ToShort(1);
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD";
            this.fldTextField1.LabelWidthFactor = 0.55;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = (short)(1);
            this.fldTextField1.ReadOnly = false;
            // 
            // chkFastVote
            // 
            this.chkFastVote.AllowDrop = true;
            this.chkFastVote.BackColor = System.Drawing.SystemColors.Control;
            this.chkFastVote.Caption = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
            resources.ApplyResources(this.chkFastVote, "chkFastVote");
            this.chkFastVote.ID = "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED";
            this.chkFastVote.LabelWidthFactor = 0.55;
            this.chkFastVote.Name = "chkFastVote";
            this.chkFastVote.NavigatorStream = (short)(1);
            this.chkFastVote.Value = Conversions.ToShort(1);
            // 
            // GroupVotingLeadinDelay_t9k
            // 
            this.GroupVotingLeadinDelay_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.GroupVotingLeadinDelay_t9k.Caption = "GroupVotingLeadinDelay_t9k";
            resources.ApplyResources(this.GroupVotingLeadinDelay_t9k, "GroupVotingLeadinDelay_t9k");
            this.GroupVotingLeadinDelay_t9k.ID = "GroupVotingLeadinDelay_t9k";
            this.GroupVotingLeadinDelay_t9k.LabelWidthFactor = 0.55;
            this.GroupVotingLeadinDelay_t9k.Name = "GroupVotingLeadinDelay_t9k";
            this.GroupVotingLeadinDelay_t9k.NavigatorStream = (short)(1);
            this.GroupVotingLeadinDelay_t9k.ReadOnly = false;
            // 
            // GroupVote
            // 
            this.GroupVote.AllowDrop = true;
            this.GroupVote.BackColor = System.Drawing.SystemColors.Control;
            this.GroupVote.Caption = "GroupVote";
            resources.ApplyResources(this.GroupVote, "GroupVote");
            this.GroupVote.ID = "GroupVote";
            this.GroupVote.LabelWidthFactor = 0.55;
            this.GroupVote.Name = "GroupVote";
            this.GroupVote.NavigatorStream = (short)(1);
            // 
            // ReVoteInterval_t9k
            // 
            this.ReVoteInterval_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.ReVoteInterval_t9k.Caption = "ReVoteInterval_t9k";
            resources.ApplyResources(this.ReVoteInterval_t9k, "ReVoteInterval_t9k");
            this.ReVoteInterval_t9k.ID = "ReVoteInterval_t9k";
            this.ReVoteInterval_t9k.LabelWidthFactor = 0.55;
            this.ReVoteInterval_t9k.Name = "ReVoteInterval_t9k";
            this.ReVoteInterval_t9k.NavigatorStream = (short)(1);
            this.ReVoteInterval_t9k.ReadOnly = false;
            // 
            // fraPriorityScan
            // 
            this.fraPriorityScan.Controls.Add(this.TableLayoutPanel2);
            resources.ApplyResources(this.fraPriorityScan, "fraPriorityScan");
            this.fraPriorityScan.Name = "fraPriorityScan";
            this.fraPriorityScan.TabStop = false;
            // 
            // TableLayoutPanel2
            // 
            resources.ApplyResources(this.TableLayoutPanel2, "TableLayoutPanel2");
            this.TableLayoutPanel2.Controls.Add(this.cboPriorityScan_t9k, 0, 0);
            this.TableLayoutPanel2.Controls.Add(this.fldCheckboxField2, 1, 4);
            this.TableLayoutPanel2.Controls.Add(this.idtPriority1Channel_t9k, 0, 1);
            this.TableLayoutPanel2.Controls.Add(this.txtNonCapturedChanPriSampleTime, 1, 2);
            this.TableLayoutPanel2.Controls.Add(this.chkDeletePriChans, 1, 3);
            this.TableLayoutPanel2.Controls.Add(this.idtPriority2Channel_t9k, 0, 3);
            this.TableLayoutPanel2.Controls.Add(this.txtCapturedChanPriSampleTime, 1, 0);
            this.TableLayoutPanel2.Controls.Add(this.txtBusyPrioSampleTimer, 1, 1);
            this.TableLayoutPanel2.Controls.Add(this.fldComboField1, 0, 2);
            this.TableLayoutPanel2.Controls.Add(this.chkSubaudScanPriority, 1, 6);
            this.TableLayoutPanel2.Controls.Add(this.fldCheckboxField3, 1, 5);
            this.TableLayoutPanel2.Name = "TableLayoutPanel2";
            // 
            // cboPriorityScan_t9k
            // 
            this.cboPriorityScan_t9k.AllowDrop = true;
            this.cboPriorityScan_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.cboPriorityScan_t9k.Caption = "PriorityScan_t9k";
            resources.ApplyResources(this.cboPriorityScan_t9k, "cboPriorityScan_t9k");
            this.cboPriorityScan_t9k.ID = "PriorityScan_t9k";
            this.cboPriorityScan_t9k.LabelWidthFactor = 0.5;
            this.cboPriorityScan_t9k.Name = "cboPriorityScan_t9k";
            this.cboPriorityScan_t9k.NavigatorStream = (short)(1);
            // 
            // fldCheckboxField2
            // 
            this.fldCheckboxField2.AllowDrop = true;
            this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField2.Caption = "NuisanceDeletePriority2Channels";
            resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
            this.fldCheckboxField2.ID = "NuisanceDeletePriority2Channels";
            this.fldCheckboxField2.LabelWidthFactor = 0.8;
            this.fldCheckboxField2.Name = "fldCheckboxField2";
            this.fldCheckboxField2.NavigatorStream = (short)(1);
            this.fldCheckboxField2.Value = Conversions.ToShort(0);
            // 
            // idtPriority1Channel_t9k
            // 
            this.idtPriority1Channel_t9k.AllowDrop = true;
            this.idtPriority1Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtPriority1Channel_t9k.Caption = "Priority1Channel_t9k";
            resources.ApplyResources(this.idtPriority1Channel_t9k, "idtPriority1Channel_t9k");
            this.idtPriority1Channel_t9k.ID = "Priority1Channel_t9k";
            this.idtPriority1Channel_t9k.LabelWidthFactor = 0.5;
            this.idtPriority1Channel_t9k.Name = "idtPriority1Channel_t9k";
            this.idtPriority1Channel_t9k.NavigatorStream = (short)(1);
            // 
            // txtNonCapturedChanPriSampleTime
            // 
            this.txtNonCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtNonCapturedChanPriSampleTime.Caption = "NonCapturedChanPriSampleTime_t9k";
            resources.ApplyResources(this.txtNonCapturedChanPriSampleTime, "txtNonCapturedChanPriSampleTime");
            this.txtNonCapturedChanPriSampleTime.ID = "NonCapturedChanPriSampleTime_t9k";
            this.txtNonCapturedChanPriSampleTime.LabelWidthFactor = 0.65;
            this.txtNonCapturedChanPriSampleTime.Name = "txtNonCapturedChanPriSampleTime";
            this.txtNonCapturedChanPriSampleTime.NavigatorStream = (short)(1);
            this.txtNonCapturedChanPriSampleTime.ReadOnly = false;
            // 
            // chkDeletePriChans
            // 
            this.chkDeletePriChans.AllowDrop = true;
            this.chkDeletePriChans.BackColor = System.Drawing.SystemColors.Control;
            this.chkDeletePriChans.Caption = "NuisanceDeletePriority1Channels";
            resources.ApplyResources(this.chkDeletePriChans, "chkDeletePriChans");
            this.chkDeletePriChans.ID = "NuisanceDeletePriority1Channels";
            this.chkDeletePriChans.LabelWidthFactor = 0.8;
            this.chkDeletePriChans.Name = "chkDeletePriChans";
            this.chkDeletePriChans.NavigatorStream = (short)(1);
            this.chkDeletePriChans.Value = Conversions.ToShort(0);
            // 
            // idtPriority2Channel_t9k
            // 
            this.idtPriority2Channel_t9k.AllowDrop = true;
            this.idtPriority2Channel_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.idtPriority2Channel_t9k.Caption = "Priority2Channel_t9k";
            resources.ApplyResources(this.idtPriority2Channel_t9k, "idtPriority2Channel_t9k");
            this.idtPriority2Channel_t9k.ID = "Priority2Channel_t9k";
            this.idtPriority2Channel_t9k.LabelWidthFactor = 0.5;
            this.idtPriority2Channel_t9k.Name = "idtPriority2Channel_t9k";
            this.idtPriority2Channel_t9k.NavigatorStream = (short)(1);
            // 
            // txtCapturedChanPriSampleTime
            // 
            this.txtCapturedChanPriSampleTime.BackColor = System.Drawing.SystemColors.Control;
            this.txtCapturedChanPriSampleTime.Caption = "CapturedChanPriSampleTime_t9k";
            resources.ApplyResources(this.txtCapturedChanPriSampleTime, "txtCapturedChanPriSampleTime");
            this.txtCapturedChanPriSampleTime.ID = "CapturedChanPriSampleTime_t9k";
            this.txtCapturedChanPriSampleTime.LabelWidthFactor = 0.65;
            this.txtCapturedChanPriSampleTime.Name = "txtCapturedChanPriSampleTime";
            this.txtCapturedChanPriSampleTime.NavigatorStream = (short)(1);
            this.txtCapturedChanPriSampleTime.ReadOnly = false;
            // 
            // txtBusyPrioSampleTimer
            // 
            this.txtBusyPrioSampleTimer.BackColor = System.Drawing.SystemColors.Control;
            this.txtBusyPrioSampleTimer.Caption = "BusyPrioritySampleTime_t9k";
            resources.ApplyResources(this.txtBusyPrioSampleTimer, "txtBusyPrioSampleTimer");
            this.txtBusyPrioSampleTimer.ID = "BusyPrioritySampleTime_t9k";
            this.txtBusyPrioSampleTimer.LabelWidthFactor = 0.65;
            this.txtBusyPrioSampleTimer.Name = "txtBusyPrioSampleTimer";
            this.txtBusyPrioSampleTimer.NavigatorStream = (short)(1);
            this.txtBusyPrioSampleTimer.ReadOnly = false;
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "DualPriorityScan_t9k";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "DualPriorityScan_t9k";
            this.fldComboField1.LabelWidthFactor = 0.5;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = (short)(1);
            // 
            // chkSubaudScanPriority
            // 
            this.chkSubaudScanPriority.AllowDrop = true;
            this.chkSubaudScanPriority.BackColor = System.Drawing.SystemColors.Control;
            this.chkSubaudScanPriority.Caption = "SubaudScanPriority_t9k";
            resources.ApplyResources(this.chkSubaudScanPriority, "chkSubaudScanPriority");
            this.chkSubaudScanPriority.ID = "SubaudScanPriority_t9k";
            this.chkSubaudScanPriority.LabelWidthFactor = 0.8;
            this.chkSubaudScanPriority.Name = "chkSubaudScanPriority";
            this.chkSubaudScanPriority.NavigatorStream = (short)(1);
            this.chkSubaudScanPriority.Value = Conversions.ToShort(0);
            // 
            // fldCheckboxField3
            // 
            this.fldCheckboxField3.AllowDrop = true;
            this.fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField3.Caption = "PermanentDeleteP2Channel";
            resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
            this.fldCheckboxField3.ID = "PermanentDeleteP2Channel";
            this.fldCheckboxField3.LabelWidthFactor = 0.8;
            this.fldCheckboxField3.Name = "fldCheckboxField3";
            this.fldCheckboxField3.NavigatorStream = (short)(1);
            this.fldCheckboxField3.Value = Conversions.ToShort(0);
            // 
            // lblDeveloperNote
            // 
            this.lblDeveloperNote.BackColor = System.Drawing.Color.Yellow;
            this.lblDeveloperNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            resources.ApplyResources(this.lblDeveloperNote, "lblDeveloperNote");
            this.lblDeveloperNote.ForeColor = System.Drawing.Color.Red;
            this.lblDeveloperNote.Name = "lblDeveloperNote";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Controls.Add(this.TabPage4);
            this.TabControl1.Controls.Add(this.TabPage5);
            this.TabControl1.Controls.Add(this.TabPage6);
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.TableLayoutPanel1);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fldGridField2, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.fraGroupMembership, 1, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fraGroupID);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // TabPage3
            // 
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(this.fraScan);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            // 
            // TabPage4
            // 
            this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage4.Controls.Add(this.fraVoteSettings);
            resources.ApplyResources(this.TabPage4, "TabPage4");
            this.TabPage4.Name = "TabPage4";
            // 
            // TabPage5
            // 
            this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage5.Controls.Add(this.fraPriorityScan);
            resources.ApplyResources(this.TabPage5, "TabPage5");
            this.TabPage5.Name = "TabPage5";
            // 
            // TabPage6
            // 
            this.TabPage6.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage6.Controls.Add(this.ScanGlobals1);
            resources.ApplyResources(this.TabPage6, "TabPage6");
            this.TabPage6.Name = "TabPage6";
            // 
            // ScanGlobals1
            // 
            resources.ApplyResources(this.ScanGlobals1, "ScanGlobals1");
            this.ScanGlobals1.Name = "ScanGlobals1";
            // 
            // usrctlScanGroupsDmr
            // 
            this.Controls.Add(this.lblDeveloperNote);
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator2);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlScanGroupsDmr";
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
            this.TabPage6.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private UI.fldPageNavigator fldPageNavigator2;
        private UI.fldPageNavigator fldPageNavigator1;
        private UI.fldFrame fraGroupMembership;
        private UI.fldGridField fldGridField1;
        private UI.fldGridField fldGridField2;
        private UI.fldFrame fraGroupID;
        private UI.fldCheckboxField DSDBM_GROUP_DISABLE_DEFERRED_CALLING;
        private UI.fldCheckboxField fldCheckboxField1;
        private UI.fldComboField cboGroupType;
        private UI.fldTextField txtPostTxGroupHoldTime;
        private UI.fldTextField txtPreTxGroupHoldTime;
        private UI.fldCheckboxField chkResumeScanWhenPutOnHook;
        private UI.fldCheckboxField chkOffHookScan_t9k;
        private UI.fldFrame fraScan;
        private UI.fldTextField txtGroupSleepTime_t9k;
        private UI.fldComboField cboScanTxChannelSelect;
        private UI.fldComboField cboScanDefaultTxChannel;
        private UI.fldCheckboxField chkScanInclCurrentChan;
        private UI.fldComboField cboScanType;
        private UI.fldComboField cboScanGroupDisplayIndicator;
        private UI.fldIdTrackerFieldLegacy idtScanPresetTxChannel_t9k;
        private UI.fldCheckboxField chkScanWithSubaudNonPriChans;
        private UI.fldCheckboxField StopScanOnPTT_t9k;
        private UI.fldFrame fraVoteSettings;
        private UI.fldTextField fldTextField1;
        private UI.fldCheckboxField chkFastVote;
        private UI.fldTextField ReVoteInterval_t9k;
        private UI.fldCheckboxField RevoteOnPTTRelease;
        private UI.fldComboField GroupVote;
        private UI.fldFrame fraPriorityScan;
        private UI.fldCheckboxField fldCheckboxField2;
        private UI.fldIdTrackerFieldLegacy idtPriority1Channel_t9k;
        private UI.fldComboField cboPriorityScan_t9k;
        private UI.fldTextField txtNonCapturedChanPriSampleTime;
        private UI.fldTextField txtCapturedChanPriSampleTime;
        private UI.fldCheckboxField chkSubaudScanPriority;
        private UI.fldTextField txtBusyPrioSampleTimer;
        private UI.fldCheckboxField chkDeletePriChans;
        private System.Windows.Forms.Label lblDeveloperNote;
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.TabPage TabPage3;
        internal System.Windows.Forms.TabPage TabPage4;
        internal System.Windows.Forms.TabPage TabPage5;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel2;
        private UI.fldIdTrackerFieldLegacy idtPriority2Channel_t9k;
        private UI.fldComboField fldComboField1;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel3;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel4;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel5;
        private UI.fldTextField GroupVotingLeadinDelay_t9k;
        internal System.Windows.Forms.TabPage TabPage6;
        internal ScanGlobals ScanGlobals1;
        private UI.fldCheckboxField fldCheckboxField3;

    }

}
