using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using System.Reflection;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class frmSubForm : System.Windows.Forms.Form
    {
        private Func<bool> _confirmAction;
        private System.ComponentModel.IContainer components;

        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSubForm));
            this.cmdCancel = new System.Windows.Forms.Button();
            this.OKButton = new System.Windows.Forms.Button();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this._deleteButton = new System.Windows.Forms.Button();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
			// 
            // cmdCancel
			// 
            this.cmdCancel.BackColor = System.Drawing.SystemColors.Control;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            resources.ApplyResources(this.cmdCancel, "cmdCancel");
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.UseVisualStyleBackColor = true;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			// 
            // OKButton
			// 
            this.OKButton.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.OKButton, "OKButton");
            this.OKButton.Name = "OKButton";
            this.OKButton.UseVisualStyleBackColor = true;
            this.OKButton.Click += new System.EventHandler(this.OKButton_Click);
			// 
			// TableLayoutPanel1
			// 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this._deleteButton, 3, 1);
            this.TableLayoutPanel1.Controls.Add(this.cmdCancel, 2, 1);
            this.TableLayoutPanel1.Controls.Add(this.OKButton, 1, 1);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
			// 
			// _deleteButton
			// 
            this._deleteButton.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this._deleteButton, "_deleteButton");
            this._deleteButton.Name = "_deleteButton";
            this._deleteButton.UseVisualStyleBackColor = true;
            this._deleteButton.Click += new System.EventHandler(this.DeleteButton_Click);
			// 
            // frmSubForm
			// 
            this.AcceptButton = this.OKButton;
            resources.ApplyResources(this, "$this");
            this.CancelButton = this.cmdCancel;
            this.Controls.Add(this.TableLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.KeyPreview = true;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSubForm";
            this.ShowInTaskbar = false;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form_FormClosed);
            this.HelpRequested += new System.Windows.Forms.HelpEventHandler(this.OpenHelp);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        private System.Windows.Forms.UserControl _usrControl;
        private bool _showDeleteButton = false;
        public System.Windows.Forms.Button cmdCancel;
        public System.Windows.Forms.Button OKButton;
        public System.Windows.Forms.Button _deleteButton;

        public frmSubForm()
        {
                CommitAndRollback = true;
                _confirmAction = () => modProjectGlobals.colEnabler["Sub"].ValidateForm(true);

                //This call is required by the Windows Form Designer.
                this.InitializeComponent();
                this.CommonInitialiseForm();
        }

        public Func<bool> ConfirmAction
        {
            get { return _confirmAction; }
            set { _confirmAction = value; }
        }

        public bool CommitAndRollback { get; set; }

        public bool CloseOnEscape
        {
            get { return CancelButton != null; }
            set
            {
                CancelButton = value ? cmdCancel : null;
            }
        }

        #region Open sub-form

        public DialogResult OpenSubForm()
        {
            return this.OpenSubForm(0);
        }

        public DialogResult OpenSubForm(int lngRecordNr)
        {
            return OpenSubForm(lngRecordNr, null);
        }

        public DialogResult OpenSubForm(int lngRecordNr, string controlNameToFocus)
        {
			_deleteButton.Visible = _showDeleteButton;
            // The control is made by its name, as the main window makes its pages (they stand in
            // the program, not in this library).
            var type = modProjectGlobals.frmMain.PageFactory(this.Tag.ToString());


            this._usrControl = type as UserControl;
            if (this._usrControl != null)
            {
                this._usrControl.Dock = DockStyle.Fill;
                this._usrControl.AutoSize = false;
                float scalingFactor = XpaCore.CommonGlobals.ScreenDpiFactor;
                this._usrControl.Scale(new SizeF(scalingFactor, scalingFactor));
                this.AutoSize = true;
                this.TableLayoutPanel1.AutoSize = true;
                this.Height = this._usrControl.Height + cmdCancel.Height + 50;
                int spanOffset = 4;
                if (!this._showDeleteButton)
                    spanOffset--;

                this.TableLayoutPanel1.SetColumnSpan(this._usrControl, spanOffset);
                this.TableLayoutPanel1.Controls.Add(this._usrControl, 0, 0);
            }
            else
            {
                throw new InvalidCastException("Attempted to load a type that is not a user control during display of form");
            }

            this._usrControl.Visible = true;


            Iusrfrm objIUsrFrm = (Iusrfrm)type;

            Ienabler frm = objIUsrFrm.Enabler();

            modProjectGlobals.colEnabler.Add("Sub", frm);
            modProjectGlobals.strCurrentEnabler = "Sub";
            frm = null;



            //===> Present data in User Form
            modProjectGlobals.colEnabler[modProjectGlobals.strCurrentEnabler].InitialiseFields(lngRecordNr);


            if (!string.IsNullOrEmpty(controlNameToFocus))
            {
                if (this._usrControl.Controls.ContainsKey(controlNameToFocus))
                {
                    this._usrControl.Controls[controlNameToFocus].Select();
                }
            }

            //===> Show form as Modal
            return ShowDialog(modProjectGlobals.frmMain);

        }

        #endregion

        private void CommitIfRequired()
        {
                if (this.CommitAndRollback)
                {
                    modProjectGlobals.TransformerInterface.Commit("", null);
                }
        }

        private void RollbackIfRequired()
        {
                if (this.CommitAndRollback)
                {
                    modProjectGlobals.TransformerInterface.Rollback("");
                }
        }


        #region Form Events

        private void cmdCancel_Click(System.Object sender, System.EventArgs e)
        {
                RollbackIfRequired();
                this.DialogResult = DialogResult.Cancel;
        }

        private void Form_FormClosing(System.Object sender, FormClosingEventArgs e)
        {
            if (e.CloseReason == CloseReason.UserClosing)
            {
                RollbackIfRequired();
            }
        }

        private void Form_FormClosed(System.Object sender, FormClosedEventArgs e)
        {
            //===> Clear out the current enabler
            modProjectGlobals.strCurrentEnabler = "Main";
            modProjectGlobals.colEnabler.Remove("Sub");
            modProjectGlobals.frmMain.CalculateRevertAndValidateMenuEnabledStates(true);
        }

        private void OpenHelp(System.Object sender, HelpEventArgs e)
        {
            string strTopicID = modProjectGlobals.colEnabler[modProjectGlobals.strCurrentEnabler].HelpContextID();
            Help.ShowHelp(this, UI.Properties.Settings.Default.Helpfile, HelpNavigator.TopicId, strTopicID);
        }

        #endregion

        #region OKButton Events

        private void OKButton_Click(System.Object sender, System.EventArgs e)
        {

            modProjectGlobals.colEnabler[Convert.ToString(modProjectGlobals.strCurrentEnabler)].ForceSaveToCurrentField();

            if (modProjectGlobals.colEnabler["Sub"].OKToLeaveForm)
            {
                if (this._confirmAction())
                {
                    CommitIfRequired();

                    this.DialogResult = DialogResult.OK;
                }
            }
        }

        private void DeleteButton_Click(System.Object sender, System.EventArgs e)
        {
            RollbackIfRequired();

            this.DialogResult = DialogResult.No;
        }

        public bool ShowDeleteButton
        {
            get { return _showDeleteButton; }
            set { _showDeleteButton = value; }
        }

        #endregion
    }
}
