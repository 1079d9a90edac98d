namespace UI {
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Windows.Forms;
    using Microsoft.VisualBasic;

    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal partial class usrctlDmrEncryptionKeys : XPAUserControlBase
    {

        //Control overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null) {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private System.ComponentModel.IContainer components;

        //Do not modify it using the code editor.
        [System.Diagnostics.CodeAnalysis.SuppressMessage(
            "Microsoft.Performance",
            "CA1811:AvoidUncalledPrivateCode"
        )]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDmrEncryptionKeys));
            this._encryptionKeyNavigator = new fldPageNavigator();
            this._keysFrame = new fldFrame();
            this.DSDBM_DMR_CRYPTO_KEY_ID = new fldTextField();
            this.DSDBM_DMR_CRYPTO_KEY_TYPE = new fldComboField();
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL = new UI.EncryptionKeyField();
            this.DSDBM_DMR_CRYPTO_STATE = new fldTextField();
            this._generateButton = new fldTrigger();
            this._keysFrame.SuspendLayout();
            this.SuspendLayout();
            //
            //_encryptionKeyNavigator
            //
            resources.ApplyResources(this._encryptionKeyNavigator, "_encryptionKeyNavigator");
            this._encryptionKeyNavigator.BackColor = System.Drawing.SystemColors.Control;
            this._encryptionKeyNavigator.ButtonAdd = true;
            this._encryptionKeyNavigator.ButtonDelete = true;
            this._encryptionKeyNavigator.ButtonRepeat = false;
            this._encryptionKeyNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            this._encryptionKeyNavigator.GridID = "DmrEncryptionKeys";
            this._encryptionKeyNavigator.GuideUIID = "DSDBM_DMR_CRYPTO_KEY_ID";
            this._encryptionKeyNavigator.Name = "_encryptionKeyNavigator";
            this._encryptionKeyNavigator.NavigatorStream = 1;
            this._encryptionKeyNavigator.PositionStorageUIID = "DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD";
            //
            //_keysFrame
            //
            resources.ApplyResources(this._keysFrame, "_keysFrame");
            this._keysFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_STATE);
            this._keysFrame.Controls.Add(this._generateButton);
            this._keysFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL);
            this._keysFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_KEY_ID);
            this._keysFrame.Controls.Add(this.DSDBM_DMR_CRYPTO_KEY_TYPE);
            this._keysFrame.Name = "_keysFrame";
            this._keysFrame.TabStop = false;
            //
            //DSDBM_DMR_CRYPTO_KEY_ID
            //
            this.DSDBM_DMR_CRYPTO_KEY_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_KEY_ID.Caption = "DSDBM_DMR_CRYPTO_KEY_ID";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_KEY_ID, "DSDBM_DMR_CRYPTO_KEY_ID");
            this.DSDBM_DMR_CRYPTO_KEY_ID.ID = "DSDBM_DMR_CRYPTO_KEY_ID";
            this.DSDBM_DMR_CRYPTO_KEY_ID.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_KEY_ID.Name = "DSDBM_DMR_CRYPTO_KEY_ID";
            this.DSDBM_DMR_CRYPTO_KEY_ID.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_KEY_ID.ReadOnly = false;
            //
            //DSDBM_DMR_CRYPTO_KEY_TYPE
            //
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.AllowDrop = true;
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.Caption = "DSDBM_DMR_CRYPTO_KEY_TYPE";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_KEY_TYPE, "DSDBM_DMR_CRYPTO_KEY_TYPE");
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.ID = "DSDBM_DMR_CRYPTO_KEY_TYPE";
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.Name = "DSDBM_DMR_CRYPTO_KEY_TYPE";
            this.DSDBM_DMR_CRYPTO_KEY_TYPE.NavigatorStream = 1;
            //
            //DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL
            //
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.Caption = "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL";
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL, "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL");
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.ID = "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL";
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.Name = "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL";
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL.ReadOnly = false;
            //
            //DSDBM_DMR_CRYPTO_STATE
            //
            this.DSDBM_DMR_CRYPTO_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DMR_CRYPTO_STATE.Caption = "DSDBM_DMR_CRYPTO_STATE";
            this.DSDBM_DMR_CRYPTO_STATE.DisplayEnumString = true;
            resources.ApplyResources(this.DSDBM_DMR_CRYPTO_STATE, "DSDBM_DMR_CRYPTO_STATE");
            this.DSDBM_DMR_CRYPTO_STATE.ID = "DSDBM_DMR_CRYPTO_STATE";
            this.DSDBM_DMR_CRYPTO_STATE.LabelWidthFactor = 0.63;
            this.DSDBM_DMR_CRYPTO_STATE.Name = "DSDBM_DMR_CRYPTO_STATE";
            this.DSDBM_DMR_CRYPTO_STATE.NavigatorStream = 1;
            this.DSDBM_DMR_CRYPTO_STATE.ReadOnly = true;
            //
            //_generateButton
            //
            resources.ApplyResources(this._generateButton, "_generateButton");
            this._generateButton.ID = "GenerateDmrEncryptionKeyButton";
            this._generateButton.Name = "_generateButton";
            this._generateButton.NavigatorStream = 1;
            this._generateButton.ButtonClick += new System.EventHandler<System.EventArgs>(this._generateButton_Click);
            //
            //usrctlDmrEncryptionKeys
            //
            this.Controls.Add(this._keysFrame);
            this.Controls.Add(this._encryptionKeyNavigator);
            this.Name = "usrctlDmrEncryptionKeys";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this._encryptionKeyNavigator, 0);
            this.Controls.SetChildIndex(this._keysFrame, 0);
            this._keysFrame.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private fldPageNavigator _encryptionKeyNavigator;
        internal fldFrame _keysFrame;
        private fldTextField DSDBM_DMR_CRYPTO_STATE;
        private fldTrigger _generateButton;
        private EncryptionKeyField DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL;
        private fldTextField DSDBM_DMR_CRYPTO_KEY_ID;
        private fldComboField DSDBM_DMR_CRYPTO_KEY_TYPE;
    }
}
