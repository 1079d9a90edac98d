/*
 * Lets the user pick printable pages from a navigation tree, renders each chosen page off-screen
 * through its enabler into one shared FormToXml document, and either saves that XML to a chosen
 * file or previews and prints it through an embedded browser. The constructor walks the tree to
 * fill the checked list. The select-all box and the list keep each other in step through the
 * _selectionChanging flag. GenerateDocument flips the controls into a progress state before
 * rendering and flips them back afterwards, so the two ToggleVisibility calls must stay paired.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Reflection;
using System.IO;
using Garteno.Utilities;
using XpaCore;

using Types;
using System.Xml.Linq;

namespace UI
{
    /// <summary>
    /// Designer-built dialog; most user-facing text is replaced from resources in the parameterised
    /// constructor.
    /// </summary>
    [DesignerGenerated()]
    public class frmPrint : Form
    {
        /// <summary>
        /// Created once per dialog; cmdPrint_Click sets its next action before
        /// GenerateDocumentAndTakeAction calls BrowseTo on it.
        /// </summary>
        private frmEmbeddedIE _browser;
        /// <summary>
        /// Text of the tree node selected when the dialog opened; list items whose node text
        /// matches it start checked.
        /// </summary>
        private string _selectedNodeText;
        /// <summary>
        /// Passed to every FormToXml this dialog creates.
        /// </summary>
        private string _tierDescription;
        /// <summary>
        /// True while chkSelectAll checks or unchecks every item, so lstForms_ItemCheck leaves the
        /// select-all box alone during that loop.
        /// </summary>
        private bool _selectionChanging;
        private System.ComponentModel.IContainer components;


        /// <summary>
        /// Disposes designer components, then always reaches the base Dispose through the finally
        /// block.
        /// </summary>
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


        /// <summary>
        /// Applies localised layout from resources and wires the click and check handlers;
        /// CancelButton makes Escape act like cmdCancel.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPrint));
            this.lblInstructions = new System.Windows.Forms.Label();
            this.chkPrintAll = new System.Windows.Forms.CheckBox();
            this.cmdCancel = new System.Windows.Forms.Button();
            this.lstForms = new System.Windows.Forms.CheckedListBox();
            this.cmdPrint = new System.Windows.Forms.Button();
            this.chkSelectAll = new System.Windows.Forms.CheckBox();
            this.cmdPrintToXml = new System.Windows.Forms.Button();
            this.SaveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.printProgress = new System.Windows.Forms.ProgressBar();
            this.lblPrintingProgress = new System.Windows.Forms.Label();
            this.checkBoxGridsOnly = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // lblInstructions
            // 
            this.lblInstructions.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.lblInstructions, "lblInstructions");
            this.lblInstructions.Name = "lblInstructions";
            // 
            // chkPrintAll
            // 
            resources.ApplyResources(this.chkPrintAll, "chkPrintAll");
            this.chkPrintAll.BackColor = System.Drawing.SystemColors.Control;
            this.chkPrintAll.Name = "chkPrintAll";
            this.chkPrintAll.UseVisualStyleBackColor = true;
            // 
            // cmdCancel
            // 
            resources.ApplyResources(this.cmdCancel, "cmdCancel");
            this.cmdCancel.BackColor = System.Drawing.SystemColors.Control;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.UseVisualStyleBackColor = true;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // lstForms
            // 
            resources.ApplyResources(this.lstForms, "lstForms");
            this.lstForms.CheckOnClick = true;
            this.lstForms.Name = "lstForms";
            this.lstForms.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.lstForms_ItemCheck);
            // 
            // cmdPrint
            // 
            resources.ApplyResources(this.cmdPrint, "cmdPrint");
            this.cmdPrint.BackColor = System.Drawing.SystemColors.Control;
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.UseVisualStyleBackColor = true;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // chkSelectAll
            // 
            resources.ApplyResources(this.chkSelectAll, "chkSelectAll");
            this.chkSelectAll.Name = "chkSelectAll";
            this.chkSelectAll.UseVisualStyleBackColor = true;
            this.chkSelectAll.CheckedChanged += new System.EventHandler(this.chkSelectAll_CheckedChanged);
            // 
            // cmdPrintToXml
            // 
            resources.ApplyResources(this.cmdPrintToXml, "cmdPrintToXml");
            this.cmdPrintToXml.BackColor = System.Drawing.SystemColors.Control;
            this.cmdPrintToXml.Name = "cmdPrintToXml";
            this.cmdPrintToXml.UseVisualStyleBackColor = true;
            this.cmdPrintToXml.Click += new System.EventHandler(this.cmdPrintToXml_Click);
            // 
            // printProgress
            // 
            resources.ApplyResources(this.printProgress, "printProgress");
            this.printProgress.Name = "printProgress";
            // 
            // lblPrintingProgress
            // 
            resources.ApplyResources(this.lblPrintingProgress, "lblPrintingProgress");
            this.lblPrintingProgress.Name = "lblPrintingProgress";
            // 
            // checkBoxGridsOnly
            // 
            resources.ApplyResources(this.checkBoxGridsOnly, "checkBoxGridsOnly");
            this.checkBoxGridsOnly.Name = "checkBoxGridsOnly";
            this.checkBoxGridsOnly.UseVisualStyleBackColor = true;
            // 
            // frmPrint
            // 
            this.CancelButton = this.cmdCancel;
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.checkBoxGridsOnly);
            this.Controls.Add(this.lblPrintingProgress);
            this.Controls.Add(this.printProgress);
            this.Controls.Add(this.lblInstructions);
            this.Controls.Add(this.cmdPrintToXml);
            this.Controls.Add(this.chkSelectAll);
            this.Controls.Add(this.lstForms);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.chkPrintAll);
            this.Cursor = System.Windows.Forms.Cursors.Default;
            this.MinimizeBox = false;
            this.Name = "frmPrint";
            this.ShowInTaskbar = false;
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #region "InitializeComponent"

        public Label lblInstructions;
        public CheckBox chkPrintAll;
        public Button cmdCancel;
        public CheckedListBox lstForms;
        public Button cmdPrint;
        internal CheckBox chkSelectAll;
        public Button VB6CommandButton1;
        public Button cmdPrintToXml;
        internal SaveFileDialog SaveFileDialog1;
        internal ProgressBar printProgress;
        internal Label lblPrintingProgress;
        internal CheckBox checkBoxGridsOnly;
        public frmPrint()
        {

            //This call is required by the Windows Form Designer.
            InitializeComponent();

        }

        /// <summary>
        /// DisplayMember is set before WalkTree adds the KeyValuePair items, so the list shows each
        /// pair's Value (the prefixed text) rather than the pair itself.
        /// </summary>
        public frmPrint(string tierDescription, string nodeText, TreeNodeCollection nodes) : this()
        {
            _selectedNodeText = nodeText;
            _tierDescription = tierDescription;
            lstForms.DisplayMember = "Value";
            lstForms.ValueMember = "Value";
            WalkTree(nodes, modProjectGlobals.TransformerInterface.FormsCollection);
            _browser = new frmEmbeddedIE();

            lblInstructions.Text = TerminalSupportSoftwareResources.Properties.Resources.PrintFormInstructions;
            chkSelectAll.Text = TerminalSupportSoftwareResources.Properties.Resources.SelectAll;
            chkPrintAll.Text = TerminalSupportSoftwareResources.Properties.Resources.PrintCurrentOnly;
            cmdCancel.Text = TerminalSupportSoftwareResources.Properties.Resources.Cancel;
            cmdPrint.Text = TerminalSupportSoftwareResources.Properties.Resources.Print;
            cmdPrintToXml.Text = TerminalSupportSoftwareResources.Properties.Resources.PrintToXml;

            FormExtensions.CommonInitialiseForm(this);
        }

        /// <summary>
        /// Adds only leaf nodes whose Name is a key in forms and whose form is Printable. The
        /// display text is prefixed with the parent's text, so leaf "Keys" under "Setup" shows as
        /// "Setup - Keys" with key "Keys"'s Name. The walk recurses into every node, so leaves at
        /// any depth are found, and two leaves with the same text as _selectedNodeText are both
        /// pre-checked.
        /// </summary>
        private void WalkTree(TreeNodeCollection nodes, FormsCollection forms)
        {
            string nodeTextPrefix = null;
            foreach (TreeNode node in nodes)
            {
                if (node.Nodes.Count == 0 && forms.ContainsKey(node.Name) && forms[node.Name].Printable)
                {
                    nodeTextPrefix = string.Empty;
                    if (node.Parent != null)
                    {
                        nodeTextPrefix = node.Parent.Text + " - ";
                    }
                    lstForms.Items.Add(new KeyValuePair<string, string>(node.Name, nodeTextPrefix + node.Text), node.Text == _selectedNodeText);
                }
                WalkTree(node.Nodes, forms);
            }
        }

        

        /// <summary>
        /// Builds the page by name, hosts it in a form that is never shown, and lets the page's
        /// enabler write itself into formToXml. While printing, the enabler is registered under the
        /// "Print" key and made current, and the previous current enabler is restored afterwards.
        /// No try/finally surrounds these steps, so an exception from PrintForm propagates before
        /// that restore.
        /// </summary>
        private void PrintSingleForm(KeyValuePair<string,string> currentUserControl, FormToXml formToXml)
        {
            string strCurrentEnabler = string.Empty;
            using (Form frmForm = new Form() )
            {
                string typeName = currentUserControl.Key;
                UserLog.LogInfo("Printing '{0}'.", currentUserControl.Value);

                // The page is made by the tree node's Name, as the main window makes its pages (they
                // stand in the program and in its VB library).
                using (UserControl uControl = modProjectGlobals.frmMain.PageFactory(typeName))
                {
                    // A missing page shows a message and returns; GenerateDocument then carries on
                    // with the next checked item.
                    if (uControl == null)
                    {
                        var changeMessage = string.Format("The control {0} could not be found for printing", currentUserControl.Key);
                        modProjectGlobals.TransformerInterface.OnMsgBox(changeMessage, MsgBoxStyle.Critical);
                        return;
                    }

                    // Gives the page a parent form without displaying it; both are disposed by the
                    // using blocks.
                    frmForm.Controls.Add(uControl);

                    // The page's Name is overwritten with the display text before PrintForm
                    // receives the control.
                    uControl.Name = currentUserControl.Value;
                    Iusrfrm userControlForm = (Iusrfrm)uControl;
                    modProjectGlobals.colEnabler.Add("Print", userControlForm.Enabler());
                    strCurrentEnabler = modProjectGlobals.strCurrentEnabler;
                    modProjectGlobals.strCurrentEnabler = "Print";
                    userControlForm.Enabler().InitialiseFields(-1);
                    userControlForm.Enabler().PrintForm(uControl, formToXml, chkPrintAll.Checked);
                    modProjectGlobals.colEnabler.Remove("Print");
                    modProjectGlobals.strCurrentEnabler = strCurrentEnabler;
                }
            }
        }

        /// <summary>
        /// The browser action is set first because BrowseTo runs inside
        /// GenerateDocumentAndTakeAction.
        /// </summary>
        private void cmdPrint_Click(object sender, EventArgs e)
        {
            UserLog.LogInfo("Printing...");
            _browser.NextBrowserAction = frmEmbeddedIE.enumNextBrowerAction.print;
            GenerateDocumentAndTakeAction();
            Close();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void chkSelectAll_CheckedChanged(object sender, EventArgs e)
        {
            // An Indeterminate state, which lstForms_ItemCheck sets, does not change any item.
            if (chkSelectAll.CheckState != CheckState.Indeterminate)
            {
                _selectionChanging = true;
                try
                {
                    for (int i = 0; i <= lstForms.Items.Count - 1; i++)
                    {
                        lstForms.SetItemChecked(i, chkSelectAll.Checked);
                    }
                }
                finally
                {
                    _selectionChanging = false;
                }
            }
        }

        /// <summary>
        /// ItemCheck fires before the item's state changes, so CheckedItems.Count counts the state
        /// before the click. Checking the first item when none are checked gives 0 and sets
        /// Unchecked. Unchecking the last checked item gives 1 and sets Indeterminate.
        /// </summary>
        private void lstForms_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (!_selectionChanging)
            {
                if (lstForms.CheckedItems.Count == 0)
                {
                    chkSelectAll.CheckState = CheckState.Unchecked;
                }
                else
                {
                    chkSelectAll.CheckState = CheckState.Indeterminate;
                }
            }
        }


        private void GenerateDocumentAndTakeAction()
        {
            // GetTempFileName creates an empty .tmp file, and the renamed .xml path is a separate
            // file in the same temp folder.
            var fileName = Path.GetTempFileName();
            // the file that the tempFileName generates has the extension tmp.  We need it to be .xml
            fileName = Path.ChangeExtension(fileName, "xml");
            GenerateDocumentAndTakeAction(fileName);
        }

        /// <summary>
        /// Writes the XML, then copies report.css and the chosen stylesheet from the program's
        /// Printing folder into the temp folder, overwriting older copies, before the browser opens
        /// the file. The cursor is reset in finally, even when generation or copying throws.
        /// </summary>
        private void GenerateDocumentAndTakeAction(string xmlFile)
        {
            this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
            try
            {
                string styleSheetFileName;
                // The grids-only checkbox chooses between the two stylesheets; the same name is
                // written into the XML header and copied.
                if (!checkBoxGridsOnly.Checked)
                {
                    styleSheetFileName = "report.xslt";
                }
                else
                {
                    styleSheetFileName = "reportGridsOnly.xslt";
                }
                GenerateDocument(xmlFile, styleSheetFileName);
                
                var currentDirectory = AppDomain.CurrentDomain.BaseDirectory;
                File.Copy(Path.Combine(currentDirectory, "Printing", "report.css"), Path.Combine(Path.GetTempPath(), "report.css"), true);
                File.Copy(Path.Combine(currentDirectory, "Printing", styleSheetFileName), Path.Combine(Path.GetTempPath(), styleSheetFileName), true);
                _browser.BrowseTo(xmlFile);
            }
            finally
            {
                this.Cursor = System.Windows.Forms.Cursors.Default;
            }
        }

        private void GenerateDocument(string xmlFile, string styleSheetFileName)
        {
            GenerateDocument(xmlFile, true, styleSheetFileName);
        }

        /// <summary>
        /// With three checked items, Maximum is 3 and the loop reports values 0, 1 and 2 before
        /// each page is rendered. The document is saved only after every checked item has been
        /// processed. The finally block flips the controls back even if a page throws.
        /// </summary>
        private void GenerateDocument(string xmlFile, bool outputStyleSheetHeader, string styleSheetFileName)
        {
            printProgress.Maximum = lstForms.CheckedItems.Count;
            try
            {
                ToggleVisibility();
                FormToXml formToXml = new FormToXml(_tierDescription, outputStyleSheetHeader, styleSheetFileName);
                for (int i = 0; i <= lstForms.CheckedItems.Count - 1; i++)
                {
                    var currentUserControl = (KeyValuePair<string, string>)lstForms.CheckedItems[i];
                    UpdateProgress(string.Format("{0} : {1}", TerminalSupportSoftwareResources.Properties.Resources.Printing, currentUserControl.Value), i);
                    PrintSingleForm(currentUserControl, formToXml);
                }
                formToXml.XmlDocument.Save(xmlFile);

            }
            finally
            {
                ToggleVisibility();
            }
        }

        /// <summary>
        /// Every statement inverts the current state, so the first call switches to the progress
        /// view and a second call restores the original state; the label is cleared both times.
        /// </summary>
        private void ToggleVisibility()
        {
            this.InvokeIfRequired(() =>
            {
                chkPrintAll.Visible = !chkPrintAll.Visible;
                printProgress.Visible = !printProgress.Visible;
                lblPrintingProgress.Text = string.Empty;
                lblPrintingProgress.Visible = !lblPrintingProgress.Visible;
                cmdCancel.Enabled = !cmdCancel.Enabled;
                cmdPrint.Enabled = !cmdPrint.Enabled;
                cmdPrintToXml.Enabled = !cmdPrintToXml.Enabled;
                lstForms.Enabled = !lstForms.Enabled;
                chkSelectAll.Visible = !chkSelectAll.Visible;
                checkBoxGridsOnly.Visible = !checkBoxGridsOnly.Visible;
            });
        }

        /// <summary>
        /// Runs on the UI thread via InvokeIfRequired; Refresh repaints the bar and label while the
        /// loop is still busy.
        /// </summary>
        private void UpdateProgress(string labelText, int progressValue)
        {
            this.InvokeIfRequired(() =>
            {
                printProgress.Value = progressValue;
                lblPrintingProgress.Text = labelText;
                Refresh();
            });
        }

        /// <summary>
        /// Saves raw XML with no stylesheet header and does not involve the browser. The dialog's
        /// result is not checked, so generation depends only on FileName being non-empty. The form
        /// closes whether or not a file was written.
        /// </summary>
        private void cmdPrintToXml_Click(object sender, EventArgs e)
        {
            UserLog.LogInfo("Printing to xml...");
            SaveFileDialog1.CheckPathExists = true;
            SaveFileDialog1.DefaultExt = ".xml";
            SaveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            SaveFileDialog1.Filter = TerminalSupportSoftwareResources.Properties.Resources.PrintSaveFilter;
            SaveFileDialog1.ShowDialog();
            if (!string.IsNullOrEmpty(SaveFileDialog1.FileName))
            {
                GenerateDocument(SaveFileDialog1.FileName, false, string.Empty);
            }
            Close();
        }

        #endregion
    }
}
