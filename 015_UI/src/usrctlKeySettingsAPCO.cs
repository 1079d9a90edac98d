using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The APCO portable key settings page, whose form validation checks the flexible scan keys; its fields are those
    /// of the tri-mode key settings page that the tri-mode tier validates as this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlKeySettingsAPCO : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlKeySettingsAPCO()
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
        private fldTextField DSDBM_CANCEL_CALL_KEY_HOLD_TIME;
        private fldTextField DSDBM_DURESS_KEY_HOLD_TIME;
        private fldTextField DSDBM_EMERGENCY_KEY_HOLD_TIME;
        private fldCheckboxField DSDBM_KEYPAD_LOCK_RSK;
        private fldIdTrackerField FK1Parameter1;
        private fldIdTrackerField FK2Parameter1;
        private fldIdTrackerField FK4Parameter1;
        private fldIdTrackerField FK3Parameter1;
        private fldIdTrackerField FK6Parameter1;
        private fldIdTrackerField FK5Parameter1;
        private fldComboField DSDBM_CONV_QUICK_ACCESS_MENU;
        private fldComboField DSDBM_CONV_LSK_ACCESS_MENU;
        private fldIdTrackerField FK1Parameter2;
        private fldIdTrackerField FK2Parameter2;
        private fldIdTrackerField FK3Parameter2;
        private fldIdTrackerField FK4Parameter2;
        private fldIdTrackerField FK5Parameter2;
        private fldIdTrackerField FK6Parameter2;
        private fldComboField FunctionKey6;
        private fldComboField FunctionKey4;
        private fldComboField FunctionKey5;
        private fldComboField FunctionKey3;
        private fldComboField FunctionKey1;
        private fldComboField FunctionKey2;
        private fldTextField DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1;
        private fldCheckboxField DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1;
        private fldFrame fraFunctionKey;
        private TabPage TabPage1;
        private fldCheckboxField DSDBM_3WAY_SWITCH_ENABLED_STATE_A;
        private fldCheckboxField DSDBM_3WAY_SWITCH_ENABLED_STATE_B;
        private fldCheckboxField DSDBM_3WAY_SWITCH_ENABLED_STATE_C;
        private fldIdTrackerField DSDBM_3WAY_SCANNING_ZONEID;
        private fldIdTrackerField DSDBM_3WAY_SCANNING_GROUP_NUMBER;
        private fldComboField DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT;
        private fldComboField DSDBM_3WAY_SELECTOR_OPERATION;
        private fldComboField DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
        private fldIdTrackerField DSDBM_3WAY_SWITCH_VALUE_B;
        private fldIdTrackerField DSDBM_3WAY_SWITCH_VALUE_C;
        private fldIdTrackerField DSDBM_3WAY_SWITCH_VALUE_A;
        private fldComboField DSDBM_16WAY_SELECTOR_OPERATION;
        private fldComboField DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
        private fldFrame fraWay;
        private TabPage TabPage2;
        private fldCheckboxField DSDBM_3WAY_KEYTYPE;
        private fldCheckboxField DSDBM_16WAY_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY1_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY2_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY3_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY4_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY5_KEYTYPE;
        private fldCheckboxField DSDBM_FUNCTIONKEY6_KEYTYPE;
        private fldCheckboxField DSDBM_NUMERIC_KEYTYPE;
        private fldCheckboxField DSDBM_EXT_PTT_KEYTYPE;
        private fldCheckboxField DSDBM_PTT_KEYTYPE;
        private fldCheckboxField DSDBM_MENU_KEYTYPE;
        private fldFrame fraKeytype;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME = new fldTextField();
            this.DSDBM_DURESS_KEY_HOLD_TIME = new fldTextField();
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME = new fldTextField();
            this.DSDBM_KEYPAD_LOCK_RSK = new fldCheckboxField();
            this.FK1Parameter1 = new fldIdTrackerField();
            this.FK2Parameter1 = new fldIdTrackerField();
            this.FK4Parameter1 = new fldIdTrackerField();
            this.FK3Parameter1 = new fldIdTrackerField();
            this.FK6Parameter1 = new fldIdTrackerField();
            this.FK5Parameter1 = new fldIdTrackerField();
            this.DSDBM_CONV_QUICK_ACCESS_MENU = new fldComboField();
            this.DSDBM_CONV_LSK_ACCESS_MENU = new fldComboField();
            this.FK1Parameter2 = new fldIdTrackerField();
            this.FK2Parameter2 = new fldIdTrackerField();
            this.FK3Parameter2 = new fldIdTrackerField();
            this.FK4Parameter2 = new fldIdTrackerField();
            this.FK5Parameter2 = new fldIdTrackerField();
            this.FK6Parameter2 = new fldIdTrackerField();
            this.FunctionKey6 = new fldComboField();
            this.FunctionKey4 = new fldComboField();
            this.FunctionKey5 = new fldComboField();
            this.FunctionKey3 = new fldComboField();
            this.FunctionKey1 = new fldComboField();
            this.FunctionKey2 = new fldComboField();
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1 = new fldTextField();
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1 = new fldCheckboxField();
            this.fraFunctionKey = new fldFrame();
            this.TabPage1 = new TabPage();
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A = new fldCheckboxField();
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B = new fldCheckboxField();
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C = new fldCheckboxField();
            this.DSDBM_3WAY_SCANNING_ZONEID = new fldIdTrackerField();
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER = new fldIdTrackerField();
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT = new fldComboField();
            this.DSDBM_3WAY_SELECTOR_OPERATION = new fldComboField();
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL = new fldComboField();
            this.DSDBM_3WAY_SWITCH_VALUE_B = new fldIdTrackerField();
            this.DSDBM_3WAY_SWITCH_VALUE_C = new fldIdTrackerField();
            this.DSDBM_3WAY_SWITCH_VALUE_A = new fldIdTrackerField();
            this.DSDBM_16WAY_SELECTOR_OPERATION = new fldComboField();
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL = new fldComboField();
            this.fraWay = new fldFrame();
            this.TabPage2 = new TabPage();
            this.DSDBM_3WAY_KEYTYPE = new fldCheckboxField();
            this.DSDBM_16WAY_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY1_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY2_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY3_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY4_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY5_KEYTYPE = new fldCheckboxField();
            this.DSDBM_FUNCTIONKEY6_KEYTYPE = new fldCheckboxField();
            this.DSDBM_NUMERIC_KEYTYPE = new fldCheckboxField();
            this.DSDBM_EXT_PTT_KEYTYPE = new fldCheckboxField();
            this.DSDBM_PTT_KEYTYPE = new fldCheckboxField();
            this.DSDBM_MENU_KEYTYPE = new fldCheckboxField();
            this.fraKeytype = new fldFrame();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraFunctionKey.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraWay.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraKeytype.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_CANCEL_CALL_KEY_HOLD_TIME
            // 
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Caption = "Cancel call key HOLD time";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ID = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Name = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME";
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_DURESS_KEY_HOLD_TIME
            // 
            this.DSDBM_DURESS_KEY_HOLD_TIME.Caption = "Duress key HOLD time";
            this.DSDBM_DURESS_KEY_HOLD_TIME.ID = "DSDBM_DURESS_KEY_HOLD_TIME";
            this.DSDBM_DURESS_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_DURESS_KEY_HOLD_TIME.Name = "DSDBM_DURESS_KEY_HOLD_TIME";
            this.DSDBM_DURESS_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_DURESS_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_DURESS_KEY_HOLD_TIME.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_EMERGENCY_KEY_HOLD_TIME
            // 
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Caption = "Emergency key HOLD time";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.ID = "DSDBM_EMERGENCY_KEY_HOLD_TIME";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.LabelWidthFactor = 0.6;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Name = "DSDBM_EMERGENCY_KEY_HOLD_TIME";
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.NavigatorStream = 0;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.ReadOnly = false;
            this.DSDBM_EMERGENCY_KEY_HOLD_TIME.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_KEYPAD_LOCK_RSK
            // 
            this.DSDBM_KEYPAD_LOCK_RSK.Caption = "Keypad lock RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.ID = "DSDBM_KEYPAD_LOCK_RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.LabelWidthFactor = 0.6;
            this.DSDBM_KEYPAD_LOCK_RSK.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_KEYPAD_LOCK_RSK.Name = "DSDBM_KEYPAD_LOCK_RSK";
            this.DSDBM_KEYPAD_LOCK_RSK.NavigatorStream = 0;
            this.DSDBM_KEYPAD_LOCK_RSK.Size = new System.Drawing.Size(390, 24);
            // 
            // FK1Parameter1
            // 
            this.FK1Parameter1.Caption = "FK1 parameter1";
            this.FK1Parameter1.ID = "FK1Parameter1";
            this.FK1Parameter1.LabelWidthFactor = 0.6;
            this.FK1Parameter1.Location = new System.Drawing.Point(8, 122);
            this.FK1Parameter1.Name = "FK1Parameter1";
            this.FK1Parameter1.NavigatorStream = 0;
            this.FK1Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // FK2Parameter1
            // 
            this.FK2Parameter1.Caption = "FK2 parameter1";
            this.FK2Parameter1.ID = "FK2Parameter1";
            this.FK2Parameter1.LabelWidthFactor = 0.6;
            this.FK2Parameter1.Location = new System.Drawing.Point(8, 148);
            this.FK2Parameter1.Name = "FK2Parameter1";
            this.FK2Parameter1.NavigatorStream = 0;
            this.FK2Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // FK4Parameter1
            // 
            this.FK4Parameter1.Caption = "FK4 parameter1";
            this.FK4Parameter1.ID = "FK4Parameter1";
            this.FK4Parameter1.LabelWidthFactor = 0.6;
            this.FK4Parameter1.Location = new System.Drawing.Point(8, 174);
            this.FK4Parameter1.Name = "FK4Parameter1";
            this.FK4Parameter1.NavigatorStream = 0;
            this.FK4Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // FK3Parameter1
            // 
            this.FK3Parameter1.Caption = "FK3 parameter1";
            this.FK3Parameter1.ID = "FK3Parameter1";
            this.FK3Parameter1.LabelWidthFactor = 0.6;
            this.FK3Parameter1.Location = new System.Drawing.Point(8, 200);
            this.FK3Parameter1.Name = "FK3Parameter1";
            this.FK3Parameter1.NavigatorStream = 0;
            this.FK3Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // FK6Parameter1
            // 
            this.FK6Parameter1.Caption = "FK6 parameter1";
            this.FK6Parameter1.ID = "FK6Parameter1";
            this.FK6Parameter1.LabelWidthFactor = 0.6;
            this.FK6Parameter1.Location = new System.Drawing.Point(8, 226);
            this.FK6Parameter1.Name = "FK6Parameter1";
            this.FK6Parameter1.NavigatorStream = 0;
            this.FK6Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // FK5Parameter1
            // 
            this.FK5Parameter1.Caption = "FK5 parameter1";
            this.FK5Parameter1.ID = "FK5Parameter1";
            this.FK5Parameter1.LabelWidthFactor = 0.6;
            this.FK5Parameter1.Location = new System.Drawing.Point(8, 252);
            this.FK5Parameter1.Name = "FK5Parameter1";
            this.FK5Parameter1.NavigatorStream = 0;
            this.FK5Parameter1.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CONV_QUICK_ACCESS_MENU
            // 
            this.DSDBM_CONV_QUICK_ACCESS_MENU.Caption = "CONV quick access menu";
            this.DSDBM_CONV_QUICK_ACCESS_MENU.ID = "DSDBM_CONV_QUICK_ACCESS_MENU";
            this.DSDBM_CONV_QUICK_ACCESS_MENU.LabelWidthFactor = 0.6;
            this.DSDBM_CONV_QUICK_ACCESS_MENU.Location = new System.Drawing.Point(8, 278);
            this.DSDBM_CONV_QUICK_ACCESS_MENU.Name = "DSDBM_CONV_QUICK_ACCESS_MENU";
            this.DSDBM_CONV_QUICK_ACCESS_MENU.NavigatorStream = 0;
            this.DSDBM_CONV_QUICK_ACCESS_MENU.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CONV_LSK_ACCESS_MENU
            // 
            this.DSDBM_CONV_LSK_ACCESS_MENU.Caption = "CONV LSK access menu";
            this.DSDBM_CONV_LSK_ACCESS_MENU.ID = "DSDBM_CONV_LSK_ACCESS_MENU";
            this.DSDBM_CONV_LSK_ACCESS_MENU.LabelWidthFactor = 0.6;
            this.DSDBM_CONV_LSK_ACCESS_MENU.Location = new System.Drawing.Point(8, 304);
            this.DSDBM_CONV_LSK_ACCESS_MENU.Name = "DSDBM_CONV_LSK_ACCESS_MENU";
            this.DSDBM_CONV_LSK_ACCESS_MENU.NavigatorStream = 0;
            this.DSDBM_CONV_LSK_ACCESS_MENU.Size = new System.Drawing.Size(390, 24);
            // 
            // FK1Parameter2
            // 
            this.FK1Parameter2.Caption = "FK1 parameter2";
            this.FK1Parameter2.ID = "FK1Parameter2";
            this.FK1Parameter2.LabelWidthFactor = 0.6;
            this.FK1Parameter2.Location = new System.Drawing.Point(8, 330);
            this.FK1Parameter2.Name = "FK1Parameter2";
            this.FK1Parameter2.NavigatorStream = 0;
            this.FK1Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FK2Parameter2
            // 
            this.FK2Parameter2.Caption = "FK2 parameter2";
            this.FK2Parameter2.ID = "FK2Parameter2";
            this.FK2Parameter2.LabelWidthFactor = 0.6;
            this.FK2Parameter2.Location = new System.Drawing.Point(410, 18);
            this.FK2Parameter2.Name = "FK2Parameter2";
            this.FK2Parameter2.NavigatorStream = 0;
            this.FK2Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FK3Parameter2
            // 
            this.FK3Parameter2.Caption = "FK3 parameter2";
            this.FK3Parameter2.ID = "FK3Parameter2";
            this.FK3Parameter2.LabelWidthFactor = 0.6;
            this.FK3Parameter2.Location = new System.Drawing.Point(410, 44);
            this.FK3Parameter2.Name = "FK3Parameter2";
            this.FK3Parameter2.NavigatorStream = 0;
            this.FK3Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FK4Parameter2
            // 
            this.FK4Parameter2.Caption = "FK4 parameter2";
            this.FK4Parameter2.ID = "FK4Parameter2";
            this.FK4Parameter2.LabelWidthFactor = 0.6;
            this.FK4Parameter2.Location = new System.Drawing.Point(410, 70);
            this.FK4Parameter2.Name = "FK4Parameter2";
            this.FK4Parameter2.NavigatorStream = 0;
            this.FK4Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FK5Parameter2
            // 
            this.FK5Parameter2.Caption = "FK5 parameter2";
            this.FK5Parameter2.ID = "FK5Parameter2";
            this.FK5Parameter2.LabelWidthFactor = 0.6;
            this.FK5Parameter2.Location = new System.Drawing.Point(410, 96);
            this.FK5Parameter2.Name = "FK5Parameter2";
            this.FK5Parameter2.NavigatorStream = 0;
            this.FK5Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FK6Parameter2
            // 
            this.FK6Parameter2.Caption = "FK6 parameter2";
            this.FK6Parameter2.ID = "FK6Parameter2";
            this.FK6Parameter2.LabelWidthFactor = 0.6;
            this.FK6Parameter2.Location = new System.Drawing.Point(410, 122);
            this.FK6Parameter2.Name = "FK6Parameter2";
            this.FK6Parameter2.NavigatorStream = 0;
            this.FK6Parameter2.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey6
            // 
            this.FunctionKey6.Caption = "Function key6";
            this.FunctionKey6.ID = "FunctionKey6";
            this.FunctionKey6.LabelWidthFactor = 0.6;
            this.FunctionKey6.Location = new System.Drawing.Point(410, 148);
            this.FunctionKey6.Name = "FunctionKey6";
            this.FunctionKey6.NavigatorStream = 0;
            this.FunctionKey6.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey4
            // 
            this.FunctionKey4.Caption = "Function key4";
            this.FunctionKey4.ID = "FunctionKey4";
            this.FunctionKey4.LabelWidthFactor = 0.6;
            this.FunctionKey4.Location = new System.Drawing.Point(410, 174);
            this.FunctionKey4.Name = "FunctionKey4";
            this.FunctionKey4.NavigatorStream = 0;
            this.FunctionKey4.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey5
            // 
            this.FunctionKey5.Caption = "Function key5";
            this.FunctionKey5.ID = "FunctionKey5";
            this.FunctionKey5.LabelWidthFactor = 0.6;
            this.FunctionKey5.Location = new System.Drawing.Point(410, 200);
            this.FunctionKey5.Name = "FunctionKey5";
            this.FunctionKey5.NavigatorStream = 0;
            this.FunctionKey5.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey3
            // 
            this.FunctionKey3.Caption = "Function key3";
            this.FunctionKey3.ID = "FunctionKey3";
            this.FunctionKey3.LabelWidthFactor = 0.6;
            this.FunctionKey3.Location = new System.Drawing.Point(410, 226);
            this.FunctionKey3.Name = "FunctionKey3";
            this.FunctionKey3.NavigatorStream = 0;
            this.FunctionKey3.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey1
            // 
            this.FunctionKey1.Caption = "Function key1";
            this.FunctionKey1.ID = "FunctionKey1";
            this.FunctionKey1.LabelWidthFactor = 0.6;
            this.FunctionKey1.Location = new System.Drawing.Point(410, 252);
            this.FunctionKey1.Name = "FunctionKey1";
            this.FunctionKey1.NavigatorStream = 0;
            this.FunctionKey1.Size = new System.Drawing.Size(390, 24);
            // 
            // FunctionKey2
            // 
            this.FunctionKey2.Caption = "Function key2";
            this.FunctionKey2.ID = "FunctionKey2";
            this.FunctionKey2.LabelWidthFactor = 0.6;
            this.FunctionKey2.Location = new System.Drawing.Point(410, 278);
            this.FunctionKey2.Name = "FunctionKey2";
            this.FunctionKey2.NavigatorStream = 0;
            this.FunctionKey2.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1
            // 
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Caption = "Virtual FN key custom keypress duration 1";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.6;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Location = new System.Drawing.Point(410, 304);
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ReadOnly = false;
            this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1
            // 
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Caption = "Virtual FN key enable custom keypress duration 1";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.6;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Location = new System.Drawing.Point(410, 330);
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1";
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0;
            this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Size = new System.Drawing.Size(390, 24);
            // 
            // fraFunctionKey
            // 
            this.fraFunctionKey.Controls.Add(this.DSDBM_CANCEL_CALL_KEY_HOLD_TIME);
            this.fraFunctionKey.Controls.Add(this.DSDBM_DURESS_KEY_HOLD_TIME);
            this.fraFunctionKey.Controls.Add(this.DSDBM_EMERGENCY_KEY_HOLD_TIME);
            this.fraFunctionKey.Controls.Add(this.DSDBM_KEYPAD_LOCK_RSK);
            this.fraFunctionKey.Controls.Add(this.FK1Parameter1);
            this.fraFunctionKey.Controls.Add(this.FK2Parameter1);
            this.fraFunctionKey.Controls.Add(this.FK4Parameter1);
            this.fraFunctionKey.Controls.Add(this.FK3Parameter1);
            this.fraFunctionKey.Controls.Add(this.FK6Parameter1);
            this.fraFunctionKey.Controls.Add(this.FK5Parameter1);
            this.fraFunctionKey.Controls.Add(this.DSDBM_CONV_QUICK_ACCESS_MENU);
            this.fraFunctionKey.Controls.Add(this.DSDBM_CONV_LSK_ACCESS_MENU);
            this.fraFunctionKey.Controls.Add(this.FK1Parameter2);
            this.fraFunctionKey.Controls.Add(this.FK2Parameter2);
            this.fraFunctionKey.Controls.Add(this.FK3Parameter2);
            this.fraFunctionKey.Controls.Add(this.FK4Parameter2);
            this.fraFunctionKey.Controls.Add(this.FK5Parameter2);
            this.fraFunctionKey.Controls.Add(this.FK6Parameter2);
            this.fraFunctionKey.Controls.Add(this.FunctionKey6);
            this.fraFunctionKey.Controls.Add(this.FunctionKey4);
            this.fraFunctionKey.Controls.Add(this.FunctionKey5);
            this.fraFunctionKey.Controls.Add(this.FunctionKey3);
            this.fraFunctionKey.Controls.Add(this.FunctionKey1);
            this.fraFunctionKey.Controls.Add(this.FunctionKey2);
            this.fraFunctionKey.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1);
            this.fraFunctionKey.Controls.Add(this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1);
            this.fraFunctionKey.Location = new System.Drawing.Point(6, 6);
            this.fraFunctionKey.Name = "fraFunctionKey";
            this.fraFunctionKey.Size = new System.Drawing.Size(808, 360);
            this.fraFunctionKey.TabStop = false;
            this.fraFunctionKey.Text = "Function key";
            // 
            // DSDBM_3WAY_SWITCH_ENABLED_STATE_A
            // 
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Caption = "3WAY switch enabled state A";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_A";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_A";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SWITCH_ENABLED_STATE_B
            // 
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Caption = "3WAY switch enabled state B";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_B";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_B";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SWITCH_ENABLED_STATE_C
            // 
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Caption = "3WAY switch enabled state C";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_C";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_C";
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SCANNING_ZONEID
            // 
            this.DSDBM_3WAY_SCANNING_ZONEID.Caption = "3WAY scanning zoneid";
            this.DSDBM_3WAY_SCANNING_ZONEID.ID = "DSDBM_3WAY_SCANNING_ZONEID";
            this.DSDBM_3WAY_SCANNING_ZONEID.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SCANNING_ZONEID.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_3WAY_SCANNING_ZONEID.Name = "DSDBM_3WAY_SCANNING_ZONEID";
            this.DSDBM_3WAY_SCANNING_ZONEID.NavigatorStream = 0;
            this.DSDBM_3WAY_SCANNING_ZONEID.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SCANNING_GROUP_NUMBER
            // 
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Caption = "3WAY scanning group number";
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.ID = "DSDBM_3WAY_SCANNING_GROUP_NUMBER";
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Name = "DSDBM_3WAY_SCANNING_GROUP_NUMBER";
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.NavigatorStream = 0;
            this.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT
            // 
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Caption = "3WAY selector zone assignment";
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.ID = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT";
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Name = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT";
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.NavigatorStream = 0;
            this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SELECTOR_OPERATION
            // 
            this.DSDBM_3WAY_SELECTOR_OPERATION.Caption = "3WAY selector operation";
            this.DSDBM_3WAY_SELECTOR_OPERATION.ID = "DSDBM_3WAY_SELECTOR_OPERATION";
            this.DSDBM_3WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SELECTOR_OPERATION.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_3WAY_SELECTOR_OPERATION.Name = "DSDBM_3WAY_SELECTOR_OPERATION";
            this.DSDBM_3WAY_SELECTOR_OPERATION.NavigatorStream = 0;
            this.DSDBM_3WAY_SELECTOR_OPERATION.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL
            // 
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "3WAY selector assignment virtual";
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0;
            this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SWITCH_VALUE_B
            // 
            this.DSDBM_3WAY_SWITCH_VALUE_B.Caption = "3WAY switch value B";
            this.DSDBM_3WAY_SWITCH_VALUE_B.ID = "DSDBM_3WAY_SWITCH_VALUE_B";
            this.DSDBM_3WAY_SWITCH_VALUE_B.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_VALUE_B.Location = new System.Drawing.Point(8, 226);
            this.DSDBM_3WAY_SWITCH_VALUE_B.Name = "DSDBM_3WAY_SWITCH_VALUE_B";
            this.DSDBM_3WAY_SWITCH_VALUE_B.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_VALUE_B.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SWITCH_VALUE_C
            // 
            this.DSDBM_3WAY_SWITCH_VALUE_C.Caption = "3WAY switch value C";
            this.DSDBM_3WAY_SWITCH_VALUE_C.ID = "DSDBM_3WAY_SWITCH_VALUE_C";
            this.DSDBM_3WAY_SWITCH_VALUE_C.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_VALUE_C.Location = new System.Drawing.Point(8, 252);
            this.DSDBM_3WAY_SWITCH_VALUE_C.Name = "DSDBM_3WAY_SWITCH_VALUE_C";
            this.DSDBM_3WAY_SWITCH_VALUE_C.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_VALUE_C.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_3WAY_SWITCH_VALUE_A
            // 
            this.DSDBM_3WAY_SWITCH_VALUE_A.Caption = "3WAY switch value A";
            this.DSDBM_3WAY_SWITCH_VALUE_A.ID = "DSDBM_3WAY_SWITCH_VALUE_A";
            this.DSDBM_3WAY_SWITCH_VALUE_A.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_SWITCH_VALUE_A.Location = new System.Drawing.Point(8, 278);
            this.DSDBM_3WAY_SWITCH_VALUE_A.Name = "DSDBM_3WAY_SWITCH_VALUE_A";
            this.DSDBM_3WAY_SWITCH_VALUE_A.NavigatorStream = 0;
            this.DSDBM_3WAY_SWITCH_VALUE_A.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_16WAY_SELECTOR_OPERATION
            // 
            this.DSDBM_16WAY_SELECTOR_OPERATION.Caption = "16way selector operation";
            this.DSDBM_16WAY_SELECTOR_OPERATION.ID = "DSDBM_16WAY_SELECTOR_OPERATION";
            this.DSDBM_16WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.6;
            this.DSDBM_16WAY_SELECTOR_OPERATION.Location = new System.Drawing.Point(8, 304);
            this.DSDBM_16WAY_SELECTOR_OPERATION.Name = "DSDBM_16WAY_SELECTOR_OPERATION";
            this.DSDBM_16WAY_SELECTOR_OPERATION.NavigatorStream = 0;
            this.DSDBM_16WAY_SELECTOR_OPERATION.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL
            // 
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "16way selector assignment virtual";
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.6;
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Location = new System.Drawing.Point(8, 330);
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0;
            this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Size = new System.Drawing.Size(390, 24);
            // 
            // fraWay
            // 
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_ENABLED_STATE_A);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_ENABLED_STATE_B);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_ENABLED_STATE_C);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SCANNING_ZONEID);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SCANNING_GROUP_NUMBER);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SELECTOR_OPERATION);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_VALUE_B);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_VALUE_C);
            this.fraWay.Controls.Add(this.DSDBM_3WAY_SWITCH_VALUE_A);
            this.fraWay.Controls.Add(this.DSDBM_16WAY_SELECTOR_OPERATION);
            this.fraWay.Controls.Add(this.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL);
            this.fraWay.Location = new System.Drawing.Point(6, 6);
            this.fraWay.Name = "fraWay";
            this.fraWay.Size = new System.Drawing.Size(406, 360);
            this.fraWay.TabStop = false;
            this.fraWay.Text = "Way";
            // 
            // DSDBM_3WAY_KEYTYPE
            // 
            this.DSDBM_3WAY_KEYTYPE.Caption = "3WAY keytype";
            this.DSDBM_3WAY_KEYTYPE.ID = "DSDBM_3WAY_KEYTYPE";
            this.DSDBM_3WAY_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_3WAY_KEYTYPE.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_3WAY_KEYTYPE.Name = "DSDBM_3WAY_KEYTYPE";
            this.DSDBM_3WAY_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_3WAY_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_16WAY_KEYTYPE
            // 
            this.DSDBM_16WAY_KEYTYPE.Caption = "16way keytype";
            this.DSDBM_16WAY_KEYTYPE.ID = "DSDBM_16WAY_KEYTYPE";
            this.DSDBM_16WAY_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_16WAY_KEYTYPE.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_16WAY_KEYTYPE.Name = "DSDBM_16WAY_KEYTYPE";
            this.DSDBM_16WAY_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_16WAY_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY1_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Caption = "Functionkey1 keytype";
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.ID = "DSDBM_FUNCTIONKEY1_KEYTYPE";
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Name = "DSDBM_FUNCTIONKEY1_KEYTYPE";
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY2_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Caption = "Functionkey2 keytype";
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.ID = "DSDBM_FUNCTIONKEY2_KEYTYPE";
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Name = "DSDBM_FUNCTIONKEY2_KEYTYPE";
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY3_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Caption = "Functionkey3 keytype";
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.ID = "DSDBM_FUNCTIONKEY3_KEYTYPE";
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Name = "DSDBM_FUNCTIONKEY3_KEYTYPE";
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY4_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Caption = "Functionkey4 keytype";
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.ID = "DSDBM_FUNCTIONKEY4_KEYTYPE";
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Name = "DSDBM_FUNCTIONKEY4_KEYTYPE";
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY5_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Caption = "Functionkey5 keytype";
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.ID = "DSDBM_FUNCTIONKEY5_KEYTYPE";
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Name = "DSDBM_FUNCTIONKEY5_KEYTYPE";
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_FUNCTIONKEY6_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Caption = "Functionkey6 keytype";
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.ID = "DSDBM_FUNCTIONKEY6_KEYTYPE";
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Name = "DSDBM_FUNCTIONKEY6_KEYTYPE";
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_NUMERIC_KEYTYPE
            // 
            this.DSDBM_NUMERIC_KEYTYPE.Caption = "Numeric keytype";
            this.DSDBM_NUMERIC_KEYTYPE.ID = "DSDBM_NUMERIC_KEYTYPE";
            this.DSDBM_NUMERIC_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_NUMERIC_KEYTYPE.Location = new System.Drawing.Point(8, 226);
            this.DSDBM_NUMERIC_KEYTYPE.Name = "DSDBM_NUMERIC_KEYTYPE";
            this.DSDBM_NUMERIC_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_NUMERIC_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_EXT_PTT_KEYTYPE
            // 
            this.DSDBM_EXT_PTT_KEYTYPE.Caption = "EXT PTT keytype";
            this.DSDBM_EXT_PTT_KEYTYPE.ID = "DSDBM_EXT_PTT_KEYTYPE";
            this.DSDBM_EXT_PTT_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_EXT_PTT_KEYTYPE.Location = new System.Drawing.Point(8, 252);
            this.DSDBM_EXT_PTT_KEYTYPE.Name = "DSDBM_EXT_PTT_KEYTYPE";
            this.DSDBM_EXT_PTT_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_EXT_PTT_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_PTT_KEYTYPE
            // 
            this.DSDBM_PTT_KEYTYPE.Caption = "PTT keytype";
            this.DSDBM_PTT_KEYTYPE.ID = "DSDBM_PTT_KEYTYPE";
            this.DSDBM_PTT_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_PTT_KEYTYPE.Location = new System.Drawing.Point(8, 278);
            this.DSDBM_PTT_KEYTYPE.Name = "DSDBM_PTT_KEYTYPE";
            this.DSDBM_PTT_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_PTT_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MENU_KEYTYPE
            // 
            this.DSDBM_MENU_KEYTYPE.Caption = "Menu keytype";
            this.DSDBM_MENU_KEYTYPE.ID = "DSDBM_MENU_KEYTYPE";
            this.DSDBM_MENU_KEYTYPE.LabelWidthFactor = 0.6;
            this.DSDBM_MENU_KEYTYPE.Location = new System.Drawing.Point(8, 304);
            this.DSDBM_MENU_KEYTYPE.Name = "DSDBM_MENU_KEYTYPE";
            this.DSDBM_MENU_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_MENU_KEYTYPE.Size = new System.Drawing.Size(390, 24);
            // 
            // fraKeytype
            // 
            this.fraKeytype.Controls.Add(this.DSDBM_3WAY_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_16WAY_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY1_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY2_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY3_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY4_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY5_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_FUNCTIONKEY6_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_NUMERIC_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_EXT_PTT_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_PTT_KEYTYPE);
            this.fraKeytype.Controls.Add(this.DSDBM_MENU_KEYTYPE);
            this.fraKeytype.Location = new System.Drawing.Point(6, 6);
            this.fraKeytype.Name = "fraKeytype";
            this.fraKeytype.Size = new System.Drawing.Size(406, 334);
            this.fraKeytype.TabStop = false;
            this.fraKeytype.Text = "Keytype";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraFunctionKey);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 400);
            this.TabPage0.Text = "Function key";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraWay);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 400);
            this.TabPage1.Text = "Way";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraKeytype);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 400);
            this.TabPage2.Text = "Keytype";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Location = new System.Drawing.Point(8, 6);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 430);
            // 
            // usrctlKeySettingsAPCO
            // 
            this.Controls.Add(this.TabControl1);
            this.AutoScroll = true;
            this.Name = "usrctlKeySettingsAPCO";
            this.Size = new System.Drawing.Size(848, 446);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.fraKeytype.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraWay.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraFunctionKey.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
