using System;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	class usrctlAPCOAnalog9400 : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlAPCOAnalog9400()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && !(components == null)) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
        private fldPageNavigator fldCPNav;
        private fldCheckboxField DSDBM_MDC_TONE_BLANKING_ENABLED;

        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame7;
        private fldTextField DCSLeadOutDelay;
        private fldTextField DCSStopToneDuration;
        private fldFrame fldFrame6;
        private fldTextField ReverseToneBurstDuration_t9k;
        private fldTextField CTCSSLeadOutDelay;
        private fldComboField RTBPhaseShift;
        private fldFrame fldFrame5;
        private fldComboField SubaudFilter_t9k;
        private fldTextField SubaudInvalidConfDelay_t9k;
        private fldFrame fraSignalling;
        private fldFrame fldFrame21;
        private fldCheckboxField fldCheckboxField2;
        private fldCheckboxField InhibitPTTWhenCallInactive_t9k;
        private fldCheckboxField InhibitEPTT1WhenCallInactive_t9k;
        private fldFrame fraSettings;
        private fldCheckboxField IncludePTTSignallingWithPTT_t9k;
        private fldCheckboxField IncludePTTSignallingWithEPTT1_t9k;
        private fldTextField ANISuppressionTime_t9k;
        private fldCheckboxField DSDBM_NETWORK_AUDIBLE_SIDETONES;
        private fldFrame fraPTTRelease;
        private fldTextField AutoOverBeepFrequency;
        private fldComboField SignallingOnPTTRelease_t9k;
        private fldFrame fraPTTPress;
        private fldCheckboxField SuppressPTTPressWhenBusy_t9k;
        private fldComboField SignallingOnPTTPress_t9k;
        internal System.Windows.Forms.TabPage TabPage3;
        private fldFrame fldFrameCallDialing;
        private fldComboField DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE;
        private fldTextField DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME;
        private fldCheckboxField DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED;
        private fldFrame fldFrame1;
        private fldTextField DTMFAniSequence8200;
        private fldTextField DTMFEmergencySequence;
        private fldFrame fldFrame2;
        private fldTextField DTMFFirstTonePeriodMultiplier;
        private fldTextField DTMFLeadOutDelay;
        private fldTextField DTMFLeadInDelay;
        private fldTextField DTMFIntertoneGap;
        private fldTextField DTMFSpecialTonePeriod;
        private fldTextField DTMFStandardTonePeriod;
        internal System.Windows.Forms.TabPage TabPage4;
        private fldFrame fldFrameEncode;
        private fldTextField DSDBM_MDC1200_LEAD_OUT_DELAY;
        private fldTextField DSDBM_MDC1200_LEAD_IN_DELAY;
        private fldTextField DSDBM_MDC1200_RADIO_ID_HEX;
        private fldFrame fldFrameDecode;
        private fldIdTrackerFieldLegacy DSDBM_NETWORK_ANILIST_LABEL;
        private fldCheckboxField DSDBM_NETWORK_MDC_DECODE_ENABLED;
        private fldFrame fraRadioInhibitSettings;
        private fldCheckboxField DSDBM_MDC1200_UNINHIBIT_ENABLE;
        private fldCheckboxField DSDBM_MDC1200_INHIBIT_ENABLE;
        internal System.Windows.Forms.TabPage TabPage5;
        private fldFrame fldFrame11;
        private fldFrame fldFrame12;
        private fldTextField T99CustomToneD_t9k;
        private fldFrame fldFrame13;
        private fldTextField T99CustomToneC_t9k;
        private fldFrame fldFrame14;
        private fldTextField T99CustomToneB_t9k;
        private fldFrame fldFrame15;
        private fldTextField T99CustomToneA_t9k;
        private fldFrame fldFrame3;
        private fldFrame fldFrame4;
        private fldIdTrackerFieldLegacy T99ToneA_t9k;
        private fldFrame fldFrame8;
        private fldIdTrackerFieldLegacy fldIdTrackerField1;
        private fldFrame fldFrame9;
        private fldIdTrackerFieldLegacy fldIdTrackerField2;
        private fldFrame fldFrame10;
        private fldIdTrackerFieldLegacy fldIdTrackerField3;
        private fldFrame fldFrame27;
        private fldFrame fldFrame28;
        private fldTextField T99CustomToneD2_t9k;
        private fldFrame fldFrame29;
        private fldTextField T99CustomToneC2_t9k;
        private fldFrame fldFrame30;
        private fldTextField T99CustomToneB2_t9k;
        private fldFrame fldFrame31;
        private fldTextField T99CustomToneA2_t9k;
        private fldFrame fldFrame22;
        private fldFrame fldFrame23;
        private fldIdTrackerFieldLegacy T99ToneA2_t9k;
        private fldFrame fldFrame24;
        private fldIdTrackerFieldLegacy T99ToneB2_t9k;
        private fldFrame fldFrame25;
        private fldIdTrackerFieldLegacy T99ToneC2_t9k;
        private fldFrame fldFrame26;
        private fldIdTrackerFieldLegacy T99ToneD2_t9k;
        private fldFrame fldFrame37;
        private fldFrame fldFrame38;
        private fldTextField T99CustomToneD3_t9k;
        private fldFrame fldFrame39;
        private fldTextField T99CustomToneC3_t9k;
        private fldFrame fldFrame40;
        private fldTextField T99CustomToneB3_t9k;
        private fldFrame fldFrame41;
        private fldTextField T99CustomToneA3_t9k;
        private fldFrame fldFrame32;
        private fldFrame fldFrame33;
        private fldIdTrackerFieldLegacy T99ToneA3_t9k;
        private fldFrame fldFrame34;
        private fldIdTrackerFieldLegacy T99ToneB3_t9k;
        private fldFrame fldFrame35;
        private fldIdTrackerFieldLegacy fldIdTrackerField10;
        private fldFrame fldFrame36;
        private fldIdTrackerFieldLegacy T99ToneD3_t9k;
        private fldFrame fldFrame47;
        private fldFrame fldFrame48;
        private fldTextField T99CustomToneD4_t9k;
        private fldFrame fldFrame49;
        private fldTextField T99CustomToneC4_t9k;
        private fldFrame fldFrame50;
        private fldTextField T99CustomToneB4_t9k;
        private fldFrame fldFrame51;
        private fldTextField T99CustomToneA4_t9k;
        private fldFrame fldFrame42;
        private fldFrame fldFrame43;
        private fldIdTrackerFieldLegacy T99ToneA4_t9k;
        private fldFrame fldFrame44;
        private fldIdTrackerFieldLegacy T99ToneB4_t9k;
        private fldFrame fldFrame45;
        private fldIdTrackerFieldLegacy T99ToneC4_t9k;
        private fldFrame fldFrame46;
        private fldIdTrackerFieldLegacy T99ToneD4_t9k;
        private fldComboField fldComboField1;
        private fldFrame fldFrame16;
        private fldFrame fldFrame20;
        private fldTextField T99MaxAllCallTonePeriod_t9k;
        private fldTextField T99MinAllCallTonePeriod_t9k;
        private fldFrame fldFrame19;
        private fldTextField T99MaxSecondTonePeriod_t9k;
        private fldTextField T99MinSecondTonePeriod_t9k;
        private fldFrame fldFrame18;
        private fldTextField T99MaxGapPeriod_t9k;
        private fldTextField T99MinGapPeriod_t9k;
        private fldFrame fldFrame17;
        private fldTextField T99MaxFirstTonePeriod_t9k;
        private fldTextField T99MinFirstTonePeriod_t9k;
        private fldCheckboxField T99Custom_t9k;
        internal System.Windows.Forms.TabControl TabControl2;
        internal System.Windows.Forms.TabPage TabPage6;
        internal System.Windows.Forms.TabPage TabPage7;
        internal System.Windows.Forms.TabPage TabPage8;
        internal System.Windows.Forms.TabPage TabPage9;
        internal System.Windows.Forms.TabPage TabPage10;
        private fldFrame fraSignallingProcessing;
        private fldCheckboxField NetworkPreemphasiseSignalling_t9k;
        private fldFrame fraToneBlanking;
        private fldCheckboxField ToneBlankingTimer;
        private fldTextField ToneBlankingDeactivationTimer;
        private fldTextField NetworkToneBlanking;
        private fldFrame fraCallFeatures;
        private fldTextField DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT;
        private fldCheckboxField DeferredCalling_t9k;
        private fldCheckboxField chkDisplayIncomingANI;
        private fldCheckboxField chkDisplayCallerID;
        private fldFrame fraRMR;
        private fldCheckboxField SelcallRMRAcknowledge;
        private fldCheckboxField SelcallRMRAlert;
        private fldCheckboxField SelcallRMRCallClear;
        private fldFrame frmAutoAckRec;
        private fldCheckboxField ExpectAck;
        private fldTextField NoAckRetryNumber;
        private fldTextField WaitForAckTime;
        private fldFrame frmFeatures;
        private fldComboField AutoAckType;
        private fldTextField AutoAckDelay;
        internal System.Windows.Forms.TabPage TabPage11;
        private fldGridField _gridAniDecode;
        private fldCheckboxField SubaudValidate_t9k;

        [System.Diagnostics.DebuggerStepThrough()]
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAPCOAnalog9400));
            this.fldCPNav = new fldPageNavigator();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.fldFrame7 = new fldFrame();
            this.DCSLeadOutDelay = new fldTextField();
            this.DCSStopToneDuration = new fldTextField();
            this.fldFrame6 = new fldFrame();
            this.ReverseToneBurstDuration_t9k = new fldTextField();
            this.CTCSSLeadOutDelay = new fldTextField();
            this.RTBPhaseShift = new fldComboField();
            this.fldFrame5 = new fldFrame();
            this.SubaudValidate_t9k = new fldCheckboxField();
            this.SubaudFilter_t9k = new fldComboField();
            this.SubaudInvalidConfDelay_t9k = new fldTextField();
            this.TabPage10 = new System.Windows.Forms.TabPage();
            this.fraSignallingProcessing = new fldFrame();
            this.NetworkPreemphasiseSignalling_t9k = new fldCheckboxField();
            this.fraToneBlanking = new fldFrame();
            this.ToneBlankingTimer = new fldCheckboxField();
            this.ToneBlankingDeactivationTimer = new fldTextField();
            this.NetworkToneBlanking = new fldTextField();
            this.fraCallFeatures = new fldFrame();
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT = new fldTextField();
            this.DeferredCalling_t9k = new fldCheckboxField();
            this.chkDisplayIncomingANI = new fldCheckboxField();
            this.chkDisplayCallerID = new fldCheckboxField();
            this.fraRMR = new fldFrame();
            this.SelcallRMRAcknowledge = new fldCheckboxField();
            this.SelcallRMRAlert = new fldCheckboxField();
            this.SelcallRMRCallClear = new fldCheckboxField();
            this.frmAutoAckRec = new fldFrame();
            this.ExpectAck = new fldCheckboxField();
            this.NoAckRetryNumber = new fldTextField();
            this.WaitForAckTime = new fldTextField();
            this.frmFeatures = new fldFrame();
            this.AutoAckType = new fldComboField();
            this.AutoAckDelay = new fldTextField();
            this.TabPage11 = new System.Windows.Forms.TabPage();
            this._gridAniDecode = new fldGridField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.fraSignalling = new fldFrame();
            this.fldFrame21 = new fldFrame();
            this.fldCheckboxField2 = new fldCheckboxField();
            this.InhibitPTTWhenCallInactive_t9k = new fldCheckboxField();
            this.InhibitEPTT1WhenCallInactive_t9k = new fldCheckboxField();
            this.fraSettings = new fldFrame();
            this.IncludePTTSignallingWithPTT_t9k = new fldCheckboxField();
            this.IncludePTTSignallingWithEPTT1_t9k = new fldCheckboxField();
            this.ANISuppressionTime_t9k = new fldTextField();
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES = new fldCheckboxField();
            this.fraPTTRelease = new fldFrame();
            this.AutoOverBeepFrequency = new fldTextField();
            this.SignallingOnPTTRelease_t9k = new fldComboField();
            this.fraPTTPress = new fldFrame();
            this.SuppressPTTPressWhenBusy_t9k = new fldCheckboxField();
            this.SignallingOnPTTPress_t9k = new fldComboField();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            this.fldFrameCallDialing = new fldFrame();
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE = new fldComboField();
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME = new fldTextField();
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED = new fldCheckboxField();
            this.fldFrame1 = new fldFrame();
            this.DTMFAniSequence8200 = new fldTextField();
            this.DTMFEmergencySequence = new fldTextField();
            this.fldFrame2 = new fldFrame();
            this.DTMFFirstTonePeriodMultiplier = new fldTextField();
            this.DTMFLeadOutDelay = new fldTextField();
            this.DTMFLeadInDelay = new fldTextField();
            this.DTMFIntertoneGap = new fldTextField();
            this.DTMFSpecialTonePeriod = new fldTextField();
            this.DTMFStandardTonePeriod = new fldTextField();
            this.TabPage4 = new System.Windows.Forms.TabPage();
            this.fldFrameEncode = new fldFrame();
            this.DSDBM_MDC1200_LEAD_OUT_DELAY = new fldTextField();
            this.DSDBM_MDC1200_LEAD_IN_DELAY = new fldTextField();
            this.DSDBM_MDC1200_RADIO_ID_HEX = new fldTextField();
            this.fldFrameDecode = new fldFrame();
            this.DSDBM_NETWORK_ANILIST_LABEL = new fldIdTrackerFieldLegacy();
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED = new fldCheckboxField();
            this.DSDBM_MDC_TONE_BLANKING_ENABLED = new fldCheckboxField();
            this.fraRadioInhibitSettings = new fldFrame();
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE = new fldCheckboxField();
            this.DSDBM_MDC1200_INHIBIT_ENABLE = new fldCheckboxField();
            this.TabPage5 = new System.Windows.Forms.TabPage();
            this.TabControl2 = new System.Windows.Forms.TabControl();
            this.TabPage6 = new System.Windows.Forms.TabPage();
            this.fldFrame11 = new fldFrame();
            this.fldFrame12 = new fldFrame();
            this.T99CustomToneD_t9k = new fldTextField();
            this.fldFrame13 = new fldFrame();
            this.T99CustomToneC_t9k = new fldTextField();
            this.fldFrame14 = new fldFrame();
            this.T99CustomToneB_t9k = new fldTextField();
            this.fldFrame15 = new fldFrame();
            this.T99CustomToneA_t9k = new fldTextField();
            this.fldFrame3 = new fldFrame();
            this.fldFrame4 = new fldFrame();
            this.T99ToneA_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame8 = new fldFrame();
            this.fldIdTrackerField1 = new fldIdTrackerFieldLegacy();
            this.fldFrame9 = new fldFrame();
            this.fldIdTrackerField2 = new fldIdTrackerFieldLegacy();
            this.fldFrame10 = new fldFrame();
            this.fldIdTrackerField3 = new fldIdTrackerFieldLegacy();
            this.TabPage7 = new System.Windows.Forms.TabPage();
            this.fldFrame27 = new fldFrame();
            this.fldFrame28 = new fldFrame();
            this.T99CustomToneD2_t9k = new fldTextField();
            this.fldFrame29 = new fldFrame();
            this.T99CustomToneC2_t9k = new fldTextField();
            this.fldFrame30 = new fldFrame();
            this.T99CustomToneB2_t9k = new fldTextField();
            this.fldFrame31 = new fldFrame();
            this.T99CustomToneA2_t9k = new fldTextField();
            this.fldFrame22 = new fldFrame();
            this.fldFrame23 = new fldFrame();
            this.T99ToneA2_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame24 = new fldFrame();
            this.T99ToneB2_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame25 = new fldFrame();
            this.T99ToneC2_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame26 = new fldFrame();
            this.T99ToneD2_t9k = new fldIdTrackerFieldLegacy();
            this.TabPage8 = new System.Windows.Forms.TabPage();
            this.fldFrame37 = new fldFrame();
            this.fldFrame38 = new fldFrame();
            this.T99CustomToneD3_t9k = new fldTextField();
            this.fldFrame39 = new fldFrame();
            this.T99CustomToneC3_t9k = new fldTextField();
            this.fldFrame40 = new fldFrame();
            this.T99CustomToneB3_t9k = new fldTextField();
            this.fldFrame41 = new fldFrame();
            this.T99CustomToneA3_t9k = new fldTextField();
            this.fldFrame32 = new fldFrame();
            this.fldFrame33 = new fldFrame();
            this.T99ToneA3_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame34 = new fldFrame();
            this.T99ToneB3_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame35 = new fldFrame();
            this.fldIdTrackerField10 = new fldIdTrackerFieldLegacy();
            this.fldFrame36 = new fldFrame();
            this.T99ToneD3_t9k = new fldIdTrackerFieldLegacy();
            this.TabPage9 = new System.Windows.Forms.TabPage();
            this.fldFrame47 = new fldFrame();
            this.fldFrame48 = new fldFrame();
            this.T99CustomToneD4_t9k = new fldTextField();
            this.fldFrame49 = new fldFrame();
            this.T99CustomToneC4_t9k = new fldTextField();
            this.fldFrame50 = new fldFrame();
            this.T99CustomToneB4_t9k = new fldTextField();
            this.fldFrame51 = new fldFrame();
            this.T99CustomToneA4_t9k = new fldTextField();
            this.fldFrame42 = new fldFrame();
            this.fldFrame43 = new fldFrame();
            this.T99ToneA4_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame44 = new fldFrame();
            this.T99ToneB4_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame45 = new fldFrame();
            this.T99ToneC4_t9k = new fldIdTrackerFieldLegacy();
            this.fldFrame46 = new fldFrame();
            this.T99ToneD4_t9k = new fldIdTrackerFieldLegacy();
            this.fldComboField1 = new fldComboField();
            this.fldFrame16 = new fldFrame();
            this.fldFrame20 = new fldFrame();
            this.T99MaxAllCallTonePeriod_t9k = new fldTextField();
            this.T99MinAllCallTonePeriod_t9k = new fldTextField();
            this.fldFrame19 = new fldFrame();
            this.T99MaxSecondTonePeriod_t9k = new fldTextField();
            this.T99MinSecondTonePeriod_t9k = new fldTextField();
            this.fldFrame18 = new fldFrame();
            this.T99MaxGapPeriod_t9k = new fldTextField();
            this.T99MinGapPeriod_t9k = new fldTextField();
            this.fldFrame17 = new fldFrame();
            this.T99MaxFirstTonePeriod_t9k = new fldTextField();
            this.T99MinFirstTonePeriod_t9k = new fldTextField();
            this.T99Custom_t9k = new fldCheckboxField();
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fldFrame7.SuspendLayout();
            this.fldFrame6.SuspendLayout();
            this.fldFrame5.SuspendLayout();
            this.TabPage10.SuspendLayout();
            this.fraSignallingProcessing.SuspendLayout();
            this.fraToneBlanking.SuspendLayout();
            this.fraCallFeatures.SuspendLayout();
            this.fraRMR.SuspendLayout();
            this.frmAutoAckRec.SuspendLayout();
            this.frmFeatures.SuspendLayout();
            this.TabPage11.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraSignalling.SuspendLayout();
            this.fldFrame21.SuspendLayout();
            this.fraSettings.SuspendLayout();
            this.fraPTTRelease.SuspendLayout();
            this.fraPTTPress.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.fldFrameCallDialing.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.TabPage4.SuspendLayout();
            this.fldFrameEncode.SuspendLayout();
            this.fldFrameDecode.SuspendLayout();
            this.fraRadioInhibitSettings.SuspendLayout();
            this.TabPage5.SuspendLayout();
            this.TabControl2.SuspendLayout();
            this.TabPage6.SuspendLayout();
            this.fldFrame11.SuspendLayout();
            this.fldFrame12.SuspendLayout();
            this.fldFrame13.SuspendLayout();
            this.fldFrame14.SuspendLayout();
            this.fldFrame15.SuspendLayout();
            this.fldFrame3.SuspendLayout();
            this.fldFrame4.SuspendLayout();
            this.fldFrame8.SuspendLayout();
            this.fldFrame9.SuspendLayout();
            this.fldFrame10.SuspendLayout();
            this.TabPage7.SuspendLayout();
            this.fldFrame27.SuspendLayout();
            this.fldFrame28.SuspendLayout();
            this.fldFrame29.SuspendLayout();
            this.fldFrame30.SuspendLayout();
            this.fldFrame31.SuspendLayout();
            this.fldFrame22.SuspendLayout();
            this.fldFrame23.SuspendLayout();
            this.fldFrame24.SuspendLayout();
            this.fldFrame25.SuspendLayout();
            this.fldFrame26.SuspendLayout();
            this.TabPage8.SuspendLayout();
            this.fldFrame37.SuspendLayout();
            this.fldFrame38.SuspendLayout();
            this.fldFrame39.SuspendLayout();
            this.fldFrame40.SuspendLayout();
            this.fldFrame41.SuspendLayout();
            this.fldFrame32.SuspendLayout();
            this.fldFrame33.SuspendLayout();
            this.fldFrame34.SuspendLayout();
            this.fldFrame35.SuspendLayout();
            this.fldFrame36.SuspendLayout();
            this.TabPage9.SuspendLayout();
            this.fldFrame47.SuspendLayout();
            this.fldFrame48.SuspendLayout();
            this.fldFrame49.SuspendLayout();
            this.fldFrame50.SuspendLayout();
            this.fldFrame51.SuspendLayout();
            this.fldFrame42.SuspendLayout();
            this.fldFrame43.SuspendLayout();
            this.fldFrame44.SuspendLayout();
            this.fldFrame45.SuspendLayout();
            this.fldFrame46.SuspendLayout();
            this.fldFrame16.SuspendLayout();
            this.fldFrame20.SuspendLayout();
            this.fldFrame19.SuspendLayout();
            this.fldFrame18.SuspendLayout();
            this.fldFrame17.SuspendLayout();
            this.SuspendLayout();
            //
            //fldCPNav
            //
            resources.ApplyResources(this.fldCPNav, "fldCPNav");
            this.fldCPNav.BackColor = System.Drawing.SystemColors.Control;
            this.fldCPNav.ButtonAdd = false;
            this.fldCPNav.ButtonDelete = false;
            this.fldCPNav.ButtonRepeat = false;
            this.fldCPNav.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldCPNav.GridID = "Network";
            this.fldCPNav.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.fldCPNav.Name = "fldCPNav";
            this.fldCPNav.NavigatorStream = 1;
            this.fldCPNav.PositionStorageUIID = "CurrentNetworkNr";
            //
            //TabControl1
            //
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage10);
            this.TabControl1.Controls.Add(this.TabPage11);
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
            this.TabPage1.Controls.Add(this.fldFrame7);
            this.TabPage1.Controls.Add(this.fldFrame6);
            this.TabPage1.Controls.Add(this.fldFrame5);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            //
            //fldFrame7
            //
            this.fldFrame7.Controls.Add(this.DCSLeadOutDelay);
            this.fldFrame7.Controls.Add(this.DCSStopToneDuration);
            resources.ApplyResources(this.fldFrame7, "fldFrame7");
            this.fldFrame7.Name = "fldFrame7";
            this.fldFrame7.TabStop = false;
            //
            //DCSLeadOutDelay
            //
            this.DCSLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DCSLeadOutDelay.Caption = "DCSLeadOutDelay";
            resources.ApplyResources(this.DCSLeadOutDelay, "DCSLeadOutDelay");
            this.DCSLeadOutDelay.ID = "DCSLeadOutDelay";
            this.DCSLeadOutDelay.LabelWidthFactor = 0.7;
            this.DCSLeadOutDelay.Name = "DCSLeadOutDelay";
            this.DCSLeadOutDelay.NavigatorStream = 1;
            this.DCSLeadOutDelay.ReadOnly = false;
            //
            //DCSStopToneDuration
            //
            this.DCSStopToneDuration.BackColor = System.Drawing.SystemColors.Control;
            this.DCSStopToneDuration.Caption = "DCSStopToneDuration";
            resources.ApplyResources(this.DCSStopToneDuration, "DCSStopToneDuration");
            this.DCSStopToneDuration.ID = "DCSStopToneDuration";
            this.DCSStopToneDuration.LabelWidthFactor = 0.7;
            this.DCSStopToneDuration.Name = "DCSStopToneDuration";
            this.DCSStopToneDuration.NavigatorStream = 1;
            this.DCSStopToneDuration.ReadOnly = false;
            //
            //fldFrame6
            //
            this.fldFrame6.Controls.Add(this.ReverseToneBurstDuration_t9k);
            this.fldFrame6.Controls.Add(this.CTCSSLeadOutDelay);
            this.fldFrame6.Controls.Add(this.RTBPhaseShift);
            resources.ApplyResources(this.fldFrame6, "fldFrame6");
            this.fldFrame6.Name = "fldFrame6";
            this.fldFrame6.TabStop = false;
            //
            //ReverseToneBurstDuration_t9k
            //
            this.ReverseToneBurstDuration_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.ReverseToneBurstDuration_t9k.Caption = "ReverseToneBurstDuration_t9k";
            resources.ApplyResources(this.ReverseToneBurstDuration_t9k, "ReverseToneBurstDuration_t9k");
            this.ReverseToneBurstDuration_t9k.ID = "ReverseToneBurstDuration_t9k";
            this.ReverseToneBurstDuration_t9k.LabelWidthFactor = 0.7;
            this.ReverseToneBurstDuration_t9k.Name = "ReverseToneBurstDuration_t9k";
            this.ReverseToneBurstDuration_t9k.NavigatorStream = 1;
            this.ReverseToneBurstDuration_t9k.ReadOnly = false;
            //
            //CTCSSLeadOutDelay
            //
            this.CTCSSLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
            this.CTCSSLeadOutDelay.Caption = "CTCSSLeadOutDelay";
            resources.ApplyResources(this.CTCSSLeadOutDelay, "CTCSSLeadOutDelay");
            this.CTCSSLeadOutDelay.ID = "CTCSSLeadOutDelay";
            this.CTCSSLeadOutDelay.LabelWidthFactor = 0.7;
            this.CTCSSLeadOutDelay.Name = "CTCSSLeadOutDelay";
            this.CTCSSLeadOutDelay.NavigatorStream = 1;
            this.CTCSSLeadOutDelay.ReadOnly = false;
            //
            //RTBPhaseShift
            //
            this.RTBPhaseShift.AllowDrop = true;
            this.RTBPhaseShift.BackColor = System.Drawing.SystemColors.Control;
            this.RTBPhaseShift.Caption = "RTBPhaseShift";
            resources.ApplyResources(this.RTBPhaseShift, "RTBPhaseShift");
            this.RTBPhaseShift.ID = "RTBPhaseShift";
            this.RTBPhaseShift.LabelWidthFactor = 0.7;
            this.RTBPhaseShift.Name = "RTBPhaseShift";
            this.RTBPhaseShift.NavigatorStream = 1;
            //
            //fldFrame5
            //
            this.fldFrame5.Controls.Add(this.SubaudValidate_t9k);
            this.fldFrame5.Controls.Add(this.SubaudFilter_t9k);
            this.fldFrame5.Controls.Add(this.SubaudInvalidConfDelay_t9k);
            resources.ApplyResources(this.fldFrame5, "fldFrame5");
            this.fldFrame5.Name = "fldFrame5";
            this.fldFrame5.TabStop = false;
            //
            //SubaudValidate_t9k
            //
            this.SubaudValidate_t9k.AllowDrop = true;
            this.SubaudValidate_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SubaudValidate_t9k.Caption = "SubaudValidate_t9k";
            resources.ApplyResources(this.SubaudValidate_t9k, "SubaudValidate_t9k");
            this.SubaudValidate_t9k.ID = "SubaudValidate_t9k";
            this.SubaudValidate_t9k.LabelWidthFactor = 0.5;
            this.SubaudValidate_t9k.Name = "SubaudValidate_t9k";
            this.SubaudValidate_t9k.NavigatorStream = 1;
            this.SubaudValidate_t9k.Value = Convert.ToInt16("0");
            //
            //SubaudFilter_t9k
            //
            this.SubaudFilter_t9k.AllowDrop = true;
            this.SubaudFilter_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SubaudFilter_t9k.Caption = "SubaudFilter_t9k";
            resources.ApplyResources(this.SubaudFilter_t9k, "SubaudFilter_t9k");
            this.SubaudFilter_t9k.ID = "SubaudFilter_t9k";
            this.SubaudFilter_t9k.LabelWidthFactor = 0.5;
            this.SubaudFilter_t9k.Name = "SubaudFilter_t9k";
            this.SubaudFilter_t9k.NavigatorStream = 1;
            //
            //SubaudInvalidConfDelay_t9k
            //
            this.SubaudInvalidConfDelay_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SubaudInvalidConfDelay_t9k.Caption = "SubaudInvalidConfDelay_t9k";
            resources.ApplyResources(this.SubaudInvalidConfDelay_t9k, "SubaudInvalidConfDelay_t9k");
            this.SubaudInvalidConfDelay_t9k.ID = "SubaudInvalidConfDelay_t9k";
            this.SubaudInvalidConfDelay_t9k.LabelWidthFactor = 0.5;
            this.SubaudInvalidConfDelay_t9k.Name = "SubaudInvalidConfDelay_t9k";
            this.SubaudInvalidConfDelay_t9k.NavigatorStream = 1;
            this.SubaudInvalidConfDelay_t9k.ReadOnly = false;
            //
            //TabPage10
            //
            this.TabPage10.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage10.Controls.Add(this.fraSignallingProcessing);
            this.TabPage10.Controls.Add(this.fraToneBlanking);
            this.TabPage10.Controls.Add(this.fraCallFeatures);
            this.TabPage10.Controls.Add(this.fraRMR);
            this.TabPage10.Controls.Add(this.frmAutoAckRec);
            this.TabPage10.Controls.Add(this.frmFeatures);
            resources.ApplyResources(this.TabPage10, "TabPage10");
            this.TabPage10.Name = "TabPage10";
            //
            //fraSignallingProcessing
            //
            this.fraSignallingProcessing.Controls.Add(this.NetworkPreemphasiseSignalling_t9k);
            resources.ApplyResources(this.fraSignallingProcessing, "fraSignallingProcessing");
            this.fraSignallingProcessing.Name = "fraSignallingProcessing";
            this.fraSignallingProcessing.TabStop = false;
            //
            //NetworkPreemphasiseSignalling_t9k
            //
            this.NetworkPreemphasiseSignalling_t9k.AllowDrop = true;
            this.NetworkPreemphasiseSignalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkPreemphasiseSignalling_t9k.Caption = "NetworkPreemphasiseSignalling_t9k";
            resources.ApplyResources(this.NetworkPreemphasiseSignalling_t9k, "NetworkPreemphasiseSignalling_t9k");
            this.NetworkPreemphasiseSignalling_t9k.ID = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.LabelWidthFactor = 0.8;
            this.NetworkPreemphasiseSignalling_t9k.Name = "NetworkPreemphasiseSignalling_t9k";
            this.NetworkPreemphasiseSignalling_t9k.NavigatorStream = 1;
            this.NetworkPreemphasiseSignalling_t9k.Value = Convert.ToInt16("0");
            //
            //fraToneBlanking
            //
            this.fraToneBlanking.Controls.Add(this.ToneBlankingTimer);
            this.fraToneBlanking.Controls.Add(this.ToneBlankingDeactivationTimer);
            this.fraToneBlanking.Controls.Add(this.NetworkToneBlanking);
            resources.ApplyResources(this.fraToneBlanking, "fraToneBlanking");
            this.fraToneBlanking.Name = "fraToneBlanking";
            this.fraToneBlanking.TabStop = false;
            //
            //ToneBlankingTimer
            //
            this.ToneBlankingTimer.AllowDrop = true;
            this.ToneBlankingTimer.BackColor = System.Drawing.SystemColors.Control;
            this.ToneBlankingTimer.Caption = "ToneBlankingTimer";
            resources.ApplyResources(this.ToneBlankingTimer, "ToneBlankingTimer");
            this.ToneBlankingTimer.ID = "ToneBlankingTimer";
            this.ToneBlankingTimer.LabelWidthFactor = 0.8;
            this.ToneBlankingTimer.Name = "ToneBlankingTimer";
            this.ToneBlankingTimer.NavigatorStream = 1;
            this.ToneBlankingTimer.Value = Convert.ToInt16("0");
            //
            //ToneBlankingDeactivationTimer
            //
            this.ToneBlankingDeactivationTimer.BackColor = System.Drawing.SystemColors.Control;
            this.ToneBlankingDeactivationTimer.Caption = "ToneBlankingDeactivationTimer";
            resources.ApplyResources(this.ToneBlankingDeactivationTimer, "ToneBlankingDeactivationTimer");
            this.ToneBlankingDeactivationTimer.ID = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.LabelWidthFactor = 0.8;
            this.ToneBlankingDeactivationTimer.Name = "ToneBlankingDeactivationTimer";
            this.ToneBlankingDeactivationTimer.NavigatorStream = 1;
            this.ToneBlankingDeactivationTimer.ReadOnly = false;
            //
            //NetworkToneBlanking
            //
            this.NetworkToneBlanking.BackColor = System.Drawing.SystemColors.Control;
            this.NetworkToneBlanking.Caption = "NetworkToneBlanking";
            resources.ApplyResources(this.NetworkToneBlanking, "NetworkToneBlanking");
            this.NetworkToneBlanking.ID = "NetworkToneBlanking";
            this.NetworkToneBlanking.LabelWidthFactor = 0.8;
            this.NetworkToneBlanking.Name = "NetworkToneBlanking";
            this.NetworkToneBlanking.NavigatorStream = 1;
            this.NetworkToneBlanking.ReadOnly = false;
            //
            //fraCallFeatures
            //
            this.fraCallFeatures.Controls.Add(this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT);
            this.fraCallFeatures.Controls.Add(this.DeferredCalling_t9k);
            this.fraCallFeatures.Controls.Add(this.chkDisplayIncomingANI);
            this.fraCallFeatures.Controls.Add(this.chkDisplayCallerID);
            resources.ApplyResources(this.fraCallFeatures, "fraCallFeatures");
            this.fraCallFeatures.Name = "fraCallFeatures";
            this.fraCallFeatures.TabStop = false;
            //
            //DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT
            //
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Caption = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            resources.ApplyResources(this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT, "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT");
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ID = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.LabelWidthFactor = 0.7;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.Name = "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT";
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.NavigatorStream = 1;
            this.DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT.ReadOnly = false;
            //
            //DeferredCalling_t9k
            //
            this.DeferredCalling_t9k.AllowDrop = true;
            this.DeferredCalling_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.DeferredCalling_t9k.Caption = "DeferredCalling_t9k";
            resources.ApplyResources(this.DeferredCalling_t9k, "DeferredCalling_t9k");
            this.DeferredCalling_t9k.ID = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.LabelWidthFactor = 0.7;
            this.DeferredCalling_t9k.Name = "DeferredCalling_t9k";
            this.DeferredCalling_t9k.NavigatorStream = 1;
            this.DeferredCalling_t9k.Value = Convert.ToInt16("0");
            //
            //DSDBM_NETWORK_DISPLAY_INCOMING_ANI
            //
            this.chkDisplayIncomingANI.AllowDrop = true;
            this.chkDisplayIncomingANI.BackColor = System.Drawing.SystemColors.Control;
            this.chkDisplayIncomingANI.Caption = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            resources.ApplyResources(this.chkDisplayIncomingANI, "chkDisplayIncomingANI");
            this.chkDisplayIncomingANI.ID = "DSDBM_NETWORK_DISPLAY_INCOMING_ANI";
            this.chkDisplayIncomingANI.LabelWidthFactor = 0.7;
            this.chkDisplayIncomingANI.Name = "chkDisplayIncomingANI";
            this.chkDisplayIncomingANI.NavigatorStream = 1;
            this.chkDisplayIncomingANI.Value = Convert.ToInt16("0");
            //
            //DSDBM_NETWORK_DISPLAY_CALLER_ID
            //
            this.chkDisplayCallerID.AllowDrop = true;
            this.chkDisplayCallerID.BackColor = System.Drawing.SystemColors.Control;
            this.chkDisplayCallerID.Caption = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            resources.ApplyResources(this.chkDisplayCallerID, "chkDisplayCallerID");
            this.chkDisplayCallerID.ID = "DSDBM_NETWORK_DISPLAY_CALLER_ID";
            this.chkDisplayCallerID.LabelWidthFactor = 0.7;
            this.chkDisplayCallerID.Name = "chkDisplayCallerID";
            this.chkDisplayCallerID.NavigatorStream = 1;
            this.chkDisplayCallerID.Value = Convert.ToInt16("0");
            //
            //fraRMR
            //
            this.fraRMR.Controls.Add(this.SelcallRMRAcknowledge);
            this.fraRMR.Controls.Add(this.SelcallRMRAlert);
            this.fraRMR.Controls.Add(this.SelcallRMRCallClear);
            resources.ApplyResources(this.fraRMR, "fraRMR");
            this.fraRMR.Name = "fraRMR";
            this.fraRMR.TabStop = false;
            //
            //SelcallRMRAcknowledge
            //
            this.SelcallRMRAcknowledge.AllowDrop = true;
            this.SelcallRMRAcknowledge.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRAcknowledge.Caption = "SelcallRMRAcknowledge";
            resources.ApplyResources(this.SelcallRMRAcknowledge, "SelcallRMRAcknowledge");
            this.SelcallRMRAcknowledge.ID = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.LabelWidthFactor = 0.8;
            this.SelcallRMRAcknowledge.Name = "SelcallRMRAcknowledge";
            this.SelcallRMRAcknowledge.NavigatorStream = 1;
            this.SelcallRMRAcknowledge.Value = Convert.ToInt16("0");
            //
            //SelcallRMRAlert
            //
            this.SelcallRMRAlert.AllowDrop = true;
            this.SelcallRMRAlert.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRAlert.Caption = "SelcallRMRAlert";
            resources.ApplyResources(this.SelcallRMRAlert, "SelcallRMRAlert");
            this.SelcallRMRAlert.ID = "SelcallRMRAlert";
            this.SelcallRMRAlert.LabelWidthFactor = 0.8;
            this.SelcallRMRAlert.Name = "SelcallRMRAlert";
            this.SelcallRMRAlert.NavigatorStream = 1;
            this.SelcallRMRAlert.Value = Convert.ToInt16("0");
            //
            //SelcallRMRCallClear
            //
            this.SelcallRMRCallClear.AllowDrop = true;
            this.SelcallRMRCallClear.BackColor = System.Drawing.SystemColors.Control;
            this.SelcallRMRCallClear.Caption = "SelcallRMRCallClear";
            resources.ApplyResources(this.SelcallRMRCallClear, "SelcallRMRCallClear");
            this.SelcallRMRCallClear.ID = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.LabelWidthFactor = 0.8;
            this.SelcallRMRCallClear.Name = "SelcallRMRCallClear";
            this.SelcallRMRCallClear.NavigatorStream = 1;
            this.SelcallRMRCallClear.Value = Convert.ToInt16("0");
            //
            //frmAutoAckRec
            //
            this.frmAutoAckRec.Controls.Add(this.ExpectAck);
            this.frmAutoAckRec.Controls.Add(this.NoAckRetryNumber);
            this.frmAutoAckRec.Controls.Add(this.WaitForAckTime);
            resources.ApplyResources(this.frmAutoAckRec, "frmAutoAckRec");
            this.frmAutoAckRec.Name = "frmAutoAckRec";
            this.frmAutoAckRec.TabStop = false;
            //
            //ExpectAck
            //
            this.ExpectAck.AllowDrop = true;
            this.ExpectAck.BackColor = System.Drawing.SystemColors.Control;
            this.ExpectAck.Caption = "ExpectAck";
            resources.ApplyResources(this.ExpectAck, "ExpectAck");
            this.ExpectAck.ID = "ExpectAck";
            this.ExpectAck.LabelWidthFactor = 0.7;
            this.ExpectAck.Name = "ExpectAck";
            this.ExpectAck.NavigatorStream = 1;
            this.ExpectAck.Value = Convert.ToInt16("0");
            //
            //NoAckRetryNumber
            //
            this.NoAckRetryNumber.BackColor = System.Drawing.SystemColors.Control;
            this.NoAckRetryNumber.Caption = "NoAckRetryNumber";
            resources.ApplyResources(this.NoAckRetryNumber, "NoAckRetryNumber");
            this.NoAckRetryNumber.ID = "NoAckRetryNumber";
            this.NoAckRetryNumber.LabelWidthFactor = 0.7;
            this.NoAckRetryNumber.Name = "NoAckRetryNumber";
            this.NoAckRetryNumber.NavigatorStream = 1;
            this.NoAckRetryNumber.ReadOnly = false;
            //
            //WaitForAckTime
            //
            this.WaitForAckTime.BackColor = System.Drawing.SystemColors.Control;
            this.WaitForAckTime.Caption = "WaitForAckTime";
            resources.ApplyResources(this.WaitForAckTime, "WaitForAckTime");
            this.WaitForAckTime.ID = "WaitForAckTime";
            this.WaitForAckTime.LabelWidthFactor = 0.7;
            this.WaitForAckTime.Name = "WaitForAckTime";
            this.WaitForAckTime.NavigatorStream = 1;
            this.WaitForAckTime.ReadOnly = false;
            //
            //frmFeatures
            //
            this.frmFeatures.Controls.Add(this.AutoAckType);
            this.frmFeatures.Controls.Add(this.AutoAckDelay);
            resources.ApplyResources(this.frmFeatures, "frmFeatures");
            this.frmFeatures.Name = "frmFeatures";
            this.frmFeatures.TabStop = false;
            //
            //AutoAckType
            //
            this.AutoAckType.AllowDrop = true;
            this.AutoAckType.BackColor = System.Drawing.SystemColors.Control;
            this.AutoAckType.Caption = "AutoAckType";
            resources.ApplyResources(this.AutoAckType, "AutoAckType");
            this.AutoAckType.ID = "AutoAckType";
            this.AutoAckType.LabelWidthFactor = 0.7;
            this.AutoAckType.Name = "AutoAckType";
            this.AutoAckType.NavigatorStream = 1;
            //
            //AutoAckDelay
            //
            this.AutoAckDelay.BackColor = System.Drawing.SystemColors.Control;
            this.AutoAckDelay.Caption = "AutoAckDelay";
            resources.ApplyResources(this.AutoAckDelay, "AutoAckDelay");
            this.AutoAckDelay.ID = "AutoAckDelay";
            this.AutoAckDelay.LabelWidthFactor = 0.7;
            this.AutoAckDelay.Name = "AutoAckDelay";
            this.AutoAckDelay.NavigatorStream = 1;
            this.AutoAckDelay.ReadOnly = false;
            //
            //TabPage11
            //
            this.TabPage11.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage11.Controls.Add(this._gridAniDecode);
            resources.ApplyResources(this.TabPage11, "TabPage11");
            this.TabPage11.Name = "TabPage11";
            //
            //_gridAniDecode
            //
            this._gridAniDecode.AllowUserToDeleteRows = true;
            resources.ApplyResources(this._gridAniDecode, "_gridAniDecode");
            this._gridAniDecode.BackColor = System.Drawing.SystemColors.Control;
            this._gridAniDecode.ButtonAdd = true;
            this._gridAniDecode.ButtonDelete = true;
            this._gridAniDecode.ButtonRepeat = false;
            this._gridAniDecode.Fields = "|DSDBM_CONV_ANI_DECODE_LABEL|1500  |Text|0||DSDBM_CONV_ANI_DECODE_SEQUENCE_UI|1500 " + " |Text|0|";
            this._gridAniDecode.ID = "grdAniDecode";
            this._gridAniDecode.Name = "_gridAniDecode";
            //
            //TabPage2
            //
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fraSignalling);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            //
            //fraSignalling
            //
            this.fraSignalling.Controls.Add(this.fldFrame21);
            this.fraSignalling.Controls.Add(this.fraSettings);
            this.fraSignalling.Controls.Add(this.fraPTTRelease);
            this.fraSignalling.Controls.Add(this.fraPTTPress);
            resources.ApplyResources(this.fraSignalling, "fraSignalling");
            this.fraSignalling.Name = "fraSignalling";
            this.fraSignalling.TabStop = false;
            //
            //fldFrame21
            //
            this.fldFrame21.Controls.Add(this.fldCheckboxField2);
            this.fldFrame21.Controls.Add(this.InhibitPTTWhenCallInactive_t9k);
            this.fldFrame21.Controls.Add(this.InhibitEPTT1WhenCallInactive_t9k);
            resources.ApplyResources(this.fldFrame21, "fldFrame21");
            this.fldFrame21.Name = "fldFrame21";
            this.fldFrame21.TabStop = false;
            //
            //fldCheckboxField2
            //
            this.fldCheckboxField2.AllowDrop = true;
            this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField2.Caption = "CallMute";
            resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
            this.fldCheckboxField2.ID = "CallMute";
            this.fldCheckboxField2.LabelWidthFactor = 0.7;
            this.fldCheckboxField2.Name = "fldCheckboxField2";
            this.fldCheckboxField2.NavigatorStream = 1;
            this.fldCheckboxField2.Value = Convert.ToInt16("0");
            //
            //InhibitPTTWhenCallInactive_t9k
            //
            this.InhibitPTTWhenCallInactive_t9k.AllowDrop = true;
            this.InhibitPTTWhenCallInactive_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.InhibitPTTWhenCallInactive_t9k.Caption = "InhibitPTTWhenCallInactive_t9k";
            resources.ApplyResources(this.InhibitPTTWhenCallInactive_t9k, "InhibitPTTWhenCallInactive_t9k");
            this.InhibitPTTWhenCallInactive_t9k.ID = "InhibitPTTWhenCallInactive_t9k";
            this.InhibitPTTWhenCallInactive_t9k.LabelWidthFactor = 0.7;
            this.InhibitPTTWhenCallInactive_t9k.Name = "InhibitPTTWhenCallInactive_t9k";
            this.InhibitPTTWhenCallInactive_t9k.NavigatorStream = 1;
            this.InhibitPTTWhenCallInactive_t9k.Value = Convert.ToInt16("0");
            //
            //InhibitEPTT1WhenCallInactive_t9k
            //
            this.InhibitEPTT1WhenCallInactive_t9k.AllowDrop = true;
            this.InhibitEPTT1WhenCallInactive_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.InhibitEPTT1WhenCallInactive_t9k.Caption = "InhibitEPTT1WhenCallInactive_t9k";
            resources.ApplyResources(this.InhibitEPTT1WhenCallInactive_t9k, "InhibitEPTT1WhenCallInactive_t9k");
            this.InhibitEPTT1WhenCallInactive_t9k.ID = "InhibitEPTT1WhenCallInactive_t9k";
            this.InhibitEPTT1WhenCallInactive_t9k.LabelWidthFactor = 0.7;
            this.InhibitEPTT1WhenCallInactive_t9k.Name = "InhibitEPTT1WhenCallInactive_t9k";
            this.InhibitEPTT1WhenCallInactive_t9k.NavigatorStream = 1;
            this.InhibitEPTT1WhenCallInactive_t9k.Value = Convert.ToInt16("0");
            //
            //fraSettings
            //
            this.fraSettings.Controls.Add(this.IncludePTTSignallingWithPTT_t9k);
            this.fraSettings.Controls.Add(this.IncludePTTSignallingWithEPTT1_t9k);
            this.fraSettings.Controls.Add(this.ANISuppressionTime_t9k);
            this.fraSettings.Controls.Add(this.DSDBM_NETWORK_AUDIBLE_SIDETONES);
            resources.ApplyResources(this.fraSettings, "fraSettings");
            this.fraSettings.Name = "fraSettings";
            this.fraSettings.TabStop = false;
            //
            //IncludePTTSignallingWithPTT_t9k
            //
            this.IncludePTTSignallingWithPTT_t9k.AllowDrop = true;
            this.IncludePTTSignallingWithPTT_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.IncludePTTSignallingWithPTT_t9k.Caption = "IncludePTTSignallingWithPTT_t9k";
            resources.ApplyResources(this.IncludePTTSignallingWithPTT_t9k, "IncludePTTSignallingWithPTT_t9k");
            this.IncludePTTSignallingWithPTT_t9k.ID = "IncludePTTSignallingWithPTT_t9k";
            this.IncludePTTSignallingWithPTT_t9k.LabelWidthFactor = 0.65;
            this.IncludePTTSignallingWithPTT_t9k.Name = "IncludePTTSignallingWithPTT_t9k";
            this.IncludePTTSignallingWithPTT_t9k.NavigatorStream = 1;
            this.IncludePTTSignallingWithPTT_t9k.Value = Convert.ToInt16("0");
            //
            //IncludePTTSignallingWithEPTT1_t9k
            //
            this.IncludePTTSignallingWithEPTT1_t9k.AllowDrop = true;
            this.IncludePTTSignallingWithEPTT1_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.IncludePTTSignallingWithEPTT1_t9k.Caption = "IncludePTTSignallingWithEPTT1_t9k";
            resources.ApplyResources(this.IncludePTTSignallingWithEPTT1_t9k, "IncludePTTSignallingWithEPTT1_t9k");
            this.IncludePTTSignallingWithEPTT1_t9k.ID = "IncludePTTSignallingWithEPTT1_t9k";
            this.IncludePTTSignallingWithEPTT1_t9k.LabelWidthFactor = 0.65;
            this.IncludePTTSignallingWithEPTT1_t9k.Name = "IncludePTTSignallingWithEPTT1_t9k";
            this.IncludePTTSignallingWithEPTT1_t9k.NavigatorStream = 1;
            this.IncludePTTSignallingWithEPTT1_t9k.Value = Convert.ToInt16("0");
            //
            //ANISuppressionTime_t9k
            //
            this.ANISuppressionTime_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.ANISuppressionTime_t9k.Caption = "ANISuppressionTime_t9k";
            resources.ApplyResources(this.ANISuppressionTime_t9k, "ANISuppressionTime_t9k");
            this.ANISuppressionTime_t9k.ID = "ANISuppressionTime_t9k";
            this.ANISuppressionTime_t9k.LabelWidthFactor = 0.65;
            this.ANISuppressionTime_t9k.Name = "ANISuppressionTime_t9k";
            this.ANISuppressionTime_t9k.NavigatorStream = 1;
            this.ANISuppressionTime_t9k.ReadOnly = false;
            //
            //DSDBM_NETWORK_AUDIBLE_SIDETONES
            //
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.AllowDrop = true;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Caption = "DSDBM_NETWORK_AUDIBLE_SIDETONES";
            resources.ApplyResources(this.DSDBM_NETWORK_AUDIBLE_SIDETONES, "DSDBM_NETWORK_AUDIBLE_SIDETONES");
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.ID = "DSDBM_NETWORK_AUDIBLE_SIDETONES";
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.LabelWidthFactor = 0.65;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Name = "DSDBM_NETWORK_AUDIBLE_SIDETONES";
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.NavigatorStream = 1;
            this.DSDBM_NETWORK_AUDIBLE_SIDETONES.Value = Convert.ToInt16("0");
            //
            //fraPTTRelease
            //
            this.fraPTTRelease.Controls.Add(this.AutoOverBeepFrequency);
            this.fraPTTRelease.Controls.Add(this.SignallingOnPTTRelease_t9k);
            resources.ApplyResources(this.fraPTTRelease, "fraPTTRelease");
            this.fraPTTRelease.Name = "fraPTTRelease";
            this.fraPTTRelease.TabStop = false;
            //
            //AutoOverBeepFrequency
            //
            this.AutoOverBeepFrequency.BackColor = System.Drawing.SystemColors.Control;
            this.AutoOverBeepFrequency.Caption = "AutoOverBeepFrequency";
            resources.ApplyResources(this.AutoOverBeepFrequency, "AutoOverBeepFrequency");
            this.AutoOverBeepFrequency.ID = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.LabelWidthFactor = 0.55;
            this.AutoOverBeepFrequency.Name = "AutoOverBeepFrequency";
            this.AutoOverBeepFrequency.NavigatorStream = 1;
            this.AutoOverBeepFrequency.ReadOnly = false;
            //
            //SignallingOnPTTRelease_t9k
            //
            this.SignallingOnPTTRelease_t9k.AllowDrop = true;
            this.SignallingOnPTTRelease_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SignallingOnPTTRelease_t9k.Caption = "SignallingOnPTTRelease_t9k";
            resources.ApplyResources(this.SignallingOnPTTRelease_t9k, "SignallingOnPTTRelease_t9k");
            this.SignallingOnPTTRelease_t9k.ID = "SignallingOnPTTRelease_t9k";
            this.SignallingOnPTTRelease_t9k.LabelWidthFactor = 0.55;
            this.SignallingOnPTTRelease_t9k.Name = "SignallingOnPTTRelease_t9k";
            this.SignallingOnPTTRelease_t9k.NavigatorStream = 1;
            //
            //fraPTTPress
            //
            this.fraPTTPress.Controls.Add(this.SuppressPTTPressWhenBusy_t9k);
            this.fraPTTPress.Controls.Add(this.SignallingOnPTTPress_t9k);
            resources.ApplyResources(this.fraPTTPress, "fraPTTPress");
            this.fraPTTPress.Name = "fraPTTPress";
            this.fraPTTPress.TabStop = false;
            //
            //SuppressPTTPressWhenBusy_t9k
            //
            this.SuppressPTTPressWhenBusy_t9k.AllowDrop = true;
            this.SuppressPTTPressWhenBusy_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SuppressPTTPressWhenBusy_t9k.Caption = "SuppressPTTPressWhenBusy_t9k";
            resources.ApplyResources(this.SuppressPTTPressWhenBusy_t9k, "SuppressPTTPressWhenBusy_t9k");
            this.SuppressPTTPressWhenBusy_t9k.ID = "SuppressPTTPressWhenBusy_t9k";
            this.SuppressPTTPressWhenBusy_t9k.LabelWidthFactor = 0.7;
            this.SuppressPTTPressWhenBusy_t9k.Name = "SuppressPTTPressWhenBusy_t9k";
            this.SuppressPTTPressWhenBusy_t9k.NavigatorStream = 1;
            this.SuppressPTTPressWhenBusy_t9k.Value = Convert.ToInt16("0");
            //
            //SignallingOnPTTPress_t9k
            //
            this.SignallingOnPTTPress_t9k.AllowDrop = true;
            this.SignallingOnPTTPress_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.SignallingOnPTTPress_t9k.Caption = "SignallingOnPTTPress_t9k";
            resources.ApplyResources(this.SignallingOnPTTPress_t9k, "SignallingOnPTTPress_t9k");
            this.SignallingOnPTTPress_t9k.ID = "SignallingOnPTTPress_t9k";
            this.SignallingOnPTTPress_t9k.LabelWidthFactor = 0.55;
            this.SignallingOnPTTPress_t9k.Name = "SignallingOnPTTPress_t9k";
            this.SignallingOnPTTPress_t9k.NavigatorStream = 1;
            //
            //TabPage3
            //
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(this.fldFrameCallDialing);
            this.TabPage3.Controls.Add(this.fldFrame1);
            this.TabPage3.Controls.Add(this.fldFrame2);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            //
            //fldFrameCallDialing
            //
            this.fldFrameCallDialing.Controls.Add(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE);
            this.fldFrameCallDialing.Controls.Add(this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME);
            this.fldFrameCallDialing.Controls.Add(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED);
            resources.ApplyResources(this.fldFrameCallDialing, "fldFrameCallDialing");
            this.fldFrameCallDialing.Name = "fldFrameCallDialing";
            this.fldFrameCallDialing.TabStop = false;
            //
            //DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE
            //
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.AllowDrop = true;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Caption = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            resources.ApplyResources(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE, "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE");
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.LabelWidthFactor = 0.675;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.Name = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.NavigatorStream = 1;
            //
            //DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME
            //
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Caption = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            resources.ApplyResources(this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME, "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME");
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.ID = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.LabelWidthFactor = 0.675;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.Name = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.NavigatorStream = 1;
            this.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.ReadOnly = false;
            //
            //DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED
            //
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.AllowDrop = true;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Caption = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            resources.ApplyResources(this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED, "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED");
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.LabelWidthFactor = 0.675;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Name = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.NavigatorStream = 1;
            this.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.Value = Convert.ToInt16("0");
            //
            //fldFrame1
            //
            this.fldFrame1.Controls.Add(this.DTMFAniSequence8200);
            this.fldFrame1.Controls.Add(this.DTMFEmergencySequence);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            //
            //DTMFAniSequence8200
            //
            this.DTMFAniSequence8200.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFAniSequence8200.Caption = "DTMFAniSequence8200";
            resources.ApplyResources(this.DTMFAniSequence8200, "DTMFAniSequence8200");
            this.DTMFAniSequence8200.ID = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.LabelWidthFactor = 0.675;
            this.DTMFAniSequence8200.Name = "DTMFAniSequence8200";
            this.DTMFAniSequence8200.NavigatorStream = 1;
            this.DTMFAniSequence8200.ReadOnly = false;
            //
            //DTMFEmergencySequence
            //
            this.DTMFEmergencySequence.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFEmergencySequence.Caption = "DTMFEmergencySequence";
            resources.ApplyResources(this.DTMFEmergencySequence, "DTMFEmergencySequence");
            this.DTMFEmergencySequence.ID = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.LabelWidthFactor = 0.675;
            this.DTMFEmergencySequence.Name = "DTMFEmergencySequence";
            this.DTMFEmergencySequence.NavigatorStream = 1;
            this.DTMFEmergencySequence.ReadOnly = false;
            //
            //fldFrame2
            //
            this.fldFrame2.Controls.Add(this.DTMFFirstTonePeriodMultiplier);
            this.fldFrame2.Controls.Add(this.DTMFLeadOutDelay);
            this.fldFrame2.Controls.Add(this.DTMFLeadInDelay);
            this.fldFrame2.Controls.Add(this.DTMFIntertoneGap);
            this.fldFrame2.Controls.Add(this.DTMFSpecialTonePeriod);
            this.fldFrame2.Controls.Add(this.DTMFStandardTonePeriod);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            //
            //DTMFFirstTonePeriodMultiplier
            //
            this.DTMFFirstTonePeriodMultiplier.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFFirstTonePeriodMultiplier.Caption = "DTMFFirstTonePeriodMultiplier";
            resources.ApplyResources(this.DTMFFirstTonePeriodMultiplier, "DTMFFirstTonePeriodMultiplier");
            this.DTMFFirstTonePeriodMultiplier.ID = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.LabelWidthFactor = 0.675;
            this.DTMFFirstTonePeriodMultiplier.Name = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.NavigatorStream = 1;
            this.DTMFFirstTonePeriodMultiplier.ReadOnly = false;
            //
            //DTMFLeadOutDelay
            //
            this.DTMFLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFLeadOutDelay.Caption = "DTMFLeadOutDelay";
            resources.ApplyResources(this.DTMFLeadOutDelay, "DTMFLeadOutDelay");
            this.DTMFLeadOutDelay.ID = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.LabelWidthFactor = 0.675;
            this.DTMFLeadOutDelay.Name = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.NavigatorStream = 1;
            this.DTMFLeadOutDelay.ReadOnly = false;
            //
            //DTMFLeadInDelay
            //
            this.DTMFLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFLeadInDelay.Caption = "DTMFLeadInDelay";
            resources.ApplyResources(this.DTMFLeadInDelay, "DTMFLeadInDelay");
            this.DTMFLeadInDelay.ID = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.LabelWidthFactor = 0.675;
            this.DTMFLeadInDelay.Name = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.NavigatorStream = 1;
            this.DTMFLeadInDelay.ReadOnly = false;
            //
            //DTMFIntertoneGap
            //
            this.DTMFIntertoneGap.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFIntertoneGap.Caption = "DTMFIntertoneGap";
            resources.ApplyResources(this.DTMFIntertoneGap, "DTMFIntertoneGap");
            this.DTMFIntertoneGap.ID = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.LabelWidthFactor = 0.675;
            this.DTMFIntertoneGap.Name = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.NavigatorStream = 1;
            this.DTMFIntertoneGap.ReadOnly = false;
            //
            //DTMFSpecialTonePeriod
            //
            this.DTMFSpecialTonePeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFSpecialTonePeriod.Caption = "DTMFSpecialTonePeriod";
            resources.ApplyResources(this.DTMFSpecialTonePeriod, "DTMFSpecialTonePeriod");
            this.DTMFSpecialTonePeriod.ID = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFSpecialTonePeriod.Name = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.NavigatorStream = 1;
            this.DTMFSpecialTonePeriod.ReadOnly = false;
            //
            //DTMFStandardTonePeriod
            //
            this.DTMFStandardTonePeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFStandardTonePeriod.Caption = "DTMFStandardTonePeriod";
            resources.ApplyResources(this.DTMFStandardTonePeriod, "DTMFStandardTonePeriod");
            this.DTMFStandardTonePeriod.ID = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFStandardTonePeriod.Name = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.NavigatorStream = 1;
            this.DTMFStandardTonePeriod.ReadOnly = false;
            //
            //TabPage4
            //
            this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage4.Controls.Add(this.fldFrameEncode);
            this.TabPage4.Controls.Add(this.fldFrameDecode);
            this.TabPage4.Controls.Add(this.fraRadioInhibitSettings);
            resources.ApplyResources(this.TabPage4, "TabPage4");
            this.TabPage4.Name = "TabPage4";
            //
            //fldFrameEncode
            //
            this.fldFrameEncode.Controls.Add(this.DSDBM_MDC1200_LEAD_OUT_DELAY);
            this.fldFrameEncode.Controls.Add(this.DSDBM_MDC1200_LEAD_IN_DELAY);
            this.fldFrameEncode.Controls.Add(this.DSDBM_MDC1200_RADIO_ID_HEX);
            resources.ApplyResources(this.fldFrameEncode, "fldFrameEncode");
            this.fldFrameEncode.Name = "fldFrameEncode";
            this.fldFrameEncode.TabStop = false;
            //
            //DSDBM_MDC1200_LEAD_OUT_DELAY
            //
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Caption = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            resources.ApplyResources(this.DSDBM_MDC1200_LEAD_OUT_DELAY, "DSDBM_MDC1200_LEAD_OUT_DELAY");
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.ID = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.Name = "DSDBM_MDC1200_LEAD_OUT_DELAY";
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.NavigatorStream = 1;
            this.DSDBM_MDC1200_LEAD_OUT_DELAY.ReadOnly = false;
            //
            //DSDBM_MDC1200_LEAD_IN_DELAY
            //
            this.DSDBM_MDC1200_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Caption = "DSDBM_MDC1200_LEAD_IN_DELAY";
            resources.ApplyResources(this.DSDBM_MDC1200_LEAD_IN_DELAY, "DSDBM_MDC1200_LEAD_IN_DELAY");
            this.DSDBM_MDC1200_LEAD_IN_DELAY.ID = "DSDBM_MDC1200_LEAD_IN_DELAY";
            this.DSDBM_MDC1200_LEAD_IN_DELAY.LabelWidthFactor = 0.5;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.Name = "DSDBM_MDC1200_LEAD_IN_DELAY";
            this.DSDBM_MDC1200_LEAD_IN_DELAY.NavigatorStream = 1;
            this.DSDBM_MDC1200_LEAD_IN_DELAY.ReadOnly = false;
            //
            //DSDBM_MDC1200_RADIO_ID_HEX
            //
            this.DSDBM_MDC1200_RADIO_ID_HEX.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Caption = "DSDBM_MDC1200_RADIO_ID_HEX";
            resources.ApplyResources(this.DSDBM_MDC1200_RADIO_ID_HEX, "DSDBM_MDC1200_RADIO_ID_HEX");
            this.DSDBM_MDC1200_RADIO_ID_HEX.ID = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_RADIO_ID_HEX.Name = "DSDBM_MDC1200_RADIO_ID_HEX";
            this.DSDBM_MDC1200_RADIO_ID_HEX.NavigatorStream = 1;
            this.DSDBM_MDC1200_RADIO_ID_HEX.ReadOnly = false;
            //
            //fldFrameDecode
            //
            this.fldFrameDecode.Controls.Add(this.DSDBM_NETWORK_ANILIST_LABEL);
            this.fldFrameDecode.Controls.Add(this.DSDBM_NETWORK_MDC_DECODE_ENABLED);
            this.fldFrameDecode.Controls.Add(this.DSDBM_MDC_TONE_BLANKING_ENABLED);
            resources.ApplyResources(this.fldFrameDecode, "fldFrameDecode");
            this.fldFrameDecode.Name = "fldFrameDecode";
            this.fldFrameDecode.TabStop = false;
            //
            //DSDBM_NETWORK_ANILIST_LABEL
            //
            this.DSDBM_NETWORK_ANILIST_LABEL.AllowDrop = true;
            this.DSDBM_NETWORK_ANILIST_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_ANILIST_LABEL.Caption = "DSDBM_NETWORK_ANILIST_LABEL";
            resources.ApplyResources(this.DSDBM_NETWORK_ANILIST_LABEL, "DSDBM_NETWORK_ANILIST_LABEL");
            this.DSDBM_NETWORK_ANILIST_LABEL.ID = "DSDBM_NETWORK_ANILIST_LABEL";
            this.DSDBM_NETWORK_ANILIST_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_NETWORK_ANILIST_LABEL.Name = "DSDBM_NETWORK_ANILIST_LABEL";
            this.DSDBM_NETWORK_ANILIST_LABEL.NavigatorStream = 1;
            //
            //DSDBM_NETWORK_MDC_DECODE_ENABLED
            //
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.AllowDrop = true;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Caption = "DSDBM_NETWORK_MDC_DECODE_ENABLED";
            resources.ApplyResources(this.DSDBM_NETWORK_MDC_DECODE_ENABLED, "DSDBM_NETWORK_MDC_DECODE_ENABLED");
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.ID = "DSDBM_NETWORK_MDC_DECODE_ENABLED";
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Name = "DSDBM_NETWORK_MDC_DECODE_ENABLED";
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.NavigatorStream = 1;
            this.DSDBM_NETWORK_MDC_DECODE_ENABLED.Value = Convert.ToInt16("0");
            //
            //DSDBM_MDC_TONE_BLANKING_ENABLED
            //
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.AllowDrop = true;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Caption = "DSDBM_MDC_TONE_BLANKING_ENABLED";
            resources.ApplyResources(this.DSDBM_MDC_TONE_BLANKING_ENABLED, "DSDBM_MDC_TONE_BLANKING_ENABLED");
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.ID = "DSDBM_MDC_TONE_BLANKING_ENABLED";
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Name = "DSDBM_MDC_TONE_BLANKING_ENABLED";
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.NavigatorStream = 1;
            this.DSDBM_MDC_TONE_BLANKING_ENABLED.Value = Convert.ToInt16("0");
            //
            //fraRadioInhibitSettings
            //
            this.fraRadioInhibitSettings.Controls.Add(this.DSDBM_MDC1200_UNINHIBIT_ENABLE);
            this.fraRadioInhibitSettings.Controls.Add(this.DSDBM_MDC1200_INHIBIT_ENABLE);
            resources.ApplyResources(this.fraRadioInhibitSettings, "fraRadioInhibitSettings");
            this.fraRadioInhibitSettings.Name = "fraRadioInhibitSettings";
            this.fraRadioInhibitSettings.TabStop = false;
            //
            //DSDBM_MDC1200_UNINHIBIT_ENABLE
            //
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.AllowDrop = true;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Caption = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
            resources.ApplyResources(this.DSDBM_MDC1200_UNINHIBIT_ENABLE, "DSDBM_MDC1200_UNINHIBIT_ENABLE");
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.ID = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.LabelWidthFactor = 0.6;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Name = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.NavigatorStream = 1;
            this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Value = Convert.ToInt16("0");
            //
            //DSDBM_MDC1200_INHIBIT_ENABLE
            //
            this.DSDBM_MDC1200_INHIBIT_ENABLE.AllowDrop = true;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Caption = "DSDBM_MDC1200_INHIBIT_ENABLE";
            resources.ApplyResources(this.DSDBM_MDC1200_INHIBIT_ENABLE, "DSDBM_MDC1200_INHIBIT_ENABLE");
            this.DSDBM_MDC1200_INHIBIT_ENABLE.ID = "DSDBM_MDC1200_INHIBIT_ENABLE";
            this.DSDBM_MDC1200_INHIBIT_ENABLE.LabelWidthFactor = 0.5;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Name = "DSDBM_MDC1200_INHIBIT_ENABLE";
            this.DSDBM_MDC1200_INHIBIT_ENABLE.NavigatorStream = 1;
            this.DSDBM_MDC1200_INHIBIT_ENABLE.Value = Convert.ToInt16("0");
            //
            //TabPage5
            //
            this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage5.Controls.Add(this.TabControl2);
            this.TabPage5.Controls.Add(this.fldComboField1);
            this.TabPage5.Controls.Add(this.fldFrame16);
            this.TabPage5.Controls.Add(this.T99Custom_t9k);
            resources.ApplyResources(this.TabPage5, "TabPage5");
            this.TabPage5.Name = "TabPage5";
            //
            //TabControl2
            //
            this.TabControl2.Controls.Add(this.TabPage6);
            this.TabControl2.Controls.Add(this.TabPage7);
            this.TabControl2.Controls.Add(this.TabPage8);
            this.TabControl2.Controls.Add(this.TabPage9);
            resources.ApplyResources(this.TabControl2, "TabControl2");
            this.TabControl2.Name = "TabControl2";
            this.TabControl2.SelectedIndex = 0;
            //
            //TabPage6
            //
            this.TabPage6.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage6.Controls.Add(this.fldFrame11);
            this.TabPage6.Controls.Add(this.fldFrame3);
            resources.ApplyResources(this.TabPage6, "TabPage6");
            this.TabPage6.Name = "TabPage6";
            //
            //fldFrame11
            //
            this.fldFrame11.Controls.Add(this.fldFrame12);
            this.fldFrame11.Controls.Add(this.fldFrame13);
            this.fldFrame11.Controls.Add(this.fldFrame14);
            this.fldFrame11.Controls.Add(this.fldFrame15);
            resources.ApplyResources(this.fldFrame11, "fldFrame11");
            this.fldFrame11.Name = "fldFrame11";
            this.fldFrame11.TabStop = false;
            //
            //fldFrame12
            //
            this.fldFrame12.Controls.Add(this.T99CustomToneD_t9k);
            resources.ApplyResources(this.fldFrame12, "fldFrame12");
            this.fldFrame12.Name = "fldFrame12";
            this.fldFrame12.TabStop = false;
            //
            //T99CustomToneD_t9k
            //
            this.T99CustomToneD_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneD_t9k.Caption = "T99CustomToneD_t9k";
            resources.ApplyResources(this.T99CustomToneD_t9k, "T99CustomToneD_t9k");
            this.T99CustomToneD_t9k.ID = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneD_t9k.Name = "T99CustomToneD_t9k";
            this.T99CustomToneD_t9k.NavigatorStream = 1;
            this.T99CustomToneD_t9k.ReadOnly = false;
            //
            //fldFrame13
            //
            this.fldFrame13.Controls.Add(this.T99CustomToneC_t9k);
            resources.ApplyResources(this.fldFrame13, "fldFrame13");
            this.fldFrame13.Name = "fldFrame13";
            this.fldFrame13.TabStop = false;
            //
            //T99CustomToneC_t9k
            //
            this.T99CustomToneC_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneC_t9k.Caption = "T99CustomToneC_t9k";
            resources.ApplyResources(this.T99CustomToneC_t9k, "T99CustomToneC_t9k");
            this.T99CustomToneC_t9k.ID = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneC_t9k.Name = "T99CustomToneC_t9k";
            this.T99CustomToneC_t9k.NavigatorStream = 1;
            this.T99CustomToneC_t9k.ReadOnly = false;
            //
            //fldFrame14
            //
            this.fldFrame14.Controls.Add(this.T99CustomToneB_t9k);
            resources.ApplyResources(this.fldFrame14, "fldFrame14");
            this.fldFrame14.Name = "fldFrame14";
            this.fldFrame14.TabStop = false;
            //
            //T99CustomToneB_t9k
            //
            this.T99CustomToneB_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneB_t9k.Caption = "T99CustomToneB_t9k";
            resources.ApplyResources(this.T99CustomToneB_t9k, "T99CustomToneB_t9k");
            this.T99CustomToneB_t9k.ID = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneB_t9k.Name = "T99CustomToneB_t9k";
            this.T99CustomToneB_t9k.NavigatorStream = 1;
            this.T99CustomToneB_t9k.ReadOnly = false;
            //
            //fldFrame15
            //
            this.fldFrame15.Controls.Add(this.T99CustomToneA_t9k);
            resources.ApplyResources(this.fldFrame15, "fldFrame15");
            this.fldFrame15.Name = "fldFrame15";
            this.fldFrame15.TabStop = false;
            //
            //T99CustomToneA_t9k
            //
            this.T99CustomToneA_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneA_t9k.Caption = "T99CustomToneA_t9k";
            resources.ApplyResources(this.T99CustomToneA_t9k, "T99CustomToneA_t9k");
            this.T99CustomToneA_t9k.ID = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneA_t9k.Name = "T99CustomToneA_t9k";
            this.T99CustomToneA_t9k.NavigatorStream = 1;
            this.T99CustomToneA_t9k.ReadOnly = false;
            //
            //fldFrame3
            //
            this.fldFrame3.Controls.Add(this.fldFrame4);
            this.fldFrame3.Controls.Add(this.fldFrame8);
            this.fldFrame3.Controls.Add(this.fldFrame9);
            this.fldFrame3.Controls.Add(this.fldFrame10);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            //
            //fldFrame4
            //
            this.fldFrame4.Controls.Add(this.T99ToneA_t9k);
            resources.ApplyResources(this.fldFrame4, "fldFrame4");
            this.fldFrame4.Name = "fldFrame4";
            this.fldFrame4.TabStop = false;
            //
            //T99ToneA_t9k
            //
            this.T99ToneA_t9k.AllowDrop = true;
            this.T99ToneA_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneA_t9k.Caption = "T99ToneA_t9k";
            resources.ApplyResources(this.T99ToneA_t9k, "T99ToneA_t9k");
            this.T99ToneA_t9k.ID = "T99ToneA_t9k";
            this.T99ToneA_t9k.LabelWidthFactor = 0.01;
            this.T99ToneA_t9k.Name = "T99ToneA_t9k";
            this.T99ToneA_t9k.NavigatorStream = 1;
            //
            //fldFrame8
            //
            this.fldFrame8.Controls.Add(this.fldIdTrackerField1);
            resources.ApplyResources(this.fldFrame8, "fldFrame8");
            this.fldFrame8.Name = "fldFrame8";
            this.fldFrame8.TabStop = false;
            //
            //fldIdTrackerField1
            //
            this.fldIdTrackerField1.AllowDrop = true;
            this.fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField1.Caption = "T99ToneB_t9k";
            resources.ApplyResources(this.fldIdTrackerField1, "fldIdTrackerField1");
            this.fldIdTrackerField1.ID = "T99ToneB_t9k";
            this.fldIdTrackerField1.LabelWidthFactor = 0.01;
            this.fldIdTrackerField1.Name = "fldIdTrackerField1";
            this.fldIdTrackerField1.NavigatorStream = 1;
            //
            //fldFrame9
            //
            this.fldFrame9.Controls.Add(this.fldIdTrackerField2);
            resources.ApplyResources(this.fldFrame9, "fldFrame9");
            this.fldFrame9.Name = "fldFrame9";
            this.fldFrame9.TabStop = false;
            //
            //fldIdTrackerField2
            //
            this.fldIdTrackerField2.AllowDrop = true;
            this.fldIdTrackerField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField2.Caption = "T99ToneC_t9k";
            resources.ApplyResources(this.fldIdTrackerField2, "fldIdTrackerField2");
            this.fldIdTrackerField2.ID = "T99ToneC_t9k";
            this.fldIdTrackerField2.LabelWidthFactor = 0.01;
            this.fldIdTrackerField2.Name = "fldIdTrackerField2";
            this.fldIdTrackerField2.NavigatorStream = 1;
            //
            //fldFrame10
            //
            this.fldFrame10.Controls.Add(this.fldIdTrackerField3);
            resources.ApplyResources(this.fldFrame10, "fldFrame10");
            this.fldFrame10.Name = "fldFrame10";
            this.fldFrame10.TabStop = false;
            //
            //fldIdTrackerField3
            //
            this.fldIdTrackerField3.AllowDrop = true;
            this.fldIdTrackerField3.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField3.Caption = "T99ToneD_t9k";
            resources.ApplyResources(this.fldIdTrackerField3, "fldIdTrackerField3");
            this.fldIdTrackerField3.ID = "T99ToneD_t9k";
            this.fldIdTrackerField3.LabelWidthFactor = 0.01;
            this.fldIdTrackerField3.Name = "fldIdTrackerField3";
            this.fldIdTrackerField3.NavigatorStream = 1;
            //
            //TabPage7
            //
            this.TabPage7.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage7.Controls.Add(this.fldFrame27);
            this.TabPage7.Controls.Add(this.fldFrame22);
            resources.ApplyResources(this.TabPage7, "TabPage7");
            this.TabPage7.Name = "TabPage7";
            //
            //fldFrame27
            //
            this.fldFrame27.Controls.Add(this.fldFrame28);
            this.fldFrame27.Controls.Add(this.fldFrame29);
            this.fldFrame27.Controls.Add(this.fldFrame30);
            this.fldFrame27.Controls.Add(this.fldFrame31);
            resources.ApplyResources(this.fldFrame27, "fldFrame27");
            this.fldFrame27.Name = "fldFrame27";
            this.fldFrame27.TabStop = false;
            //
            //fldFrame28
            //
            this.fldFrame28.Controls.Add(this.T99CustomToneD2_t9k);
            resources.ApplyResources(this.fldFrame28, "fldFrame28");
            this.fldFrame28.Name = "fldFrame28";
            this.fldFrame28.TabStop = false;
            //
            //T99CustomToneD2_t9k
            //
            this.T99CustomToneD2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneD2_t9k.Caption = "T99CustomToneD2_t9k";
            resources.ApplyResources(this.T99CustomToneD2_t9k, "T99CustomToneD2_t9k");
            this.T99CustomToneD2_t9k.ID = "T99CustomToneD2_t9k";
            this.T99CustomToneD2_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneD2_t9k.Name = "T99CustomToneD2_t9k";
            this.T99CustomToneD2_t9k.NavigatorStream = 1;
            this.T99CustomToneD2_t9k.ReadOnly = false;
            //
            //fldFrame29
            //
            this.fldFrame29.Controls.Add(this.T99CustomToneC2_t9k);
            resources.ApplyResources(this.fldFrame29, "fldFrame29");
            this.fldFrame29.Name = "fldFrame29";
            this.fldFrame29.TabStop = false;
            //
            //T99CustomToneC2_t9k
            //
            this.T99CustomToneC2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneC2_t9k.Caption = "T99CustomToneC2_t9k";
            resources.ApplyResources(this.T99CustomToneC2_t9k, "T99CustomToneC2_t9k");
            this.T99CustomToneC2_t9k.ID = "T99CustomToneC2_t9k";
            this.T99CustomToneC2_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneC2_t9k.Name = "T99CustomToneC2_t9k";
            this.T99CustomToneC2_t9k.NavigatorStream = 1;
            this.T99CustomToneC2_t9k.ReadOnly = false;
            //
            //fldFrame30
            //
            this.fldFrame30.Controls.Add(this.T99CustomToneB2_t9k);
            resources.ApplyResources(this.fldFrame30, "fldFrame30");
            this.fldFrame30.Name = "fldFrame30";
            this.fldFrame30.TabStop = false;
            //
            //T99CustomToneB2_t9k
            //
            this.T99CustomToneB2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneB2_t9k.Caption = "T99CustomToneB2_t9k";
            resources.ApplyResources(this.T99CustomToneB2_t9k, "T99CustomToneB2_t9k");
            this.T99CustomToneB2_t9k.ID = "T99CustomToneB2_t9k";
            this.T99CustomToneB2_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneB2_t9k.Name = "T99CustomToneB2_t9k";
            this.T99CustomToneB2_t9k.NavigatorStream = 1;
            this.T99CustomToneB2_t9k.ReadOnly = false;
            //
            //fldFrame31
            //
            this.fldFrame31.Controls.Add(this.T99CustomToneA2_t9k);
            resources.ApplyResources(this.fldFrame31, "fldFrame31");
            this.fldFrame31.Name = "fldFrame31";
            this.fldFrame31.TabStop = false;
            //
            //T99CustomToneA2_t9k
            //
            this.T99CustomToneA2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneA2_t9k.Caption = "T99CustomToneA2_t9k";
            resources.ApplyResources(this.T99CustomToneA2_t9k, "T99CustomToneA2_t9k");
            this.T99CustomToneA2_t9k.ID = "T99CustomToneA2_t9k";
            this.T99CustomToneA2_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneA2_t9k.Name = "T99CustomToneA2_t9k";
            this.T99CustomToneA2_t9k.NavigatorStream = 1;
            this.T99CustomToneA2_t9k.ReadOnly = false;
            //
            //fldFrame22
            //
            this.fldFrame22.Controls.Add(this.fldFrame23);
            this.fldFrame22.Controls.Add(this.fldFrame24);
            this.fldFrame22.Controls.Add(this.fldFrame25);
            this.fldFrame22.Controls.Add(this.fldFrame26);
            resources.ApplyResources(this.fldFrame22, "fldFrame22");
            this.fldFrame22.Name = "fldFrame22";
            this.fldFrame22.TabStop = false;
            //
            //fldFrame23
            //
            this.fldFrame23.Controls.Add(this.T99ToneA2_t9k);
            resources.ApplyResources(this.fldFrame23, "fldFrame23");
            this.fldFrame23.Name = "fldFrame23";
            this.fldFrame23.TabStop = false;
            //
            //T99ToneA2_t9k
            //
            this.T99ToneA2_t9k.AllowDrop = true;
            this.T99ToneA2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneA2_t9k.Caption = "T99ToneA2_t9k";
            resources.ApplyResources(this.T99ToneA2_t9k, "T99ToneA2_t9k");
            this.T99ToneA2_t9k.ID = "T99ToneA2_t9k";
            this.T99ToneA2_t9k.LabelWidthFactor = 0.01;
            this.T99ToneA2_t9k.Name = "T99ToneA2_t9k";
            this.T99ToneA2_t9k.NavigatorStream = 1;
            //
            //fldFrame24
            //
            this.fldFrame24.Controls.Add(this.T99ToneB2_t9k);
            resources.ApplyResources(this.fldFrame24, "fldFrame24");
            this.fldFrame24.Name = "fldFrame24";
            this.fldFrame24.TabStop = false;
            //
            //T99ToneB2_t9k
            //
            this.T99ToneB2_t9k.AllowDrop = true;
            this.T99ToneB2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneB2_t9k.Caption = "T99ToneB2_t9k";
            resources.ApplyResources(this.T99ToneB2_t9k, "T99ToneB2_t9k");
            this.T99ToneB2_t9k.ID = "T99ToneB2_t9k";
            this.T99ToneB2_t9k.LabelWidthFactor = 0.01;
            this.T99ToneB2_t9k.Name = "T99ToneB2_t9k";
            this.T99ToneB2_t9k.NavigatorStream = 1;
            //
            //fldFrame25
            //
            this.fldFrame25.Controls.Add(this.T99ToneC2_t9k);
            resources.ApplyResources(this.fldFrame25, "fldFrame25");
            this.fldFrame25.Name = "fldFrame25";
            this.fldFrame25.TabStop = false;
            //
            //T99ToneC2_t9k
            //
            this.T99ToneC2_t9k.AllowDrop = true;
            this.T99ToneC2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneC2_t9k.Caption = "T99ToneC2_t9k";
            resources.ApplyResources(this.T99ToneC2_t9k, "T99ToneC2_t9k");
            this.T99ToneC2_t9k.ID = "T99ToneC2_t9k";
            this.T99ToneC2_t9k.LabelWidthFactor = 0.01;
            this.T99ToneC2_t9k.Name = "T99ToneC2_t9k";
            this.T99ToneC2_t9k.NavigatorStream = 1;
            //
            //fldFrame26
            //
            this.fldFrame26.Controls.Add(this.T99ToneD2_t9k);
            resources.ApplyResources(this.fldFrame26, "fldFrame26");
            this.fldFrame26.Name = "fldFrame26";
            this.fldFrame26.TabStop = false;
            //
            //T99ToneD2_t9k
            //
            this.T99ToneD2_t9k.AllowDrop = true;
            this.T99ToneD2_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneD2_t9k.Caption = "T99ToneD2_t9k";
            resources.ApplyResources(this.T99ToneD2_t9k, "T99ToneD2_t9k");
            this.T99ToneD2_t9k.ID = "T99ToneD2_t9k";
            this.T99ToneD2_t9k.LabelWidthFactor = 0.01;
            this.T99ToneD2_t9k.Name = "T99ToneD2_t9k";
            this.T99ToneD2_t9k.NavigatorStream = 1;
            //
            //TabPage8
            //
            this.TabPage8.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage8.Controls.Add(this.fldFrame37);
            this.TabPage8.Controls.Add(this.fldFrame32);
            resources.ApplyResources(this.TabPage8, "TabPage8");
            this.TabPage8.Name = "TabPage8";
            //
            //fldFrame37
            //
            this.fldFrame37.Controls.Add(this.fldFrame38);
            this.fldFrame37.Controls.Add(this.fldFrame39);
            this.fldFrame37.Controls.Add(this.fldFrame40);
            this.fldFrame37.Controls.Add(this.fldFrame41);
            resources.ApplyResources(this.fldFrame37, "fldFrame37");
            this.fldFrame37.Name = "fldFrame37";
            this.fldFrame37.TabStop = false;
            //
            //fldFrame38
            //
            this.fldFrame38.Controls.Add(this.T99CustomToneD3_t9k);
            resources.ApplyResources(this.fldFrame38, "fldFrame38");
            this.fldFrame38.Name = "fldFrame38";
            this.fldFrame38.TabStop = false;
            //
            //T99CustomToneD3_t9k
            //
            this.T99CustomToneD3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneD3_t9k.Caption = "T99CustomToneD3_t9k";
            resources.ApplyResources(this.T99CustomToneD3_t9k, "T99CustomToneD3_t9k");
            this.T99CustomToneD3_t9k.ID = "T99CustomToneD3_t9k";
            this.T99CustomToneD3_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneD3_t9k.Name = "T99CustomToneD3_t9k";
            this.T99CustomToneD3_t9k.NavigatorStream = 1;
            this.T99CustomToneD3_t9k.ReadOnly = false;
            //
            //fldFrame39
            //
            this.fldFrame39.Controls.Add(this.T99CustomToneC3_t9k);
            resources.ApplyResources(this.fldFrame39, "fldFrame39");
            this.fldFrame39.Name = "fldFrame39";
            this.fldFrame39.TabStop = false;
            //
            //T99CustomToneC3_t9k
            //
            this.T99CustomToneC3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneC3_t9k.Caption = "T99CustomToneC3_t9k";
            resources.ApplyResources(this.T99CustomToneC3_t9k, "T99CustomToneC3_t9k");
            this.T99CustomToneC3_t9k.ID = "T99CustomToneC3_t9k";
            this.T99CustomToneC3_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneC3_t9k.Name = "T99CustomToneC3_t9k";
            this.T99CustomToneC3_t9k.NavigatorStream = 1;
            this.T99CustomToneC3_t9k.ReadOnly = false;
            //
            //fldFrame40
            //
            this.fldFrame40.Controls.Add(this.T99CustomToneB3_t9k);
            resources.ApplyResources(this.fldFrame40, "fldFrame40");
            this.fldFrame40.Name = "fldFrame40";
            this.fldFrame40.TabStop = false;
            //
            //T99CustomToneB3_t9k
            //
            this.T99CustomToneB3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneB3_t9k.Caption = "T99CustomToneB3_t9k";
            resources.ApplyResources(this.T99CustomToneB3_t9k, "T99CustomToneB3_t9k");
            this.T99CustomToneB3_t9k.ID = "T99CustomToneB3_t9k";
            this.T99CustomToneB3_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneB3_t9k.Name = "T99CustomToneB3_t9k";
            this.T99CustomToneB3_t9k.NavigatorStream = 1;
            this.T99CustomToneB3_t9k.ReadOnly = false;
            //
            //fldFrame41
            //
            this.fldFrame41.Controls.Add(this.T99CustomToneA3_t9k);
            resources.ApplyResources(this.fldFrame41, "fldFrame41");
            this.fldFrame41.Name = "fldFrame41";
            this.fldFrame41.TabStop = false;
            //
            //T99CustomToneA3_t9k
            //
            this.T99CustomToneA3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneA3_t9k.Caption = "T99CustomToneA3_t9k";
            resources.ApplyResources(this.T99CustomToneA3_t9k, "T99CustomToneA3_t9k");
            this.T99CustomToneA3_t9k.ID = "T99CustomToneA3_t9k";
            this.T99CustomToneA3_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneA3_t9k.Name = "T99CustomToneA3_t9k";
            this.T99CustomToneA3_t9k.NavigatorStream = 1;
            this.T99CustomToneA3_t9k.ReadOnly = false;
            //
            //fldFrame32
            //
            this.fldFrame32.Controls.Add(this.fldFrame33);
            this.fldFrame32.Controls.Add(this.fldFrame34);
            this.fldFrame32.Controls.Add(this.fldFrame35);
            this.fldFrame32.Controls.Add(this.fldFrame36);
            resources.ApplyResources(this.fldFrame32, "fldFrame32");
            this.fldFrame32.Name = "fldFrame32";
            this.fldFrame32.TabStop = false;
            //
            //fldFrame33
            //
            this.fldFrame33.Controls.Add(this.T99ToneA3_t9k);
            resources.ApplyResources(this.fldFrame33, "fldFrame33");
            this.fldFrame33.Name = "fldFrame33";
            this.fldFrame33.TabStop = false;
            //
            //T99ToneA3_t9k
            //
            this.T99ToneA3_t9k.AllowDrop = true;
            this.T99ToneA3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneA3_t9k.Caption = "T99ToneA3_t9k";
            resources.ApplyResources(this.T99ToneA3_t9k, "T99ToneA3_t9k");
            this.T99ToneA3_t9k.ID = "T99ToneA3_t9k";
            this.T99ToneA3_t9k.LabelWidthFactor = 0.01;
            this.T99ToneA3_t9k.Name = "T99ToneA3_t9k";
            this.T99ToneA3_t9k.NavigatorStream = 1;
            //
            //fldFrame34
            //
            this.fldFrame34.Controls.Add(this.T99ToneB3_t9k);
            resources.ApplyResources(this.fldFrame34, "fldFrame34");
            this.fldFrame34.Name = "fldFrame34";
            this.fldFrame34.TabStop = false;
            //
            //T99ToneB3_t9k
            //
            this.T99ToneB3_t9k.AllowDrop = true;
            this.T99ToneB3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneB3_t9k.Caption = "T99ToneB3_t9k";
            resources.ApplyResources(this.T99ToneB3_t9k, "T99ToneB3_t9k");
            this.T99ToneB3_t9k.ID = "T99ToneB3_t9k";
            this.T99ToneB3_t9k.LabelWidthFactor = 0.01;
            this.T99ToneB3_t9k.Name = "T99ToneB3_t9k";
            this.T99ToneB3_t9k.NavigatorStream = 1;
            //
            //fldFrame35
            //
            this.fldFrame35.Controls.Add(this.fldIdTrackerField10);
            resources.ApplyResources(this.fldFrame35, "fldFrame35");
            this.fldFrame35.Name = "fldFrame35";
            this.fldFrame35.TabStop = false;
            //
            //fldIdTrackerField10
            //
            this.fldIdTrackerField10.AllowDrop = true;
            this.fldIdTrackerField10.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField10.Caption = "T99ToneC_t9k";
            resources.ApplyResources(this.fldIdTrackerField10, "fldIdTrackerField10");
            this.fldIdTrackerField10.ID = "T99ToneC3_t9k";
            this.fldIdTrackerField10.LabelWidthFactor = 0.01;
            this.fldIdTrackerField10.Name = "fldIdTrackerField10";
            this.fldIdTrackerField10.NavigatorStream = 1;
            //
            //fldFrame36
            //
            this.fldFrame36.Controls.Add(this.T99ToneD3_t9k);
            resources.ApplyResources(this.fldFrame36, "fldFrame36");
            this.fldFrame36.Name = "fldFrame36";
            this.fldFrame36.TabStop = false;
            //
            //T99ToneD3_t9k
            //
            this.T99ToneD3_t9k.AllowDrop = true;
            this.T99ToneD3_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneD3_t9k.Caption = "T99ToneD3_t9k";
            resources.ApplyResources(this.T99ToneD3_t9k, "T99ToneD3_t9k");
            this.T99ToneD3_t9k.ID = "T99ToneD3_t9k";
            this.T99ToneD3_t9k.LabelWidthFactor = 0.01;
            this.T99ToneD3_t9k.Name = "T99ToneD3_t9k";
            this.T99ToneD3_t9k.NavigatorStream = 1;
            //
            //TabPage9
            //
            this.TabPage9.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage9.Controls.Add(this.fldFrame47);
            this.TabPage9.Controls.Add(this.fldFrame42);
            resources.ApplyResources(this.TabPage9, "TabPage9");
            this.TabPage9.Name = "TabPage9";
            //
            //fldFrame47
            //
            this.fldFrame47.Controls.Add(this.fldFrame48);
            this.fldFrame47.Controls.Add(this.fldFrame49);
            this.fldFrame47.Controls.Add(this.fldFrame50);
            this.fldFrame47.Controls.Add(this.fldFrame51);
            resources.ApplyResources(this.fldFrame47, "fldFrame47");
            this.fldFrame47.Name = "fldFrame47";
            this.fldFrame47.TabStop = false;
            //
            //fldFrame48
            //
            this.fldFrame48.Controls.Add(this.T99CustomToneD4_t9k);
            resources.ApplyResources(this.fldFrame48, "fldFrame48");
            this.fldFrame48.Name = "fldFrame48";
            this.fldFrame48.TabStop = false;
            //
            //T99CustomToneD4_t9k
            //
            this.T99CustomToneD4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneD4_t9k.Caption = "T99CustomToneD4_t9k";
            resources.ApplyResources(this.T99CustomToneD4_t9k, "T99CustomToneD4_t9k");
            this.T99CustomToneD4_t9k.ID = "T99CustomToneD4_t9k";
            this.T99CustomToneD4_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneD4_t9k.Name = "T99CustomToneD4_t9k";
            this.T99CustomToneD4_t9k.NavigatorStream = 1;
            this.T99CustomToneD4_t9k.ReadOnly = false;
            //
            //fldFrame49
            //
            this.fldFrame49.Controls.Add(this.T99CustomToneC4_t9k);
            resources.ApplyResources(this.fldFrame49, "fldFrame49");
            this.fldFrame49.Name = "fldFrame49";
            this.fldFrame49.TabStop = false;
            //
            //T99CustomToneC4_t9k
            //
            this.T99CustomToneC4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneC4_t9k.Caption = "T99CustomToneC4_t9k";
            resources.ApplyResources(this.T99CustomToneC4_t9k, "T99CustomToneC4_t9k");
            this.T99CustomToneC4_t9k.ID = "T99CustomToneC4_t9k";
            this.T99CustomToneC4_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneC4_t9k.Name = "T99CustomToneC4_t9k";
            this.T99CustomToneC4_t9k.NavigatorStream = 1;
            this.T99CustomToneC4_t9k.ReadOnly = false;
            //
            //fldFrame50
            //
            this.fldFrame50.Controls.Add(this.T99CustomToneB4_t9k);
            resources.ApplyResources(this.fldFrame50, "fldFrame50");
            this.fldFrame50.Name = "fldFrame50";
            this.fldFrame50.TabStop = false;
            //
            //T99CustomToneB4_t9k
            //
            this.T99CustomToneB4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneB4_t9k.Caption = "T99CustomToneB4_t9k";
            resources.ApplyResources(this.T99CustomToneB4_t9k, "T99CustomToneB4_t9k");
            this.T99CustomToneB4_t9k.ID = "T99CustomToneB4_t9k";
            this.T99CustomToneB4_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneB4_t9k.Name = "T99CustomToneB4_t9k";
            this.T99CustomToneB4_t9k.NavigatorStream = 1;
            this.T99CustomToneB4_t9k.ReadOnly = false;
            //
            //fldFrame51
            //
            this.fldFrame51.Controls.Add(this.T99CustomToneA4_t9k);
            resources.ApplyResources(this.fldFrame51, "fldFrame51");
            this.fldFrame51.Name = "fldFrame51";
            this.fldFrame51.TabStop = false;
            //
            //T99CustomToneA4_t9k
            //
            this.T99CustomToneA4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99CustomToneA4_t9k.Caption = "T99CustomToneA4_t9k";
            resources.ApplyResources(this.T99CustomToneA4_t9k, "T99CustomToneA4_t9k");
            this.T99CustomToneA4_t9k.ID = "T99CustomToneA4_t9k";
            this.T99CustomToneA4_t9k.LabelWidthFactor = 0.01;
            this.T99CustomToneA4_t9k.Name = "T99CustomToneA4_t9k";
            this.T99CustomToneA4_t9k.NavigatorStream = 1;
            this.T99CustomToneA4_t9k.ReadOnly = false;
            //
            //fldFrame42
            //
            this.fldFrame42.Controls.Add(this.fldFrame43);
            this.fldFrame42.Controls.Add(this.fldFrame44);
            this.fldFrame42.Controls.Add(this.fldFrame45);
            this.fldFrame42.Controls.Add(this.fldFrame46);
            resources.ApplyResources(this.fldFrame42, "fldFrame42");
            this.fldFrame42.Name = "fldFrame42";
            this.fldFrame42.TabStop = false;
            //
            //fldFrame43
            //
            this.fldFrame43.Controls.Add(this.T99ToneA4_t9k);
            resources.ApplyResources(this.fldFrame43, "fldFrame43");
            this.fldFrame43.Name = "fldFrame43";
            this.fldFrame43.TabStop = false;
            //
            //T99ToneA4_t9k
            //
            this.T99ToneA4_t9k.AllowDrop = true;
            this.T99ToneA4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneA4_t9k.Caption = "T99ToneA4_t9k";
            resources.ApplyResources(this.T99ToneA4_t9k, "T99ToneA4_t9k");
            this.T99ToneA4_t9k.ID = "T99ToneA4_t9k";
            this.T99ToneA4_t9k.LabelWidthFactor = 0.01;
            this.T99ToneA4_t9k.Name = "T99ToneA4_t9k";
            this.T99ToneA4_t9k.NavigatorStream = 1;
            //
            //fldFrame44
            //
            this.fldFrame44.Controls.Add(this.T99ToneB4_t9k);
            resources.ApplyResources(this.fldFrame44, "fldFrame44");
            this.fldFrame44.Name = "fldFrame44";
            this.fldFrame44.TabStop = false;
            //
            //T99ToneB4_t9k
            //
            this.T99ToneB4_t9k.AllowDrop = true;
            this.T99ToneB4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneB4_t9k.Caption = "T99ToneB4_t9k";
            resources.ApplyResources(this.T99ToneB4_t9k, "T99ToneB4_t9k");
            this.T99ToneB4_t9k.ID = "T99ToneB4_t9k";
            this.T99ToneB4_t9k.LabelWidthFactor = 0.01;
            this.T99ToneB4_t9k.Name = "T99ToneB4_t9k";
            this.T99ToneB4_t9k.NavigatorStream = 1;
            //
            //fldFrame45
            //
            this.fldFrame45.Controls.Add(this.T99ToneC4_t9k);
            resources.ApplyResources(this.fldFrame45, "fldFrame45");
            this.fldFrame45.Name = "fldFrame45";
            this.fldFrame45.TabStop = false;
            //
            //T99ToneC4_t9k
            //
            this.T99ToneC4_t9k.AllowDrop = true;
            this.T99ToneC4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneC4_t9k.Caption = "T99ToneC4_t9k";
            resources.ApplyResources(this.T99ToneC4_t9k, "T99ToneC4_t9k");
            this.T99ToneC4_t9k.ID = "T99ToneC4_t9k";
            this.T99ToneC4_t9k.LabelWidthFactor = 0.01;
            this.T99ToneC4_t9k.Name = "T99ToneC4_t9k";
            this.T99ToneC4_t9k.NavigatorStream = 1;
            //
            //fldFrame46
            //
            this.fldFrame46.Controls.Add(this.T99ToneD4_t9k);
            resources.ApplyResources(this.fldFrame46, "fldFrame46");
            this.fldFrame46.Name = "fldFrame46";
            this.fldFrame46.TabStop = false;
            //
            //T99ToneD4_t9k
            //
            this.T99ToneD4_t9k.AllowDrop = true;
            this.T99ToneD4_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99ToneD4_t9k.Caption = "T99ToneD4_t9k";
            resources.ApplyResources(this.T99ToneD4_t9k, "T99ToneD4_t9k");
            this.T99ToneD4_t9k.ID = "T99ToneD4_t9k";
            this.T99ToneD4_t9k.LabelWidthFactor = 0.01;
            this.T99ToneD4_t9k.Name = "T99ToneD4_t9k";
            this.T99ToneD4_t9k.NavigatorStream = 1;
            //
            //fldComboField1
            //
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "T99TableFormat_t9k";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "T99TableFormat_t9k";
            this.fldComboField1.LabelWidthFactor = 0.425;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 1;
            //
            //fldFrame16
            //
            this.fldFrame16.Controls.Add(this.fldFrame20);
            this.fldFrame16.Controls.Add(this.fldFrame19);
            this.fldFrame16.Controls.Add(this.fldFrame18);
            this.fldFrame16.Controls.Add(this.fldFrame17);
            resources.ApplyResources(this.fldFrame16, "fldFrame16");
            this.fldFrame16.Name = "fldFrame16";
            this.fldFrame16.TabStop = false;
            //
            //fldFrame20
            //
            this.fldFrame20.Controls.Add(this.T99MaxAllCallTonePeriod_t9k);
            this.fldFrame20.Controls.Add(this.T99MinAllCallTonePeriod_t9k);
            resources.ApplyResources(this.fldFrame20, "fldFrame20");
            this.fldFrame20.Name = "fldFrame20";
            this.fldFrame20.TabStop = false;
            //
            //T99MaxAllCallTonePeriod_t9k
            //
            this.T99MaxAllCallTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MaxAllCallTonePeriod_t9k.Caption = "T99MaxAllCallTonePeriod_t9k";
            resources.ApplyResources(this.T99MaxAllCallTonePeriod_t9k, "T99MaxAllCallTonePeriod_t9k");
            this.T99MaxAllCallTonePeriod_t9k.ID = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MaxAllCallTonePeriod_t9k.Name = "T99MaxAllCallTonePeriod_t9k";
            this.T99MaxAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxAllCallTonePeriod_t9k.ReadOnly = false;
            //
            //T99MinAllCallTonePeriod_t9k
            //
            this.T99MinAllCallTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MinAllCallTonePeriod_t9k.Caption = "T99MinAllCallTonePeriod_t9k";
            resources.ApplyResources(this.T99MinAllCallTonePeriod_t9k, "T99MinAllCallTonePeriod_t9k");
            this.T99MinAllCallTonePeriod_t9k.ID = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MinAllCallTonePeriod_t9k.Name = "T99MinAllCallTonePeriod_t9k";
            this.T99MinAllCallTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinAllCallTonePeriod_t9k.ReadOnly = false;
            //
            //fldFrame19
            //
            this.fldFrame19.Controls.Add(this.T99MaxSecondTonePeriod_t9k);
            this.fldFrame19.Controls.Add(this.T99MinSecondTonePeriod_t9k);
            resources.ApplyResources(this.fldFrame19, "fldFrame19");
            this.fldFrame19.Name = "fldFrame19";
            this.fldFrame19.TabStop = false;
            //
            //T99MaxSecondTonePeriod_t9k
            //
            this.T99MaxSecondTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MaxSecondTonePeriod_t9k.Caption = "T99MaxSecondTonePeriod_t9k";
            resources.ApplyResources(this.T99MaxSecondTonePeriod_t9k, "T99MaxSecondTonePeriod_t9k");
            this.T99MaxSecondTonePeriod_t9k.ID = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MaxSecondTonePeriod_t9k.Name = "T99MaxSecondTonePeriod_t9k";
            this.T99MaxSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxSecondTonePeriod_t9k.ReadOnly = false;
            //
            //T99MinSecondTonePeriod_t9k
            //
            this.T99MinSecondTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MinSecondTonePeriod_t9k.Caption = "T99MinSecondTonePeriod_t9k";
            resources.ApplyResources(this.T99MinSecondTonePeriod_t9k, "T99MinSecondTonePeriod_t9k");
            this.T99MinSecondTonePeriod_t9k.ID = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MinSecondTonePeriod_t9k.Name = "T99MinSecondTonePeriod_t9k";
            this.T99MinSecondTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinSecondTonePeriod_t9k.ReadOnly = false;
            //
            //fldFrame18
            //
            this.fldFrame18.Controls.Add(this.T99MaxGapPeriod_t9k);
            this.fldFrame18.Controls.Add(this.T99MinGapPeriod_t9k);
            resources.ApplyResources(this.fldFrame18, "fldFrame18");
            this.fldFrame18.Name = "fldFrame18";
            this.fldFrame18.TabStop = false;
            //
            //T99MaxGapPeriod_t9k
            //
            this.T99MaxGapPeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MaxGapPeriod_t9k.Caption = "T99MaxGapPeriod_t9k";
            resources.ApplyResources(this.T99MaxGapPeriod_t9k, "T99MaxGapPeriod_t9k");
            this.T99MaxGapPeriod_t9k.ID = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MaxGapPeriod_t9k.Name = "T99MaxGapPeriod_t9k";
            this.T99MaxGapPeriod_t9k.NavigatorStream = 1;
            this.T99MaxGapPeriod_t9k.ReadOnly = false;
            //
            //T99MinGapPeriod_t9k
            //
            this.T99MinGapPeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MinGapPeriod_t9k.Caption = "T99MinGapPeriod_t9k";
            resources.ApplyResources(this.T99MinGapPeriod_t9k, "T99MinGapPeriod_t9k");
            this.T99MinGapPeriod_t9k.ID = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.LabelWidthFactor = 0.01;
            this.T99MinGapPeriod_t9k.Name = "T99MinGapPeriod_t9k";
            this.T99MinGapPeriod_t9k.NavigatorStream = 1;
            this.T99MinGapPeriod_t9k.ReadOnly = false;
            //
            //fldFrame17
            //
            this.fldFrame17.Controls.Add(this.T99MaxFirstTonePeriod_t9k);
            this.fldFrame17.Controls.Add(this.T99MinFirstTonePeriod_t9k);
            resources.ApplyResources(this.fldFrame17, "fldFrame17");
            this.fldFrame17.Name = "fldFrame17";
            this.fldFrame17.TabStop = false;
            //
            //T99MaxFirstTonePeriod_t9k
            //
            this.T99MaxFirstTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MaxFirstTonePeriod_t9k.Caption = "T99MaxFirstTonePeriod_t9k";
            resources.ApplyResources(this.T99MaxFirstTonePeriod_t9k, "T99MaxFirstTonePeriod_t9k");
            this.T99MaxFirstTonePeriod_t9k.ID = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.LabelWidthFactor = 0.48;
            this.T99MaxFirstTonePeriod_t9k.Name = "T99MaxFirstTonePeriod_t9k";
            this.T99MaxFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MaxFirstTonePeriod_t9k.ReadOnly = false;
            //
            //T99MinFirstTonePeriod_t9k
            //
            this.T99MinFirstTonePeriod_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99MinFirstTonePeriod_t9k.Caption = "T99MinFirstTonePeriod_t9k";
            resources.ApplyResources(this.T99MinFirstTonePeriod_t9k, "T99MinFirstTonePeriod_t9k");
            this.T99MinFirstTonePeriod_t9k.ID = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.LabelWidthFactor = 0.48;
            this.T99MinFirstTonePeriod_t9k.Name = "T99MinFirstTonePeriod_t9k";
            this.T99MinFirstTonePeriod_t9k.NavigatorStream = 1;
            this.T99MinFirstTonePeriod_t9k.ReadOnly = false;
            //
            //T99Custom_t9k
            //
            this.T99Custom_t9k.AllowDrop = true;
            this.T99Custom_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.T99Custom_t9k.Caption = "T99Custom_t9k";
            resources.ApplyResources(this.T99Custom_t9k, "T99Custom_t9k");
            this.T99Custom_t9k.ID = "T99Custom_t9k";
            this.T99Custom_t9k.LabelWidthFactor = 0.5;
            this.T99Custom_t9k.Name = "T99Custom_t9k";
            this.T99Custom_t9k.NavigatorStream = 1;
            this.T99Custom_t9k.Value = Convert.ToInt16("0");
            //
            //usrctlAPCOAnalog9400
            //
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.fldCPNav);
            this.Name = "usrctlAPCOAnalog9400";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldCPNav, 0);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fldFrame7.ResumeLayout(false);
            this.fldFrame6.ResumeLayout(false);
            this.fldFrame5.ResumeLayout(false);
            this.TabPage10.ResumeLayout(false);
            this.fraSignallingProcessing.ResumeLayout(false);
            this.fraToneBlanking.ResumeLayout(false);
            this.fraCallFeatures.ResumeLayout(false);
            this.fraRMR.ResumeLayout(false);
            this.frmAutoAckRec.ResumeLayout(false);
            this.frmFeatures.ResumeLayout(false);
            this.TabPage11.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraSignalling.ResumeLayout(false);
            this.fldFrame21.ResumeLayout(false);
            this.fraSettings.ResumeLayout(false);
            this.fraPTTRelease.ResumeLayout(false);
            this.fraPTTPress.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.fldFrameCallDialing.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.TabPage4.ResumeLayout(false);
            this.fldFrameEncode.ResumeLayout(false);
            this.fldFrameDecode.ResumeLayout(false);
            this.fraRadioInhibitSettings.ResumeLayout(false);
            this.TabPage5.ResumeLayout(false);
            this.TabControl2.ResumeLayout(false);
            this.TabPage6.ResumeLayout(false);
            this.fldFrame11.ResumeLayout(false);
            this.fldFrame12.ResumeLayout(false);
            this.fldFrame13.ResumeLayout(false);
            this.fldFrame14.ResumeLayout(false);
            this.fldFrame15.ResumeLayout(false);
            this.fldFrame3.ResumeLayout(false);
            this.fldFrame4.ResumeLayout(false);
            this.fldFrame8.ResumeLayout(false);
            this.fldFrame9.ResumeLayout(false);
            this.fldFrame10.ResumeLayout(false);
            this.TabPage7.ResumeLayout(false);
            this.fldFrame27.ResumeLayout(false);
            this.fldFrame28.ResumeLayout(false);
            this.fldFrame29.ResumeLayout(false);
            this.fldFrame30.ResumeLayout(false);
            this.fldFrame31.ResumeLayout(false);
            this.fldFrame22.ResumeLayout(false);
            this.fldFrame23.ResumeLayout(false);
            this.fldFrame24.ResumeLayout(false);
            this.fldFrame25.ResumeLayout(false);
            this.fldFrame26.ResumeLayout(false);
            this.TabPage8.ResumeLayout(false);
            this.fldFrame37.ResumeLayout(false);
            this.fldFrame38.ResumeLayout(false);
            this.fldFrame39.ResumeLayout(false);
            this.fldFrame40.ResumeLayout(false);
            this.fldFrame41.ResumeLayout(false);
            this.fldFrame32.ResumeLayout(false);
            this.fldFrame33.ResumeLayout(false);
            this.fldFrame34.ResumeLayout(false);
            this.fldFrame35.ResumeLayout(false);
            this.fldFrame36.ResumeLayout(false);
            this.TabPage9.ResumeLayout(false);
            this.fldFrame47.ResumeLayout(false);
            this.fldFrame48.ResumeLayout(false);
            this.fldFrame49.ResumeLayout(false);
            this.fldFrame50.ResumeLayout(false);
            this.fldFrame51.ResumeLayout(false);
            this.fldFrame42.ResumeLayout(false);
            this.fldFrame43.ResumeLayout(false);
            this.fldFrame44.ResumeLayout(false);
            this.fldFrame45.ResumeLayout(false);
            this.fldFrame46.ResumeLayout(false);
            this.fldFrame16.ResumeLayout(false);
            this.fldFrame20.ResumeLayout(false);
            this.fldFrame19.ResumeLayout(false);
            this.fldFrame18.ResumeLayout(false);
            this.fldFrame17.ResumeLayout(false);
            this.ResumeLayout(false);

        }
	}
}
