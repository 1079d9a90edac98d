using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The analog networks page of the APCO tiers: the network's signalling type and the fields of its
    /// split successor usrctlAPCOAnalog9400 (signalling, selcall, DTMF, MDC1200 and Type 99 of the current network).
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlAPCOAnalog : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlAPCOAnalog()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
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

        private System.ComponentModel.IContainer components;
        private TabControl TabControl1;
        private TabPage TabPage0;
        private fldComboField SignallingType;
        private fldFrame fraSignallingType;
        private TabPage TabPage1;
        private fldTextField DCSLeadOutDelay;
        private fldTextField DCSStopToneDuration;
        private fldTextField ReverseToneBurstDuration_t9k;
        private fldTextField CTCSSLeadOutDelay;
        private fldComboField RTBPhaseShift;
        private fldCheckboxField SubaudValidate_t9k;
        private fldComboField SubaudFilter_t9k;
        private fldTextField SubaudInvalidConfDelay_t9k;
        private fldFrame fraLeadOut;
        private TabPage TabPage2;
        private fldCheckboxField NetworkPreemphasiseSignalling_t9k;
        private fldCheckboxField ToneBlankingTimer;
        private fldTextField ToneBlankingDeactivationTimer;
        private fldTextField NetworkToneBlanking;
        private fldTextField DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT;
        private fldCheckboxField DeferredCalling_t9k;
        private fldCheckboxField DSDBM_NETWORK_DISPLAY_INCOMING_ANI;
        private fldCheckboxField DSDBM_NETWORK_DISPLAY_CALLER_ID;
        private fldCheckboxField SelcallRMRAcknowledge;
        private fldCheckboxField SelcallRMRAlert;
        private fldCheckboxField SelcallRMRCallClear;
        private fldCheckboxField ExpectAck;
        private fldTextField NoAckRetryNumber;
        private fldTextField WaitForAckTime;
        private fldComboField AutoAckType;
        private fldTextField AutoAckDelay;
        private fldFrame fraToneBlanking;
        private TabPage TabPage3;
        private fldCheckboxField CallMute;
        private fldCheckboxField InhibitPTTWhenCallInactive_t9k;
        private fldCheckboxField InhibitEPTT1WhenCallInactive_t9k;
        private fldCheckboxField IncludePTTSignallingWithPTT_t9k;
        private fldCheckboxField IncludePTTSignallingWithEPTT1_t9k;
        private fldTextField ANISuppressionTime_t9k;
        private fldCheckboxField DSDBM_NETWORK_AUDIBLE_SIDETONES;
        private fldTextField AutoOverBeepFrequency;
        private fldComboField SignallingOnPTTRelease_t9k;
        private fldCheckboxField SuppressPTTPressWhenBusy_t9k;
        private fldComboField SignallingOnPTTPress_t9k;
        private fldFrame fraSignalling;
        private TabPage TabPage4;
        private fldComboField DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE;
        private fldTextField DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME;
        private fldCheckboxField DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED;
        private fldTextField DTMFAniSequence8200;
        private fldTextField DTMFEmergencySequence;
        private fldTextField DTMFFirstTonePeriodMultiplier;
        private fldTextField DTMFLeadOutDelay;
        private fldTextField DTMFLeadInDelay;
        private fldTextField DTMFIntertoneGap;
        private fldTextField DTMFSpecialTonePeriod;
        private fldTextField DTMFStandardTonePeriod;
        private fldFrame fraDtmf;
        private TabPage TabPage5;
        private fldTextField DSDBM_MDC1200_LEAD_OUT_DELAY;
        private fldTextField DSDBM_MDC1200_LEAD_IN_DELAY;
        private fldTextField DSDBM_MDC1200_RADIO_ID_HEX;
        private fldIdTrackerFieldLegacy DSDBM_NETWORK_ANILIST_LABEL;
        private fldCheckboxField DSDBM_NETWORK_MDC_DECODE_ENABLED;
        private fldCheckboxField DSDBM_MDC_TONE_BLANKING_ENABLED;
        private fldCheckboxField DSDBM_MDC1200_UNINHIBIT_ENABLE;
        private fldCheckboxField DSDBM_MDC1200_INHIBIT_ENABLE;
        private fldFrame fraMdc1200Lead;
        private TabPage TabPage6;
        private fldTextField T99CustomToneD_t9k;
        private fldTextField T99CustomToneC_t9k;
        private fldTextField T99CustomToneB_t9k;
        private fldTextField T99CustomToneA_t9k;
        private fldIdTrackerFieldLegacy T99ToneA_t9k;
        private fldIdTrackerFieldLegacy T99ToneB_t9k;
        private fldIdTrackerFieldLegacy T99ToneC_t9k;
        private fldIdTrackerFieldLegacy T99ToneD_t9k;
        private fldFrame fraTone1;
        private TabPage TabPage7;
        private fldTextField T99CustomToneD2_t9k;
        private fldTextField T99CustomToneC2_t9k;
        private fldTextField T99CustomToneB2_t9k;
        private fldTextField T99CustomToneA2_t9k;
        private fldIdTrackerFieldLegacy T99ToneA2_t9k;
        private fldIdTrackerFieldLegacy T99ToneB2_t9k;
        private fldIdTrackerFieldLegacy T99ToneC2_t9k;
        private fldIdTrackerFieldLegacy T99ToneD2_t9k;
        private fldFrame fraTone2;
        private TabPage TabPage8;
        private fldTextField T99CustomToneD3_t9k;
        private fldTextField T99CustomToneC3_t9k;
        private fldTextField T99CustomToneB3_t9k;
        private fldTextField T99CustomToneA3_t9k;
        private fldIdTrackerFieldLegacy T99ToneA3_t9k;
        private fldIdTrackerFieldLegacy T99ToneB3_t9k;
        private fldIdTrackerFieldLegacy T99ToneC3_t9k;
        private fldIdTrackerFieldLegacy T99ToneD3_t9k;
        private fldFrame fraTone3;
        private TabPage TabPage9;
        private fldTextField T99CustomToneD4_t9k;
        private fldTextField T99CustomToneC4_t9k;
        private fldTextField T99CustomToneB4_t9k;
        private fldTextField T99CustomToneA4_t9k;
        private fldIdTrackerFieldLegacy T99ToneA4_t9k;
        private fldIdTrackerFieldLegacy T99ToneB4_t9k;
        private fldIdTrackerFieldLegacy T99ToneC4_t9k;
        private fldIdTrackerFieldLegacy T99ToneD4_t9k;
        private fldFrame fraTone4;
        private TabPage TabPage10;
        private fldComboField T99TableFormat_t9k;
        private fldTextField T99MaxAllCallTonePeriod_t9k;
        private fldTextField T99MinAllCallTonePeriod_t9k;
        private fldTextField T99MaxSecondTonePeriod_t9k;
        private fldTextField T99MinSecondTonePeriod_t9k;
        private fldTextField T99MaxGapPeriod_t9k;
        private fldTextField T99MinGapPeriod_t9k;
        private fldTextField T99MaxFirstTonePeriod_t9k;
        private fldTextField T99MinFirstTonePeriod_t9k;
        private fldCheckboxField T99Custom_t9k;
        private fldFrame fraT99;
        private TabPage TabPage11;
        private fldGridField grdgrdAniDecode;
        private fldFrame fraAniDecode;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.SignallingType = new fldComboField();
            this.fraSignallingType = new fldFrame();
            this.TabPage1 = new TabPage();
            this.DCSLeadOutDelay = new fldTextField();
            this.DCSStopToneDuration = new fldTextField();
            this.ReverseToneBurstDuration_t9k = new fldTextField();
            this.CTCSSLeadOutDelay = new fldTextField();
            this.RTBPhaseShift = new fldComboField();
            this.SubaudValidate_t9k = new fldCheckboxField();
            this.SubaudFilter_t9k = new fldComboField();
            this.SubaudInvalidConfDelay_t9k = new fldTextField();
            this.fraLeadOut = new fldFrame();
            this.TabPage2 = new TabPage();
            this.NetworkPreemphasiseSignalling_t9k = new fldCheckboxField();
            this.ToneBlankingTimer = new fldCheckboxField();
            this.ToneBlankingDeactivationTimer = new fldTextField();
            this.NetworkToneBlanking = new fldTextField();
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT = new fldTextField();
            this.DeferredCalling_t9k = new fldCheckboxField();
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI = new fldCheckboxField();
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID = new fldCheckboxField();
            this.SelcallRMRAcknowledge = new fldCheckboxField();
            this.SelcallRMRAlert = new fldCheckboxField();
            this.SelcallRMRCallClear = new fldCheckboxField();
            this.ExpectAck = new fldCheckboxField();
            this.NoAckRetryNumber = new fldTextField();
            this.WaitForAckTime = new fldTextField();
            this.AutoAckType = new fldComboField();
            this.AutoAckDelay = new fldTextField();
            this.fraToneBlanking = new fldFrame();
            this.TabPage3 = new TabPage();
            this.CallMute = new fldCheckboxField();
            this.InhibitPTTWhenCallInactive_t9k = new fldCheckboxField();
            this.InhibitEPTT1WhenCallInactive_t9k = new fldCheckboxField();
            this.IncludePTTSignallingWithPTT_t9k = new fldCheckboxField();
            this.IncludePTTSignallingWithEPTT1_t9k = new fldCheckboxField();
            this.ANISuppressionTime_t9k = new fldTextField();
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES = new fldCheckboxField();
            this.AutoOverBeepFrequency = new fldTextField();
            this.SignallingOnPTTRelease_t9k = new fldComboField();
            this.SuppressPTTPressWhenBusy_t9k = new fldCheckboxField();
            this.SignallingOnPTTPress_t9k = new fldComboField();
            this.fraSignalling = new fldFrame();
            this.TabPage4 = new TabPage();
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE = new fldComboField();
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME = new fldTextField();
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED = new fldCheckboxField();
            this.DTMFAniSequence8200 = new fldTextField();
            this.DTMFEmergencySequence = new fldTextField();
            this.DTMFFirstTonePeriodMultiplier = new fldTextField();
            this.DTMFLeadOutDelay = new fldTextField();
            this.DTMFLeadInDelay = new fldTextField();
            this.DTMFIntertoneGap = new fldTextField();
            this.DTMFSpecialTonePeriod = new fldTextField();
            this.DTMFStandardTonePeriod = new fldTextField();
            this.fraDtmf = new fldFrame();
            this.TabPage5 = new TabPage();
            this.DSDBM_MDC1200_LEAD_OUT_DELAY = new fldTextField();
            this.DSDBM_MDC1200_LEAD_IN_DELAY = new fldTextField();
            this.DSDBM_MDC1200_RADIO_ID_HEX = new fldTextField();
            this.DSDBM_NETWORK_ANILIST_LABEL = new fldIdTrackerFieldLegacy();
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED = new fldCheckboxField();
            this.DSDBM_MDC_TONE_BLANKING_ENABLED = new fldCheckboxField();
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE = new fldCheckboxField();
            this.DSDBM_MDC1200_INHIBIT_ENABLE = new fldCheckboxField();
            this.fraMdc1200Lead = new fldFrame();
            this.TabPage6 = new TabPage();
            this.T99CustomToneD_t9k = new fldTextField();
            this.T99CustomToneC_t9k = new fldTextField();
            this.T99CustomToneB_t9k = new fldTextField();
            this.T99CustomToneA_t9k = new fldTextField();
            this.T99ToneA_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneB_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneC_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneD_t9k = new fldIdTrackerFieldLegacy();
            this.fraTone1 = new fldFrame();
            this.TabPage7 = new TabPage();
            this.T99CustomToneD2_t9k = new fldTextField();
            this.T99CustomToneC2_t9k = new fldTextField();
            this.T99CustomToneB2_t9k = new fldTextField();
            this.T99CustomToneA2_t9k = new fldTextField();
            this.T99ToneA2_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneB2_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneC2_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneD2_t9k = new fldIdTrackerFieldLegacy();
            this.fraTone2 = new fldFrame();
            this.TabPage8 = new TabPage();
            this.T99CustomToneD3_t9k = new fldTextField();
            this.T99CustomToneC3_t9k = new fldTextField();
            this.T99CustomToneB3_t9k = new fldTextField();
            this.T99CustomToneA3_t9k = new fldTextField();
            this.T99ToneA3_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneB3_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneC3_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneD3_t9k = new fldIdTrackerFieldLegacy();
            this.fraTone3 = new fldFrame();
            this.TabPage9 = new TabPage();
            this.T99CustomToneD4_t9k = new fldTextField();
            this.T99CustomToneC4_t9k = new fldTextField();
            this.T99CustomToneB4_t9k = new fldTextField();
            this.T99CustomToneA4_t9k = new fldTextField();
            this.T99ToneA4_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneB4_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneC4_t9k = new fldIdTrackerFieldLegacy();
            this.T99ToneD4_t9k = new fldIdTrackerFieldLegacy();
            this.fraTone4 = new fldFrame();
            this.TabPage10 = new TabPage();
            this.T99TableFormat_t9k = new fldComboField();
            this.T99MaxAllCallTonePeriod_t9k = new fldTextField();
            this.T99MinAllCallTonePeriod_t9k = new fldTextField();
            this.T99MaxSecondTonePeriod_t9k = new fldTextField();
            this.T99MinSecondTonePeriod_t9k = new fldTextField();
            this.T99MaxGapPeriod_t9k = new fldTextField();
            this.T99MinGapPeriod_t9k = new fldTextField();
            this.T99MaxFirstTonePeriod_t9k = new fldTextField();
            this.T99MinFirstTonePeriod_t9k = new fldTextField();
            this.T99Custom_t9k = new fldCheckboxField();
            this.fraT99 = new fldFrame();
            this.TabPage11 = new TabPage();
            this.grdgrdAniDecode = new fldGridField();
            this.fraAniDecode = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraSignallingType.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraLeadOut.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraToneBlanking.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.fraSignalling.SuspendLayout();
            this.TabPage4.SuspendLayout();
            this.fraDtmf.SuspendLayout();
            this.TabPage5.SuspendLayout();
            this.fraMdc1200Lead.SuspendLayout();
            this.TabPage6.SuspendLayout();
            this.fraTone1.SuspendLayout();
            this.TabPage7.SuspendLayout();
            this.fraTone2.SuspendLayout();
            this.TabPage8.SuspendLayout();
            this.fraTone3.SuspendLayout();
            this.TabPage9.SuspendLayout();
            this.fraTone4.SuspendLayout();
            this.TabPage10.SuspendLayout();
            this.fraT99.SuspendLayout();
            this.TabPage11.SuspendLayout();
            this.fraAniDecode.SuspendLayout();
            this.SuspendLayout();
            // 
            // SignallingType
            // 
            this.SignallingType.Caption = "Signalling type";
            this.SignallingType.ID = "SignallingType";
            this.SignallingType.LabelWidthFactor = 0.6;
            this.SignallingType.Location = new System.Drawing.Point(8, 18);
            this.SignallingType.Name = "SignallingType";
            this.SignallingType.NavigatorStream = 1;
            this.SignallingType.Size = new System.Drawing.Size(390, 24);
            // 
            // fraSignallingType
            // 
            this.fraSignallingType.Controls.Add(this.SignallingType);
            this.fraSignallingType.Location = new System.Drawing.Point(6, 6);
            this.fraSignallingType.Name = "fraSignallingType";
            this.fraSignallingType.Size = new System.Drawing.Size(406, 48);
            this.fraSignallingType.TabStop = false;
            this.fraSignallingType.Text = "Signalling type";
            // 
            // DCSLeadOutDelay
            // 
            this.DCSLeadOutDelay.Caption = "DCS lead out delay";
            this.DCSLeadOutDelay.ID = "DCSLeadOutDelay";
            this.DCSLeadOutDelay.LabelWidthFactor = 0.6;
            this.DCSLeadOutDelay.Location = new System.Drawing.Point(8, 18);
            this.DCSLeadOutDelay.Name = "DCSLeadOutDelay";
            this.DCSLeadOutDelay.NavigatorStream = 1;
            this.DCSLeadOutDelay.ReadOnly = false;
            this.DCSLeadOutDelay.Size = new System.Drawing.Size(390, 24);
            // 
            // DCSStopToneDuration
            // 
            this.DCSStopToneDuration.Caption = "DCS stop tone duration";
            this.DCSStopToneDuration.ID = "DCSStopToneDuration";
            this.DCSStopToneDuration.LabelWidthFactor = 0.6;
            this.DCSStopToneDuration.Location = new System.Drawing.Point(8, 44);
            this.DCSStopToneDuration.Name = "DCSStopToneDuration";
            this.DCSStopToneDuration.NavigatorStream = 1;
            this.DCSStopToneDuration.ReadOnly = false;
            this.DCSStopToneDuration.Size = new System.Drawing.Size(390, 24);
            // 
            // ReverseToneBurstDuration_t9k
            // 
            this.ReverseToneBurstDuration_t9k.Caption = "Reverse tone burst duration";
            this.ReverseToneBurstDuration_t9k.ID = "ReverseToneBurstDuration_t9k";
            this.ReverseToneBurstDuration_t9k.LabelWidthFactor = 0.6;
            this.ReverseToneBurstDuration_t9k.Location = new System.Drawing.Point(8, 70);
            this.ReverseToneBurstDuration_t9k.Name = "ReverseToneBurstDuration_t9k";
            this.ReverseToneBurstDuration_t9k.NavigatorStream = 1;
            this.ReverseToneBurstDuration_t9k.ReadOnly = false;
            this.ReverseToneBurstDuration_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // CTCSSLeadOutDelay
            // 
            this.CTCSSLeadOutDelay.Caption = "Ctcss lead out delay";
            this.CTCSSLeadOutDelay.ID = "CTCSSLeadOutDelay";
            this.CTCSSLeadOutDelay.LabelWidthFactor = 0.6;
            this.CTCSSLeadOutDelay.Location = new System.Drawing.Point(8, 96);
            this.CTCSSLeadOutDelay.Name = "CTCSSLeadOutDelay";
            this.CTCSSLeadOutDelay.NavigatorStream = 1;
            this.CTCSSLeadOutDelay.ReadOnly = false;
            this.CTCSSLeadOutDelay.Size = new System.Drawing.Size(390, 24);
            // 
            // RTBPhaseShift
            // 
            this.RTBPhaseShift.Caption = "RTB phase shift";
            this.RTBPhaseShift.ID = "RTBPhaseShift";
            this.RTBPhaseShift.LabelWidthFactor = 0.6;
            this.RTBPhaseShift.Location = new System.Drawing.Point(8, 122);
            this.RTBPhaseShift.Name = "RTBPhaseShift";
            this.RTBPhaseShift.NavigatorStream = 1;
            this.RTBPhaseShift.Size = new System.Drawing.Size(390, 24);
            // 
            // SubaudValidate_t9k
            // 
            this.SubaudValidate_t9k.Caption = "Subaud validate";
            this.SubaudValidate_t9k.ID = "SubaudValidate_t9k";
            this.SubaudValidate_t9k.LabelWidthFactor = 0.6;
            this.SubaudValidate_t9k.Location = new System.Drawing.Point(8, 148);
            this.SubaudValidate_t9k.Name = "SubaudValidate_t9k";
            this.SubaudValidate_t9k.NavigatorStream = 1;
            this.SubaudValidate_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // SubaudFilter_t9k
            // 
            this.SubaudFilter_t9k.Caption = "Subaud filter";
            this.SubaudFilter_t9k.ID = "SubaudFilter_t9k";
            this.SubaudFilter_t9k.LabelWidthFactor = 0.6;
            this.SubaudFilter_t9k.Location = new System.Drawing.Point(8, 174);
            this.SubaudFilter_t9k.Name = "SubaudFilter_t9k";
            this.SubaudFilter_t9k.NavigatorStream = 1;
            this.SubaudFilter_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // SubaudInvalidConfDelay_t9k
            // 
            this.SubaudInvalidConfDelay_t9k.Caption = "Subaud invalid conf delay";
            this.SubaudInvalidConfDelay_t9k.ID = "SubaudInvalidConfDelay_t9k";
            this.SubaudInvalidConfDelay_t9k.LabelWidthFactor = 0.6;
            this.SubaudInvalidConfDelay_t9k.Location = new System.Drawing.Point(8, 200);
            this.SubaudInvalidConfDelay_t9k.Name = "SubaudInvalidConfDelay_t9k";
            this.SubaudInvalidConfDelay_t9k.NavigatorStream = 1;
            this.SubaudInvalidConfDelay_t9k.ReadOnly = false;
            this.SubaudInvalidConfDelay_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraLeadOut
            // 
            this.fraLeadOut.Controls.Add(this.DCSLeadOutDelay);
            this.fraLeadOut.Controls.Add(this.DCSStopToneDuration);
            this.fraLeadOut.Controls.Add(this.ReverseToneBurstDuration_t9k);
            this.fraLeadOut.Controls.Add(this.CTCSSLeadOutDelay);
            this.fraLeadOut.Controls.Add(this.RTBPhaseShift);
            this.fraLeadOut.Controls.Add(this.SubaudValidate_t9k);
            this.fraLeadOut.Controls.Add(this.SubaudFilter_t9k);
            this.fraLeadOut.Controls.Add(this.SubaudInvalidConfDelay_t9k);
            this.fraLeadOut.Location = new System.Drawing.Point(6, 6);
            this.fraLeadOut.Name = "fraLeadOut";
            this.fraLeadOut.Size = new System.Drawing.Size(406, 230);
            this.fraLeadOut.TabStop = false;
            this.fraLeadOut.Text = "Lead out";
            // 
            // NetworkPreemphasiseSignalling_t9k
            // 
            this.NetworkPreemphasiseSignalling_t9k.Caption = "Network preemphasise signalling";
            this.NetworkPreemphasiseSignalling_t9k.ID = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.LabelWidthFactor = 0.6;
            this.NetworkPreemphasiseSignalling_t9k.Location = new System.Drawing.Point(8, 18);
            this.NetworkPreemphasiseSignalling_t9k.Name = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.NavigatorStream = 1;
            this.NetworkPreemphasiseSignalling_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // ToneBlankingTimer
            // 
            this.ToneBlankingTimer.Caption = "Tone blanking timer";
            this.ToneBlankingTimer.ID = "ToneBlankingTimer";
            this.ToneBlankingTimer.LabelWidthFactor = 0.6;
            this.ToneBlankingTimer.Location = new System.Drawing.Point(8, 44);
            this.ToneBlankingTimer.Name = "ToneBlankingTimer";
            this.ToneBlankingTimer.NavigatorStream = 1;
            this.ToneBlankingTimer.Size = new System.Drawing.Size(390, 24);
            // 
            // ToneBlankingDeactivationTimer
            // 
            this.ToneBlankingDeactivationTimer.Caption = "Tone blanking deactivation timer";
            this.ToneBlankingDeactivationTimer.ID = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.LabelWidthFactor = 0.6;
            this.ToneBlankingDeactivationTimer.Location = new System.Drawing.Point(8, 70);
            this.ToneBlankingDeactivationTimer.Name = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.NavigatorStream = 1;
            this.ToneBlankingDeactivationTimer.ReadOnly = false;
            this.ToneBlankingDeactivationTimer.Size = new System.Drawing.Size(390, 24);
            // 
            // NetworkToneBlanking
            // 
            this.NetworkToneBlanking.Caption = "Network tone blanking";
            this.NetworkToneBlanking.ID = "NetworkToneBlanking";
            this.NetworkToneBlanking.LabelWidthFactor = 0.6;
            this.NetworkToneBlanking.Location = new System.Drawing.Point(8, 96);
            this.NetworkToneBlanking.Name = "NetworkToneBlanking";
            this.NetworkToneBlanking.NavigatorStream = 1;
            this.NetworkToneBlanking.ReadOnly = false;
            this.NetworkToneBlanking.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT
            // 
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Caption = "Network deferred calling timeout";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ID = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Name = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.NavigatorStream = 1;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ReadOnly = false;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Size = new System.Drawing.Size(390, 24);
            // 
            // DeferredCalling_t9k
            // 
            this.DeferredCalling_t9k.Caption = "Deferred calling";
            this.DeferredCalling_t9k.ID = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.LabelWidthFactor = 0.6;
            this.DeferredCalling_t9k.Location = new System.Drawing.Point(8, 148);
            this.DeferredCalling_t9k.Name = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.NavigatorStream = 1;
            this.DeferredCalling_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_DISPLAY_INCOMING_ANI
            // 
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.Caption = "Network display incoming ANI";
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.ID = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.Name = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.NavigatorStream = 1;
            this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_DISPLAY_CALLER_ID
            // 
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.Caption = "Network display caller id";
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.ID = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.Name = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.NavigatorStream = 1;
            this.DSDBM_NETWORK_DISPLAY_CALLER_ID.Size = new System.Drawing.Size(390, 24);
            // 
            // SelcallRMRAcknowledge
            // 
            this.SelcallRMRAcknowledge.Caption = "Selcall RMR acknowledge";
            this.SelcallRMRAcknowledge.ID = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.LabelWidthFactor = 0.6;
            this.SelcallRMRAcknowledge.Location = new System.Drawing.Point(410, 18);
            this.SelcallRMRAcknowledge.Name = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.NavigatorStream = 1;
            this.SelcallRMRAcknowledge.Size = new System.Drawing.Size(390, 24);
            // 
            // SelcallRMRAlert
            // 
            this.SelcallRMRAlert.Caption = "Selcall RMR alert";
            this.SelcallRMRAlert.ID = "SelcallRMRAlert";
            this.SelcallRMRAlert.LabelWidthFactor = 0.6;
            this.SelcallRMRAlert.Location = new System.Drawing.Point(410, 44);
            this.SelcallRMRAlert.Name = "SelcallRMRAlert";
            this.SelcallRMRAlert.NavigatorStream = 1;
            this.SelcallRMRAlert.Size = new System.Drawing.Size(390, 24);
            // 
            // SelcallRMRCallClear
            // 
            this.SelcallRMRCallClear.Caption = "Selcall RMR call clear";
            this.SelcallRMRCallClear.ID = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.LabelWidthFactor = 0.6;
            this.SelcallRMRCallClear.Location = new System.Drawing.Point(410, 70);
            this.SelcallRMRCallClear.Name = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.NavigatorStream = 1;
            this.SelcallRMRCallClear.Size = new System.Drawing.Size(390, 24);
            // 
            // ExpectAck
            // 
            this.ExpectAck.Caption = "Expect ack";
            this.ExpectAck.ID = "ExpectAck";
            this.ExpectAck.LabelWidthFactor = 0.6;
            this.ExpectAck.Location = new System.Drawing.Point(410, 96);
            this.ExpectAck.Name = "ExpectAck";
            this.ExpectAck.NavigatorStream = 1;
            this.ExpectAck.Size = new System.Drawing.Size(390, 24);
            // 
            // NoAckRetryNumber
            // 
            this.NoAckRetryNumber.Caption = "No ack retry number";
            this.NoAckRetryNumber.ID = "NoAckRetryNumber";
            this.NoAckRetryNumber.LabelWidthFactor = 0.6;
            this.NoAckRetryNumber.Location = new System.Drawing.Point(410, 122);
            this.NoAckRetryNumber.Name = "NoAckRetryNumber";
            this.NoAckRetryNumber.NavigatorStream = 1;
            this.NoAckRetryNumber.ReadOnly = false;
            this.NoAckRetryNumber.Size = new System.Drawing.Size(390, 24);
            // 
            // WaitForAckTime
            // 
            this.WaitForAckTime.Caption = "Wait for ack time";
            this.WaitForAckTime.ID = "WaitForAckTime";
            this.WaitForAckTime.LabelWidthFactor = 0.6;
            this.WaitForAckTime.Location = new System.Drawing.Point(410, 148);
            this.WaitForAckTime.Name = "WaitForAckTime";
            this.WaitForAckTime.NavigatorStream = 1;
            this.WaitForAckTime.ReadOnly = false;
            this.WaitForAckTime.Size = new System.Drawing.Size(390, 24);
            // 
            // AutoAckType
            // 
            this.AutoAckType.Caption = "Auto ack type";
            this.AutoAckType.ID = "AutoAckType";
            this.AutoAckType.LabelWidthFactor = 0.6;
            this.AutoAckType.Location = new System.Drawing.Point(410, 174);
            this.AutoAckType.Name = "AutoAckType";
            this.AutoAckType.NavigatorStream = 1;
            this.AutoAckType.Size = new System.Drawing.Size(390, 24);
            // 
            // AutoAckDelay
            // 
            this.AutoAckDelay.Caption = "Auto ack delay";
            this.AutoAckDelay.ID = "AutoAckDelay";
            this.AutoAckDelay.LabelWidthFactor = 0.6;
            this.AutoAckDelay.Location = new System.Drawing.Point(410, 200);
            this.AutoAckDelay.Name = "AutoAckDelay";
            this.AutoAckDelay.NavigatorStream = 1;
            this.AutoAckDelay.ReadOnly = false;
            this.AutoAckDelay.Size = new System.Drawing.Size(390, 24);
            // 
            // fraToneBlanking
            // 
            this.fraToneBlanking.Controls.Add(this.NetworkPreemphasiseSignalling_t9k);
            this.fraToneBlanking.Controls.Add(this.ToneBlankingTimer);
            this.fraToneBlanking.Controls.Add(this.ToneBlankingDeactivationTimer);
            this.fraToneBlanking.Controls.Add(this.NetworkToneBlanking);
            this.fraToneBlanking.Controls.Add(this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT);
            this.fraToneBlanking.Controls.Add(this.DeferredCalling_t9k);
            this.fraToneBlanking.Controls.Add(this.DSDBM_NETWORK_DISPLAY_INCOMING_ANI);
            this.fraToneBlanking.Controls.Add(this.DSDBM_NETWORK_DISPLAY_CALLER_ID);
            this.fraToneBlanking.Controls.Add(this.SelcallRMRAcknowledge);
            this.fraToneBlanking.Controls.Add(this.SelcallRMRAlert);
            this.fraToneBlanking.Controls.Add(this.SelcallRMRCallClear);
            this.fraToneBlanking.Controls.Add(this.ExpectAck);
            this.fraToneBlanking.Controls.Add(this.NoAckRetryNumber);
            this.fraToneBlanking.Controls.Add(this.WaitForAckTime);
            this.fraToneBlanking.Controls.Add(this.AutoAckType);
            this.fraToneBlanking.Controls.Add(this.AutoAckDelay);
            this.fraToneBlanking.Location = new System.Drawing.Point(6, 6);
            this.fraToneBlanking.Name = "fraToneBlanking";
            this.fraToneBlanking.Size = new System.Drawing.Size(808, 230);
            this.fraToneBlanking.TabStop = false;
            this.fraToneBlanking.Text = "Tone blanking";
            // 
            // CallMute
            // 
            this.CallMute.Caption = "Call mute";
            this.CallMute.ID = "CallMute";
            this.CallMute.LabelWidthFactor = 0.6;
            this.CallMute.Location = new System.Drawing.Point(8, 18);
            this.CallMute.Name = "CallMute";
            this.CallMute.NavigatorStream = 1;
            this.CallMute.Size = new System.Drawing.Size(390, 24);
            // 
            // InhibitPTTWhenCallInactive_t9k
            // 
            this.InhibitPTTWhenCallInactive_t9k.Caption = "Inhibit PTT when call inactive";
            this.InhibitPTTWhenCallInactive_t9k.ID = "InhibitPTTWhenCallInactive_t9k";
            this.InhibitPTTWhenCallInactive_t9k.LabelWidthFactor = 0.6;
            this.InhibitPTTWhenCallInactive_t9k.Location = new System.Drawing.Point(8, 44);
            this.InhibitPTTWhenCallInactive_t9k.Name = "InhibitPTTWhenCallInactive_t9k";
            this.InhibitPTTWhenCallInactive_t9k.NavigatorStream = 1;
            this.InhibitPTTWhenCallInactive_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // InhibitEPTT1WhenCallInactive_t9k
            // 
            this.InhibitEPTT1WhenCallInactive_t9k.Caption = "Inhibit eptt1 when call inactive";
            this.InhibitEPTT1WhenCallInactive_t9k.ID = "InhibitEPTT1WhenCallInactive_t9k";
            this.InhibitEPTT1WhenCallInactive_t9k.LabelWidthFactor = 0.6;
            this.InhibitEPTT1WhenCallInactive_t9k.Location = new System.Drawing.Point(8, 70);
            this.InhibitEPTT1WhenCallInactive_t9k.Name = "InhibitEPTT1WhenCallInactive_t9k";
            this.InhibitEPTT1WhenCallInactive_t9k.NavigatorStream = 1;
            this.InhibitEPTT1WhenCallInactive_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // IncludePTTSignallingWithPTT_t9k
            // 
            this.IncludePTTSignallingWithPTT_t9k.Caption = "Include PTT signalling with PTT";
            this.IncludePTTSignallingWithPTT_t9k.ID = "IncludePTTSignallingWithPTT_t9k";
            this.IncludePTTSignallingWithPTT_t9k.LabelWidthFactor = 0.6;
            this.IncludePTTSignallingWithPTT_t9k.Location = new System.Drawing.Point(8, 96);
            this.IncludePTTSignallingWithPTT_t9k.Name = "IncludePTTSignallingWithPTT_t9k";
            this.IncludePTTSignallingWithPTT_t9k.NavigatorStream = 1;
            this.IncludePTTSignallingWithPTT_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // IncludePTTSignallingWithEPTT1_t9k
            // 
            this.IncludePTTSignallingWithEPTT1_t9k.Caption = "Include PTT signalling with eptt1";
            this.IncludePTTSignallingWithEPTT1_t9k.ID = "IncludePTTSignallingWithEPTT1_t9k";
            this.IncludePTTSignallingWithEPTT1_t9k.LabelWidthFactor = 0.6;
            this.IncludePTTSignallingWithEPTT1_t9k.Location = new System.Drawing.Point(8, 122);
            this.IncludePTTSignallingWithEPTT1_t9k.Name = "IncludePTTSignallingWithEPTT1_t9k";
            this.IncludePTTSignallingWithEPTT1_t9k.NavigatorStream = 1;
            this.IncludePTTSignallingWithEPTT1_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // ANISuppressionTime_t9k
            // 
            this.ANISuppressionTime_t9k.Caption = "ANI suppression time";
            this.ANISuppressionTime_t9k.ID = "ANISuppressionTime_t9k";
            this.ANISuppressionTime_t9k.LabelWidthFactor = 0.6;
            this.ANISuppressionTime_t9k.Location = new System.Drawing.Point(8, 148);
            this.ANISuppressionTime_t9k.Name = "ANISuppressionTime_t9k";
            this.ANISuppressionTime_t9k.NavigatorStream = 1;
            this.ANISuppressionTime_t9k.ReadOnly = false;
            this.ANISuppressionTime_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_AUDIBLE_SIDETONES
            // 
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Caption = "Network audible sidetones";
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.ID = "DSDBM_NETWORK_AUDIBLE_SIDETONES";
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Name = "DSDBM_NETWORK_AUDIBLE_SIDETONES";
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.NavigatorStream = 1;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Size = new System.Drawing.Size(390, 24);
            // 
            // AutoOverBeepFrequency
            // 
            this.AutoOverBeepFrequency.Caption = "Auto over beep frequency";
            this.AutoOverBeepFrequency.ID = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.LabelWidthFactor = 0.6;
            this.AutoOverBeepFrequency.Location = new System.Drawing.Point(8, 200);
            this.AutoOverBeepFrequency.Name = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.NavigatorStream = 1;
            this.AutoOverBeepFrequency.ReadOnly = false;
            this.AutoOverBeepFrequency.Size = new System.Drawing.Size(390, 24);
            // 
            // SignallingOnPTTRelease_t9k
            // 
            this.SignallingOnPTTRelease_t9k.Caption = "Signalling on PTT release";
            this.SignallingOnPTTRelease_t9k.ID = "SignallingOnPTTRelease_t9k";
            this.SignallingOnPTTRelease_t9k.LabelWidthFactor = 0.6;
            this.SignallingOnPTTRelease_t9k.Location = new System.Drawing.Point(8, 226);
            this.SignallingOnPTTRelease_t9k.Name = "SignallingOnPTTRelease_t9k";
            this.SignallingOnPTTRelease_t9k.NavigatorStream = 1;
            this.SignallingOnPTTRelease_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // SuppressPTTPressWhenBusy_t9k
            // 
            this.SuppressPTTPressWhenBusy_t9k.Caption = "Suppress PTT press when busy";
            this.SuppressPTTPressWhenBusy_t9k.ID = "SuppressPTTPressWhenBusy_t9k";
            this.SuppressPTTPressWhenBusy_t9k.LabelWidthFactor = 0.6;
            this.SuppressPTTPressWhenBusy_t9k.Location = new System.Drawing.Point(8, 252);
            this.SuppressPTTPressWhenBusy_t9k.Name = "SuppressPTTPressWhenBusy_t9k";
            this.SuppressPTTPressWhenBusy_t9k.NavigatorStream = 1;
            this.SuppressPTTPressWhenBusy_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // SignallingOnPTTPress_t9k
            // 
            this.SignallingOnPTTPress_t9k.Caption = "Signalling on PTT press";
            this.SignallingOnPTTPress_t9k.ID = "SignallingOnPTTPress_t9k";
            this.SignallingOnPTTPress_t9k.LabelWidthFactor = 0.6;
            this.SignallingOnPTTPress_t9k.Location = new System.Drawing.Point(8, 278);
            this.SignallingOnPTTPress_t9k.Name = "SignallingOnPTTPress_t9k";
            this.SignallingOnPTTPress_t9k.NavigatorStream = 1;
            this.SignallingOnPTTPress_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraSignalling
            // 
            this.fraSignalling.Controls.Add(this.CallMute);
            this.fraSignalling.Controls.Add(this.InhibitPTTWhenCallInactive_t9k);
            this.fraSignalling.Controls.Add(this.InhibitEPTT1WhenCallInactive_t9k);
            this.fraSignalling.Controls.Add(this.IncludePTTSignallingWithPTT_t9k);
            this.fraSignalling.Controls.Add(this.IncludePTTSignallingWithEPTT1_t9k);
            this.fraSignalling.Controls.Add(this.ANISuppressionTime_t9k);
            this.fraSignalling.Controls.Add(this.DSDBM_NETWORK_AUDIBLE_SIDETONES);
            this.fraSignalling.Controls.Add(this.AutoOverBeepFrequency);
            this.fraSignalling.Controls.Add(this.SignallingOnPTTRelease_t9k);
            this.fraSignalling.Controls.Add(this.SuppressPTTPressWhenBusy_t9k);
            this.fraSignalling.Controls.Add(this.SignallingOnPTTPress_t9k);
            this.fraSignalling.Location = new System.Drawing.Point(6, 6);
            this.fraSignalling.Name = "fraSignalling";
            this.fraSignalling.Size = new System.Drawing.Size(406, 308);
            this.fraSignalling.TabStop = false;
            this.fraSignalling.Text = "Signalling";
            // 
            // DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE
            // 
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Caption = "DTMF network call dialling type";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.LabelWidthFactor = 0.6;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Name = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.NavigatorStream = 1;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME
            // 
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Caption = "DTMF network intertone TX HOLD time";
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.ID = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Name = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.NavigatorStream = 1;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.ReadOnly = false;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED
            // 
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Caption = "DTMF network call dialling enabled";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Name = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.NavigatorStream = 1;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFAniSequence8200
            // 
            this.DTMFAniSequence8200.Caption = "DTMF ani sequence8200";
            this.DTMFAniSequence8200.ID = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.LabelWidthFactor = 0.6;
            this.DTMFAniSequence8200.Location = new System.Drawing.Point(8, 96);
            this.DTMFAniSequence8200.Name = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.NavigatorStream = 1;
            this.DTMFAniSequence8200.ReadOnly = false;
            this.DTMFAniSequence8200.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFEmergencySequence
            // 
            this.DTMFEmergencySequence.Caption = "DTMF emergency sequence";
            this.DTMFEmergencySequence.ID = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.LabelWidthFactor = 0.6;
            this.DTMFEmergencySequence.Location = new System.Drawing.Point(8, 122);
            this.DTMFEmergencySequence.Name = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.NavigatorStream = 1;
            this.DTMFEmergencySequence.ReadOnly = false;
            this.DTMFEmergencySequence.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFFirstTonePeriodMultiplier
            // 
            this.DTMFFirstTonePeriodMultiplier.Caption = "DTMF first tone period multiplier";
            this.DTMFFirstTonePeriodMultiplier.ID = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.LabelWidthFactor = 0.6;
            this.DTMFFirstTonePeriodMultiplier.Location = new System.Drawing.Point(8, 148);
            this.DTMFFirstTonePeriodMultiplier.Name = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.NavigatorStream = 1;
            this.DTMFFirstTonePeriodMultiplier.ReadOnly = false;
            this.DTMFFirstTonePeriodMultiplier.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFLeadOutDelay
            // 
            this.DTMFLeadOutDelay.Caption = "DTMF lead out delay";
            this.DTMFLeadOutDelay.ID = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.LabelWidthFactor = 0.6;
            this.DTMFLeadOutDelay.Location = new System.Drawing.Point(8, 174);
            this.DTMFLeadOutDelay.Name = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.NavigatorStream = 1;
            this.DTMFLeadOutDelay.ReadOnly = false;
            this.DTMFLeadOutDelay.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFLeadInDelay
            // 
            this.DTMFLeadInDelay.Caption = "DTMF lead in delay";
            this.DTMFLeadInDelay.ID = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.LabelWidthFactor = 0.6;
            this.DTMFLeadInDelay.Location = new System.Drawing.Point(8, 200);
            this.DTMFLeadInDelay.Name = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.NavigatorStream = 1;
            this.DTMFLeadInDelay.ReadOnly = false;
            this.DTMFLeadInDelay.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFIntertoneGap
            // 
            this.DTMFIntertoneGap.Caption = "DTMF intertone gap";
            this.DTMFIntertoneGap.ID = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.LabelWidthFactor = 0.6;
            this.DTMFIntertoneGap.Location = new System.Drawing.Point(8, 226);
            this.DTMFIntertoneGap.Name = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.NavigatorStream = 1;
            this.DTMFIntertoneGap.ReadOnly = false;
            this.DTMFIntertoneGap.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFSpecialTonePeriod
            // 
            this.DTMFSpecialTonePeriod.Caption = "DTMF special tone period";
            this.DTMFSpecialTonePeriod.ID = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.LabelWidthFactor = 0.6;
            this.DTMFSpecialTonePeriod.Location = new System.Drawing.Point(8, 252);
            this.DTMFSpecialTonePeriod.Name = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.NavigatorStream = 1;
            this.DTMFSpecialTonePeriod.ReadOnly = false;
            this.DTMFSpecialTonePeriod.Size = new System.Drawing.Size(390, 24);
            // 
            // DTMFStandardTonePeriod
            // 
            this.DTMFStandardTonePeriod.Caption = "DTMF standard tone period";
            this.DTMFStandardTonePeriod.ID = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.LabelWidthFactor = 0.6;
            this.DTMFStandardTonePeriod.Location = new System.Drawing.Point(8, 278);
            this.DTMFStandardTonePeriod.Name = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.NavigatorStream = 1;
            this.DTMFStandardTonePeriod.ReadOnly = false;
            this.DTMFStandardTonePeriod.Size = new System.Drawing.Size(390, 24);
            // 
            // fraDtmf
            // 
            this.fraDtmf.Controls.Add(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE);
            this.fraDtmf.Controls.Add(this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME);
            this.fraDtmf.Controls.Add(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED);
            this.fraDtmf.Controls.Add(this.DTMFAniSequence8200);
            this.fraDtmf.Controls.Add(this.DTMFEmergencySequence);
            this.fraDtmf.Controls.Add(this.DTMFFirstTonePeriodMultiplier);
            this.fraDtmf.Controls.Add(this.DTMFLeadOutDelay);
            this.fraDtmf.Controls.Add(this.DTMFLeadInDelay);
            this.fraDtmf.Controls.Add(this.DTMFIntertoneGap);
            this.fraDtmf.Controls.Add(this.DTMFSpecialTonePeriod);
            this.fraDtmf.Controls.Add(this.DTMFStandardTonePeriod);
            this.fraDtmf.Location = new System.Drawing.Point(6, 6);
            this.fraDtmf.Name = "fraDtmf";
            this.fraDtmf.Size = new System.Drawing.Size(406, 308);
            this.fraDtmf.TabStop = false;
            this.fraDtmf.Text = "DTMF";
            // 
            // DSDBM_MDC1200_LEAD_OUT_DELAY
            // 
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Caption = "Mdc1200 lead OUT delay";
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.ID = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Name = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.NavigatorStream = 1;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.ReadOnly = false;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MDC1200_LEAD_IN_DELAY
            // 
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Caption = "Mdc1200 lead in delay";
            this.DSDBM_MDC1200_LEAD_IN_DELAY.ID = "DSDBM_MDC1200_LEAD_IN_DELAY";
            this.DSDBM_MDC1200_LEAD_IN_DELAY.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Name = "DSDBM_MDC1200_LEAD_IN_DELAY";
            this.DSDBM_MDC1200_LEAD_IN_DELAY.NavigatorStream = 1;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.ReadOnly = false;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MDC1200_RADIO_ID_HEX
            // 
            this.DSDBM_MDC1200_RADIO_ID_HEX.Caption = "Mdc1200 radio id hex";
            this.DSDBM_MDC1200_RADIO_ID_HEX.ID = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_MDC1200_RADIO_ID_HEX.Name = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.NavigatorStream = 1;
            this.DSDBM_MDC1200_RADIO_ID_HEX.ReadOnly = false;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_ANILIST_LABEL
            // 
            this.DSDBM_NETWORK_ANILIST_LABEL.Caption = "Network anilist label";
            this.DSDBM_NETWORK_ANILIST_LABEL.ID = "DSDBM_NETWORK_ANILIST_LABEL";
            this.DSDBM_NETWORK_ANILIST_LABEL.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_ANILIST_LABEL.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_NETWORK_ANILIST_LABEL.Name = "DSDBM_NETWORK_ANILIST_LABEL";
            this.DSDBM_NETWORK_ANILIST_LABEL.NavigatorStream = 1;
            this.DSDBM_NETWORK_ANILIST_LABEL.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NETWORK_MDC_DECODE_ENABLED
            // 
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Caption = "Network MDC decode enabled";
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.ID = "DSDBM_NETWORK_MDC_DECODE_ENABLED";
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Name = "DSDBM_NETWORK_MDC_DECODE_ENABLED";
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.NavigatorStream = 1;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MDC_TONE_BLANKING_ENABLED
            // 
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Caption = "MDC tone blanking enabled";
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.ID = "DSDBM_MDC_TONE_BLANKING_ENABLED";
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Name = "DSDBM_MDC_TONE_BLANKING_ENABLED";
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.NavigatorStream = 1;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MDC1200_UNINHIBIT_ENABLE
            // 
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Caption = "Mdc1200 uninhibit enable";
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.ID = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Name = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.NavigatorStream = 1;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MDC1200_INHIBIT_ENABLE
            // 
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Caption = "Mdc1200 inhibit enable";
            this.DSDBM_MDC1200_INHIBIT_ENABLE.ID = "DSDBM_MDC1200_INHIBIT_ENABLE";
            this.DSDBM_MDC1200_INHIBIT_ENABLE.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Name = "DSDBM_MDC1200_INHIBIT_ENABLE";
            this.DSDBM_MDC1200_INHIBIT_ENABLE.NavigatorStream = 1;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Size = new System.Drawing.Size(390, 24);
            // 
            // fraMdc1200Lead
            // 
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC1200_LEAD_OUT_DELAY);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC1200_LEAD_IN_DELAY);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC1200_RADIO_ID_HEX);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_NETWORK_ANILIST_LABEL);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_NETWORK_MDC_DECODE_ENABLED);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC_TONE_BLANKING_ENABLED);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC1200_UNINHIBIT_ENABLE);
            this.fraMdc1200Lead.Controls.Add(this.DSDBM_MDC1200_INHIBIT_ENABLE);
            this.fraMdc1200Lead.Location = new System.Drawing.Point(6, 6);
            this.fraMdc1200Lead.Name = "fraMdc1200Lead";
            this.fraMdc1200Lead.Size = new System.Drawing.Size(406, 230);
            this.fraMdc1200Lead.TabStop = false;
            this.fraMdc1200Lead.Text = "MDC1200 lead";
            // 
            // T99CustomToneD_t9k
            // 
            this.T99CustomToneD_t9k.Caption = "T99 custom tone D";
            this.T99CustomToneD_t9k.ID = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneD_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99CustomToneD_t9k.Name = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.NavigatorStream = 1;
            this.T99CustomToneD_t9k.ReadOnly = false;
            this.T99CustomToneD_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneC_t9k
            // 
            this.T99CustomToneC_t9k.Caption = "T99 custom tone C";
            this.T99CustomToneC_t9k.ID = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneC_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99CustomToneC_t9k.Name = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.NavigatorStream = 1;
            this.T99CustomToneC_t9k.ReadOnly = false;
            this.T99CustomToneC_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneB_t9k
            // 
            this.T99CustomToneB_t9k.Caption = "T99 custom tone B";
            this.T99CustomToneB_t9k.ID = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneB_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99CustomToneB_t9k.Name = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.NavigatorStream = 1;
            this.T99CustomToneB_t9k.ReadOnly = false;
            this.T99CustomToneB_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneA_t9k
            // 
            this.T99CustomToneA_t9k.Caption = "T99 custom tone A";
            this.T99CustomToneA_t9k.ID = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneA_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99CustomToneA_t9k.Name = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.NavigatorStream = 1;
            this.T99CustomToneA_t9k.ReadOnly = false;
            this.T99CustomToneA_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneA_t9k
            // 
            this.T99ToneA_t9k.Caption = "T99 tone A";
            this.T99ToneA_t9k.ID = "T99ToneA_t9k";
            this.T99ToneA_t9k.LabelWidthFactor = 0.6;
            this.T99ToneA_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99ToneA_t9k.Name = "T99ToneA_t9k";
            this.T99ToneA_t9k.NavigatorStream = 1;
            this.T99ToneA_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneB_t9k
            // 
            this.T99ToneB_t9k.Caption = "T99 tone B";
            this.T99ToneB_t9k.ID = "T99ToneB_t9k";
            this.T99ToneB_t9k.LabelWidthFactor = 0.6;
            this.T99ToneB_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99ToneB_t9k.Name = "T99ToneB_t9k";
            this.T99ToneB_t9k.NavigatorStream = 1;
            this.T99ToneB_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneC_t9k
            // 
            this.T99ToneC_t9k.Caption = "T99 tone C";
            this.T99ToneC_t9k.ID = "T99ToneC_t9k";
            this.T99ToneC_t9k.LabelWidthFactor = 0.6;
            this.T99ToneC_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99ToneC_t9k.Name = "T99ToneC_t9k";
            this.T99ToneC_t9k.NavigatorStream = 1;
            this.T99ToneC_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneD_t9k
            // 
            this.T99ToneD_t9k.Caption = "T99 tone D";
            this.T99ToneD_t9k.ID = "T99ToneD_t9k";
            this.T99ToneD_t9k.LabelWidthFactor = 0.6;
            this.T99ToneD_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99ToneD_t9k.Name = "T99ToneD_t9k";
            this.T99ToneD_t9k.NavigatorStream = 1;
            this.T99ToneD_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTone1
            // 
            this.fraTone1.Controls.Add(this.T99CustomToneD_t9k);
            this.fraTone1.Controls.Add(this.T99CustomToneC_t9k);
            this.fraTone1.Controls.Add(this.T99CustomToneB_t9k);
            this.fraTone1.Controls.Add(this.T99CustomToneA_t9k);
            this.fraTone1.Controls.Add(this.T99ToneA_t9k);
            this.fraTone1.Controls.Add(this.T99ToneB_t9k);
            this.fraTone1.Controls.Add(this.T99ToneC_t9k);
            this.fraTone1.Controls.Add(this.T99ToneD_t9k);
            this.fraTone1.Location = new System.Drawing.Point(6, 6);
            this.fraTone1.Name = "fraTone1";
            this.fraTone1.Size = new System.Drawing.Size(406, 230);
            this.fraTone1.TabStop = false;
            this.fraTone1.Text = "Tone 1";
            // 
            // T99CustomToneD2_t9k
            // 
            this.T99CustomToneD2_t9k.Caption = "T99 custom tone D2";
            this.T99CustomToneD2_t9k.ID = "T99CustomToneD2_t9k";
            this.T99CustomToneD2_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneD2_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99CustomToneD2_t9k.Name = "T99CustomToneD2_t9k";
            this.T99CustomToneD2_t9k.NavigatorStream = 1;
            this.T99CustomToneD2_t9k.ReadOnly = false;
            this.T99CustomToneD2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneC2_t9k
            // 
            this.T99CustomToneC2_t9k.Caption = "T99 custom tone C2";
            this.T99CustomToneC2_t9k.ID = "T99CustomToneC2_t9k";
            this.T99CustomToneC2_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneC2_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99CustomToneC2_t9k.Name = "T99CustomToneC2_t9k";
            this.T99CustomToneC2_t9k.NavigatorStream = 1;
            this.T99CustomToneC2_t9k.ReadOnly = false;
            this.T99CustomToneC2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneB2_t9k
            // 
            this.T99CustomToneB2_t9k.Caption = "T99 custom tone B2";
            this.T99CustomToneB2_t9k.ID = "T99CustomToneB2_t9k";
            this.T99CustomToneB2_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneB2_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99CustomToneB2_t9k.Name = "T99CustomToneB2_t9k";
            this.T99CustomToneB2_t9k.NavigatorStream = 1;
            this.T99CustomToneB2_t9k.ReadOnly = false;
            this.T99CustomToneB2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneA2_t9k
            // 
            this.T99CustomToneA2_t9k.Caption = "T99 custom tone A2";
            this.T99CustomToneA2_t9k.ID = "T99CustomToneA2_t9k";
            this.T99CustomToneA2_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneA2_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99CustomToneA2_t9k.Name = "T99CustomToneA2_t9k";
            this.T99CustomToneA2_t9k.NavigatorStream = 1;
            this.T99CustomToneA2_t9k.ReadOnly = false;
            this.T99CustomToneA2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneA2_t9k
            // 
            this.T99ToneA2_t9k.Caption = "T99 tone A2";
            this.T99ToneA2_t9k.ID = "T99ToneA2_t9k";
            this.T99ToneA2_t9k.LabelWidthFactor = 0.6;
            this.T99ToneA2_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99ToneA2_t9k.Name = "T99ToneA2_t9k";
            this.T99ToneA2_t9k.NavigatorStream = 1;
            this.T99ToneA2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneB2_t9k
            // 
            this.T99ToneB2_t9k.Caption = "T99 tone B2";
            this.T99ToneB2_t9k.ID = "T99ToneB2_t9k";
            this.T99ToneB2_t9k.LabelWidthFactor = 0.6;
            this.T99ToneB2_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99ToneB2_t9k.Name = "T99ToneB2_t9k";
            this.T99ToneB2_t9k.NavigatorStream = 1;
            this.T99ToneB2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneC2_t9k
            // 
            this.T99ToneC2_t9k.Caption = "T99 tone C2";
            this.T99ToneC2_t9k.ID = "T99ToneC2_t9k";
            this.T99ToneC2_t9k.LabelWidthFactor = 0.6;
            this.T99ToneC2_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99ToneC2_t9k.Name = "T99ToneC2_t9k";
            this.T99ToneC2_t9k.NavigatorStream = 1;
            this.T99ToneC2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneD2_t9k
            // 
            this.T99ToneD2_t9k.Caption = "T99 tone D2";
            this.T99ToneD2_t9k.ID = "T99ToneD2_t9k";
            this.T99ToneD2_t9k.LabelWidthFactor = 0.6;
            this.T99ToneD2_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99ToneD2_t9k.Name = "T99ToneD2_t9k";
            this.T99ToneD2_t9k.NavigatorStream = 1;
            this.T99ToneD2_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTone2
            // 
            this.fraTone2.Controls.Add(this.T99CustomToneD2_t9k);
            this.fraTone2.Controls.Add(this.T99CustomToneC2_t9k);
            this.fraTone2.Controls.Add(this.T99CustomToneB2_t9k);
            this.fraTone2.Controls.Add(this.T99CustomToneA2_t9k);
            this.fraTone2.Controls.Add(this.T99ToneA2_t9k);
            this.fraTone2.Controls.Add(this.T99ToneB2_t9k);
            this.fraTone2.Controls.Add(this.T99ToneC2_t9k);
            this.fraTone2.Controls.Add(this.T99ToneD2_t9k);
            this.fraTone2.Location = new System.Drawing.Point(6, 6);
            this.fraTone2.Name = "fraTone2";
            this.fraTone2.Size = new System.Drawing.Size(406, 230);
            this.fraTone2.TabStop = false;
            this.fraTone2.Text = "Tone 2";
            // 
            // T99CustomToneD3_t9k
            // 
            this.T99CustomToneD3_t9k.Caption = "T99 custom tone D3";
            this.T99CustomToneD3_t9k.ID = "T99CustomToneD3_t9k";
            this.T99CustomToneD3_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneD3_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99CustomToneD3_t9k.Name = "T99CustomToneD3_t9k";
            this.T99CustomToneD3_t9k.NavigatorStream = 1;
            this.T99CustomToneD3_t9k.ReadOnly = false;
            this.T99CustomToneD3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneC3_t9k
            // 
            this.T99CustomToneC3_t9k.Caption = "T99 custom tone C3";
            this.T99CustomToneC3_t9k.ID = "T99CustomToneC3_t9k";
            this.T99CustomToneC3_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneC3_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99CustomToneC3_t9k.Name = "T99CustomToneC3_t9k";
            this.T99CustomToneC3_t9k.NavigatorStream = 1;
            this.T99CustomToneC3_t9k.ReadOnly = false;
            this.T99CustomToneC3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneB3_t9k
            // 
            this.T99CustomToneB3_t9k.Caption = "T99 custom tone B3";
            this.T99CustomToneB3_t9k.ID = "T99CustomToneB3_t9k";
            this.T99CustomToneB3_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneB3_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99CustomToneB3_t9k.Name = "T99CustomToneB3_t9k";
            this.T99CustomToneB3_t9k.NavigatorStream = 1;
            this.T99CustomToneB3_t9k.ReadOnly = false;
            this.T99CustomToneB3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneA3_t9k
            // 
            this.T99CustomToneA3_t9k.Caption = "T99 custom tone A3";
            this.T99CustomToneA3_t9k.ID = "T99CustomToneA3_t9k";
            this.T99CustomToneA3_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneA3_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99CustomToneA3_t9k.Name = "T99CustomToneA3_t9k";
            this.T99CustomToneA3_t9k.NavigatorStream = 1;
            this.T99CustomToneA3_t9k.ReadOnly = false;
            this.T99CustomToneA3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneA3_t9k
            // 
            this.T99ToneA3_t9k.Caption = "T99 tone A3";
            this.T99ToneA3_t9k.ID = "T99ToneA3_t9k";
            this.T99ToneA3_t9k.LabelWidthFactor = 0.6;
            this.T99ToneA3_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99ToneA3_t9k.Name = "T99ToneA3_t9k";
            this.T99ToneA3_t9k.NavigatorStream = 1;
            this.T99ToneA3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneB3_t9k
            // 
            this.T99ToneB3_t9k.Caption = "T99 tone B3";
            this.T99ToneB3_t9k.ID = "T99ToneB3_t9k";
            this.T99ToneB3_t9k.LabelWidthFactor = 0.6;
            this.T99ToneB3_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99ToneB3_t9k.Name = "T99ToneB3_t9k";
            this.T99ToneB3_t9k.NavigatorStream = 1;
            this.T99ToneB3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneC3_t9k
            // 
            this.T99ToneC3_t9k.Caption = "T99 tone C3";
            this.T99ToneC3_t9k.ID = "T99ToneC3_t9k";
            this.T99ToneC3_t9k.LabelWidthFactor = 0.6;
            this.T99ToneC3_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99ToneC3_t9k.Name = "T99ToneC3_t9k";
            this.T99ToneC3_t9k.NavigatorStream = 1;
            this.T99ToneC3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneD3_t9k
            // 
            this.T99ToneD3_t9k.Caption = "T99 tone D3";
            this.T99ToneD3_t9k.ID = "T99ToneD3_t9k";
            this.T99ToneD3_t9k.LabelWidthFactor = 0.6;
            this.T99ToneD3_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99ToneD3_t9k.Name = "T99ToneD3_t9k";
            this.T99ToneD3_t9k.NavigatorStream = 1;
            this.T99ToneD3_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTone3
            // 
            this.fraTone3.Controls.Add(this.T99CustomToneD3_t9k);
            this.fraTone3.Controls.Add(this.T99CustomToneC3_t9k);
            this.fraTone3.Controls.Add(this.T99CustomToneB3_t9k);
            this.fraTone3.Controls.Add(this.T99CustomToneA3_t9k);
            this.fraTone3.Controls.Add(this.T99ToneA3_t9k);
            this.fraTone3.Controls.Add(this.T99ToneB3_t9k);
            this.fraTone3.Controls.Add(this.T99ToneC3_t9k);
            this.fraTone3.Controls.Add(this.T99ToneD3_t9k);
            this.fraTone3.Location = new System.Drawing.Point(6, 6);
            this.fraTone3.Name = "fraTone3";
            this.fraTone3.Size = new System.Drawing.Size(406, 230);
            this.fraTone3.TabStop = false;
            this.fraTone3.Text = "Tone 3";
            // 
            // T99CustomToneD4_t9k
            // 
            this.T99CustomToneD4_t9k.Caption = "T99 custom tone D4";
            this.T99CustomToneD4_t9k.ID = "T99CustomToneD4_t9k";
            this.T99CustomToneD4_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneD4_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99CustomToneD4_t9k.Name = "T99CustomToneD4_t9k";
            this.T99CustomToneD4_t9k.NavigatorStream = 1;
            this.T99CustomToneD4_t9k.ReadOnly = false;
            this.T99CustomToneD4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneC4_t9k
            // 
            this.T99CustomToneC4_t9k.Caption = "T99 custom tone C4";
            this.T99CustomToneC4_t9k.ID = "T99CustomToneC4_t9k";
            this.T99CustomToneC4_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneC4_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99CustomToneC4_t9k.Name = "T99CustomToneC4_t9k";
            this.T99CustomToneC4_t9k.NavigatorStream = 1;
            this.T99CustomToneC4_t9k.ReadOnly = false;
            this.T99CustomToneC4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneB4_t9k
            // 
            this.T99CustomToneB4_t9k.Caption = "T99 custom tone B4";
            this.T99CustomToneB4_t9k.ID = "T99CustomToneB4_t9k";
            this.T99CustomToneB4_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneB4_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99CustomToneB4_t9k.Name = "T99CustomToneB4_t9k";
            this.T99CustomToneB4_t9k.NavigatorStream = 1;
            this.T99CustomToneB4_t9k.ReadOnly = false;
            this.T99CustomToneB4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99CustomToneA4_t9k
            // 
            this.T99CustomToneA4_t9k.Caption = "T99 custom tone A4";
            this.T99CustomToneA4_t9k.ID = "T99CustomToneA4_t9k";
            this.T99CustomToneA4_t9k.LabelWidthFactor = 0.6;
            this.T99CustomToneA4_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99CustomToneA4_t9k.Name = "T99CustomToneA4_t9k";
            this.T99CustomToneA4_t9k.NavigatorStream = 1;
            this.T99CustomToneA4_t9k.ReadOnly = false;
            this.T99CustomToneA4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneA4_t9k
            // 
            this.T99ToneA4_t9k.Caption = "T99 tone A4";
            this.T99ToneA4_t9k.ID = "T99ToneA4_t9k";
            this.T99ToneA4_t9k.LabelWidthFactor = 0.6;
            this.T99ToneA4_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99ToneA4_t9k.Name = "T99ToneA4_t9k";
            this.T99ToneA4_t9k.NavigatorStream = 1;
            this.T99ToneA4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneB4_t9k
            // 
            this.T99ToneB4_t9k.Caption = "T99 tone B4";
            this.T99ToneB4_t9k.ID = "T99ToneB4_t9k";
            this.T99ToneB4_t9k.LabelWidthFactor = 0.6;
            this.T99ToneB4_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99ToneB4_t9k.Name = "T99ToneB4_t9k";
            this.T99ToneB4_t9k.NavigatorStream = 1;
            this.T99ToneB4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneC4_t9k
            // 
            this.T99ToneC4_t9k.Caption = "T99 tone C4";
            this.T99ToneC4_t9k.ID = "T99ToneC4_t9k";
            this.T99ToneC4_t9k.LabelWidthFactor = 0.6;
            this.T99ToneC4_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99ToneC4_t9k.Name = "T99ToneC4_t9k";
            this.T99ToneC4_t9k.NavigatorStream = 1;
            this.T99ToneC4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99ToneD4_t9k
            // 
            this.T99ToneD4_t9k.Caption = "T99 tone D4";
            this.T99ToneD4_t9k.ID = "T99ToneD4_t9k";
            this.T99ToneD4_t9k.LabelWidthFactor = 0.6;
            this.T99ToneD4_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99ToneD4_t9k.Name = "T99ToneD4_t9k";
            this.T99ToneD4_t9k.NavigatorStream = 1;
            this.T99ToneD4_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTone4
            // 
            this.fraTone4.Controls.Add(this.T99CustomToneD4_t9k);
            this.fraTone4.Controls.Add(this.T99CustomToneC4_t9k);
            this.fraTone4.Controls.Add(this.T99CustomToneB4_t9k);
            this.fraTone4.Controls.Add(this.T99CustomToneA4_t9k);
            this.fraTone4.Controls.Add(this.T99ToneA4_t9k);
            this.fraTone4.Controls.Add(this.T99ToneB4_t9k);
            this.fraTone4.Controls.Add(this.T99ToneC4_t9k);
            this.fraTone4.Controls.Add(this.T99ToneD4_t9k);
            this.fraTone4.Location = new System.Drawing.Point(6, 6);
            this.fraTone4.Name = "fraTone4";
            this.fraTone4.Size = new System.Drawing.Size(406, 230);
            this.fraTone4.TabStop = false;
            this.fraTone4.Text = "Tone 4";
            // 
            // T99TableFormat_t9k
            // 
            this.T99TableFormat_t9k.Caption = "T99 table format";
            this.T99TableFormat_t9k.ID = "T99TableFormat_t9k";
            this.T99TableFormat_t9k.LabelWidthFactor = 0.6;
            this.T99TableFormat_t9k.Location = new System.Drawing.Point(8, 18);
            this.T99TableFormat_t9k.Name = "T99TableFormat_t9k";
            this.T99TableFormat_t9k.NavigatorStream = 1;
            this.T99TableFormat_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxAllCallTonePeriod_t9k
            // 
            this.T99MaxAllCallTonePeriod_t9k.Caption = "T99 max all call tone period";
            this.T99MaxAllCallTonePeriod_t9k.ID = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxAllCallTonePeriod_t9k.Location = new System.Drawing.Point(8, 44);
            this.T99MaxAllCallTonePeriod_t9k.Name = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxAllCallTonePeriod_t9k.ReadOnly = false;
            this.T99MaxAllCallTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinAllCallTonePeriod_t9k
            // 
            this.T99MinAllCallTonePeriod_t9k.Caption = "T99 min all call tone period";
            this.T99MinAllCallTonePeriod_t9k.ID = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinAllCallTonePeriod_t9k.Location = new System.Drawing.Point(8, 70);
            this.T99MinAllCallTonePeriod_t9k.Name = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinAllCallTonePeriod_t9k.ReadOnly = false;
            this.T99MinAllCallTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxSecondTonePeriod_t9k
            // 
            this.T99MaxSecondTonePeriod_t9k.Caption = "T99 max second tone period";
            this.T99MaxSecondTonePeriod_t9k.ID = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxSecondTonePeriod_t9k.Location = new System.Drawing.Point(8, 96);
            this.T99MaxSecondTonePeriod_t9k.Name = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxSecondTonePeriod_t9k.ReadOnly = false;
            this.T99MaxSecondTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinSecondTonePeriod_t9k
            // 
            this.T99MinSecondTonePeriod_t9k.Caption = "T99 min second tone period";
            this.T99MinSecondTonePeriod_t9k.ID = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinSecondTonePeriod_t9k.Location = new System.Drawing.Point(8, 122);
            this.T99MinSecondTonePeriod_t9k.Name = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinSecondTonePeriod_t9k.ReadOnly = false;
            this.T99MinSecondTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxGapPeriod_t9k
            // 
            this.T99MaxGapPeriod_t9k.Caption = "T99 max gap period";
            this.T99MaxGapPeriod_t9k.ID = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxGapPeriod_t9k.Location = new System.Drawing.Point(8, 148);
            this.T99MaxGapPeriod_t9k.Name = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.NavigatorStream = 1;
            this.T99MaxGapPeriod_t9k.ReadOnly = false;
            this.T99MaxGapPeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinGapPeriod_t9k
            // 
            this.T99MinGapPeriod_t9k.Caption = "T99 min gap period";
            this.T99MinGapPeriod_t9k.ID = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinGapPeriod_t9k.Location = new System.Drawing.Point(8, 174);
            this.T99MinGapPeriod_t9k.Name = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.NavigatorStream = 1;
            this.T99MinGapPeriod_t9k.ReadOnly = false;
            this.T99MinGapPeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MaxFirstTonePeriod_t9k
            // 
            this.T99MaxFirstTonePeriod_t9k.Caption = "T99 max first tone period";
            this.T99MaxFirstTonePeriod_t9k.ID = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MaxFirstTonePeriod_t9k.Location = new System.Drawing.Point(8, 200);
            this.T99MaxFirstTonePeriod_t9k.Name = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxFirstTonePeriod_t9k.ReadOnly = false;
            this.T99MaxFirstTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99MinFirstTonePeriod_t9k
            // 
            this.T99MinFirstTonePeriod_t9k.Caption = "T99 min first tone period";
            this.T99MinFirstTonePeriod_t9k.ID = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.LabelWidthFactor = 0.6;
            this.T99MinFirstTonePeriod_t9k.Location = new System.Drawing.Point(8, 226);
            this.T99MinFirstTonePeriod_t9k.Name = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinFirstTonePeriod_t9k.ReadOnly = false;
            this.T99MinFirstTonePeriod_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // T99Custom_t9k
            // 
            this.T99Custom_t9k.Caption = "T99 custom";
            this.T99Custom_t9k.ID = "T99Custom_t9k";
            this.T99Custom_t9k.LabelWidthFactor = 0.6;
            this.T99Custom_t9k.Location = new System.Drawing.Point(8, 252);
            this.T99Custom_t9k.Name = "T99Custom_t9k";
            this.T99Custom_t9k.NavigatorStream = 1;
            this.T99Custom_t9k.Size = new System.Drawing.Size(390, 24);
            // 
            // fraT99
            // 
            this.fraT99.Controls.Add(this.T99TableFormat_t9k);
            this.fraT99.Controls.Add(this.T99MaxAllCallTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99MinAllCallTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99MaxSecondTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99MinSecondTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99MaxGapPeriod_t9k);
            this.fraT99.Controls.Add(this.T99MinGapPeriod_t9k);
            this.fraT99.Controls.Add(this.T99MaxFirstTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99MinFirstTonePeriod_t9k);
            this.fraT99.Controls.Add(this.T99Custom_t9k);
            this.fraT99.Location = new System.Drawing.Point(6, 6);
            this.fraT99.Name = "fraT99";
            this.fraT99.Size = new System.Drawing.Size(406, 282);
            this.fraT99.TabStop = false;
            this.fraT99.Text = "T99";
            // 
            // grdgrdAniDecode
            // 
            this.grdgrdAniDecode.AllowUserToDeleteRows = true;
            this.grdgrdAniDecode.ButtonAdd = true;
            this.grdgrdAniDecode.ButtonDelete = true;
            this.grdgrdAniDecode.ButtonRepeat = false;
            this.grdgrdAniDecode.Fields = "|DSDBM_CONV_ANI_DECODE_LABEL|1500|Text|0|\r\n|DSDBM_CONV_ANI_DECODE_SEQUENCE_UI|1500|Text|0|";
            this.grdgrdAniDecode.ID = "grdAniDecode";
            this.grdgrdAniDecode.Location = new System.Drawing.Point(8, 18);
            this.grdgrdAniDecode.Name = "grdgrdAniDecode";
            this.grdgrdAniDecode.Size = new System.Drawing.Size(390, 180);
            // 
            // fraAniDecode
            // 
            this.fraAniDecode.Controls.Add(this.grdgrdAniDecode);
            this.fraAniDecode.Location = new System.Drawing.Point(6, 6);
            this.fraAniDecode.Name = "fraAniDecode";
            this.fraAniDecode.Size = new System.Drawing.Size(406, 214);
            this.fraAniDecode.TabStop = false;
            this.fraAniDecode.Text = "ANI decode";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraSignallingType);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 348);
            this.TabPage0.Text = "Signalling type";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraLeadOut);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 348);
            this.TabPage1.Text = "Lead out";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraToneBlanking);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 348);
            this.TabPage2.Text = "Tone blanking";
            // 
            // TabPage3
            // 
            this.TabPage3.Controls.Add(this.fraSignalling);
            this.TabPage3.Location = new System.Drawing.Point(4, 22);
            this.TabPage3.Name = "TabPage3";
            this.TabPage3.Size = new System.Drawing.Size(832, 348);
            this.TabPage3.Text = "Signalling";
            // 
            // TabPage4
            // 
            this.TabPage4.Controls.Add(this.fraDtmf);
            this.TabPage4.Location = new System.Drawing.Point(4, 22);
            this.TabPage4.Name = "TabPage4";
            this.TabPage4.Size = new System.Drawing.Size(832, 348);
            this.TabPage4.Text = "DTMF";
            // 
            // TabPage5
            // 
            this.TabPage5.Controls.Add(this.fraMdc1200Lead);
            this.TabPage5.Location = new System.Drawing.Point(4, 22);
            this.TabPage5.Name = "TabPage5";
            this.TabPage5.Size = new System.Drawing.Size(832, 348);
            this.TabPage5.Text = "MDC1200 lead";
            // 
            // TabPage6
            // 
            this.TabPage6.Controls.Add(this.fraTone1);
            this.TabPage6.Location = new System.Drawing.Point(4, 22);
            this.TabPage6.Name = "TabPage6";
            this.TabPage6.Size = new System.Drawing.Size(832, 348);
            this.TabPage6.Text = "Tone 1";
            // 
            // TabPage7
            // 
            this.TabPage7.Controls.Add(this.fraTone2);
            this.TabPage7.Location = new System.Drawing.Point(4, 22);
            this.TabPage7.Name = "TabPage7";
            this.TabPage7.Size = new System.Drawing.Size(832, 348);
            this.TabPage7.Text = "Tone 2";
            // 
            // TabPage8
            // 
            this.TabPage8.Controls.Add(this.fraTone3);
            this.TabPage8.Location = new System.Drawing.Point(4, 22);
            this.TabPage8.Name = "TabPage8";
            this.TabPage8.Size = new System.Drawing.Size(832, 348);
            this.TabPage8.Text = "Tone 3";
            // 
            // TabPage9
            // 
            this.TabPage9.Controls.Add(this.fraTone4);
            this.TabPage9.Location = new System.Drawing.Point(4, 22);
            this.TabPage9.Name = "TabPage9";
            this.TabPage9.Size = new System.Drawing.Size(832, 348);
            this.TabPage9.Text = "Tone 4";
            // 
            // TabPage10
            // 
            this.TabPage10.Controls.Add(this.fraT99);
            this.TabPage10.Location = new System.Drawing.Point(4, 22);
            this.TabPage10.Name = "TabPage10";
            this.TabPage10.Size = new System.Drawing.Size(832, 348);
            this.TabPage10.Text = "T99";
            // 
            // TabPage11
            // 
            this.TabPage11.Controls.Add(this.fraAniDecode);
            this.TabPage11.Location = new System.Drawing.Point(4, 22);
            this.TabPage11.Name = "TabPage11";
            this.TabPage11.Size = new System.Drawing.Size(832, 348);
            this.TabPage11.Text = "ANI decode";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Controls.Add(this.TabPage4);
            this.TabControl1.Controls.Add(this.TabPage5);
            this.TabControl1.Controls.Add(this.TabPage6);
            this.TabControl1.Controls.Add(this.TabPage7);
            this.TabControl1.Controls.Add(this.TabPage8);
            this.TabControl1.Controls.Add(this.TabPage9);
            this.TabControl1.Controls.Add(this.TabPage10);
            this.TabControl1.Controls.Add(this.TabPage11);
            this.TabControl1.Location = new System.Drawing.Point(8, 76);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 378);
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = "Network";
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlAPCOAnalog
            // 
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlAPCOAnalog";
            this.Size = new System.Drawing.Size(848, 464);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraAniDecode.ResumeLayout(false);
            this.TabPage11.ResumeLayout(false);
            this.fraT99.ResumeLayout(false);
            this.TabPage10.ResumeLayout(false);
            this.fraTone4.ResumeLayout(false);
            this.TabPage9.ResumeLayout(false);
            this.fraTone3.ResumeLayout(false);
            this.TabPage8.ResumeLayout(false);
            this.fraTone2.ResumeLayout(false);
            this.TabPage7.ResumeLayout(false);
            this.fraTone1.ResumeLayout(false);
            this.TabPage6.ResumeLayout(false);
            this.fraMdc1200Lead.ResumeLayout(false);
            this.TabPage5.ResumeLayout(false);
            this.fraDtmf.ResumeLayout(false);
            this.TabPage4.ResumeLayout(false);
            this.fraSignalling.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.fraToneBlanking.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraLeadOut.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraSignallingType.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
