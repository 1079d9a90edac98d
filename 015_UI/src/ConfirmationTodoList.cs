/*
 * Shows a message above a list of items, either as a yes/no confirmation or as an information
 * notice. The constructor flag picks the icon, whether Yes is visible and how the dismiss button
 * is labelled. Yes and dismiss report Yes and No through their DialogResult values.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    public partial class ConfirmationTodoList : Form
    {
        private bool _requireConfirmation;

        public ConfirmationTodoList(bool requireConfirmation)
        {            
            InitializeComponent();
            if(requireConfirmation)
            {
                _messageIcon.Image = SystemIcons.Exclamation.ToBitmap();
            }
            else
            {
                _buttonDismiss.Text = Resources.OK;
                _messageIcon.Image = SystemIcons.Information.ToBitmap();
            }
            _requireConfirmation = requireConfirmation;
            // In information mode only the dismiss button remains, relabelled OK.
            _buttonYes.Visible = requireConfirmation;
            FormExtensions.CommonInitialiseForm(this);
        }

        public string Message
        {
            get { return _messageLabel.Text; }
            set { _messageLabel.Text = value; }
        }

        public void AddItems(IEnumerable<string> items)
        {
            foreach(var item in items)
            {
                // The second argument is true only in information mode.
                _list.AddItem(item, !_requireConfirmation);
            }
        }

        private void ButtonDismissClick(object sender, EventArgs e)
        {
            // Close also ends a non-modal display, where the button's DialogResult alone would not
            // close the form.
            Close();
        }
    }
}
