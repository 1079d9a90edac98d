using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The repeater renaming panel of the portable user interface preferences pages: the custom repeater menu,
    /// soft key and information strings that the tiers copy into the radio's custom string tables.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class PortableRepeaterRenaming : UserControl
    {
        [DebuggerNonUserCode()]
        public PortableRepeaterRenaming()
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
        private fldTextField DSDBM_CUSTOM_REPEATER_LABEL;
        private fldTextField DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL;
        private fldTextField DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL;
        private fldFrame fraRepeaterLabels;
        private fldTextField DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING;
        private fldTextField DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING;
        private fldTextField DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING;
        private fldTextField DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING;
        private fldTextField DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING;
        private fldTextField DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING;
        private fldFrame fraRepeaterInformationStrings;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_CUSTOM_REPEATER_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL = new fldTextField();
            this.fraRepeaterLabels = new fldFrame();
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING = new fldTextField();
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING = new fldTextField();
            this.fraRepeaterInformationStrings = new fldFrame();
            this.fraRepeaterLabels.SuspendLayout();
            this.fraRepeaterInformationStrings.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_CUSTOM_REPEATER_LABEL
            // 
            this.DSDBM_CUSTOM_REPEATER_LABEL.Caption = "Custom repeater label";
            this.DSDBM_CUSTOM_REPEATER_LABEL.ID = "DSDBM_CUSTOM_REPEATER_LABEL";
            this.DSDBM_CUSTOM_REPEATER_LABEL.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_LABEL.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_CUSTOM_REPEATER_LABEL.Name = "DSDBM_CUSTOM_REPEATER_LABEL";
            this.DSDBM_CUSTOM_REPEATER_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_LABEL.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_LABEL.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL
            // 
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.Caption = "Custom repeater toggle menu label";
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.ID = "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL";
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.Name = "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL";
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL
            // 
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.Caption = "Custom repeater soft key label";
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.ID = "DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL";
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.Name = "DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL";
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.Size = new System.Drawing.Size(390, 24);
            // 
            // fraRepeaterLabels
            // 
            this.fraRepeaterLabels.Controls.Add(this.DSDBM_CUSTOM_REPEATER_LABEL);
            this.fraRepeaterLabels.Controls.Add(this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL);
            this.fraRepeaterLabels.Controls.Add(this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL);
            this.fraRepeaterLabels.Location = new System.Drawing.Point(8, 6);
            this.fraRepeaterLabels.Name = "fraRepeaterLabels";
            this.fraRepeaterLabels.Size = new System.Drawing.Size(406, 100);
            this.fraRepeaterLabels.TabStop = false;
            this.fraRepeaterLabels.Text = "Repeater labels";
            // 
            // DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.Caption = "Custom repeater activated info string";
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.Caption = "Custom repeater deactivated info string";
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.Caption = "Custom repeater only info string";
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.Caption = "Custom repeater denied info string";
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.Caption = "Custom repeater detected info string";
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING
            // 
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.Caption = "Custom repeater standby info string";
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.ID = "DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.LabelWidthFactor = 0.6;
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.Name = "DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING";
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.NavigatorStream = 0;
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.ReadOnly = false;
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.Size = new System.Drawing.Size(390, 24);
            // 
            // fraRepeaterInformationStrings
            // 
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING);
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING);
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING);
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING);
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING);
            this.fraRepeaterInformationStrings.Controls.Add(this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING);
            this.fraRepeaterInformationStrings.Location = new System.Drawing.Point(8, 114);
            this.fraRepeaterInformationStrings.Name = "fraRepeaterInformationStrings";
            this.fraRepeaterInformationStrings.Size = new System.Drawing.Size(406, 178);
            this.fraRepeaterInformationStrings.TabStop = false;
            this.fraRepeaterInformationStrings.Text = "Repeater information strings";
            // 
            // PortableRepeaterRenaming
            // 
            this.Controls.Add(this.fraRepeaterLabels);
            this.Controls.Add(this.fraRepeaterInformationStrings);
            this.Name = "PortableRepeaterRenaming";
            this.Size = new System.Drawing.Size(848, 300);
            this.fraRepeaterInformationStrings.ResumeLayout(false);
            this.fraRepeaterLabels.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
