/*
 * Combines a prefix field, an ident field and a convert button into one address control.
 * NavigatorStream and ID are passed on to both fields, and ID joins the two field IDs with '|'.
 * Layout is recalculated whenever the width or LabelWidthFactor changes. The button follows the
 * ident field's enabled state. When clicked, it runs a prepare trigger and opens a conversion
 * sub-form whose confirm step validates and then runs a confirm trigger, except under the 1-wire
 * dialling scheme.
 */
using System;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    public partial class Mpt1327AddressField : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// A fraction of the whole control's width given to labels; RefreshFieldSizes turns it into
        /// each field's own factor.
        /// </summary>
        private double _labelWidthFactor;

        /// <summary>
        /// The navigator stream this control is bound to.
        /// </summary>
        public new int NavigatorStream
        {
            get { return _prefixField.NavigatorStream; }

            set
            {
                // In the designer, a non-zero stream is shown by blue text in both fields.
                if (DesignMode && value != 0)
                {
                    _prefixField.ForeColor = System.Drawing.Color.Blue;
                    _identField.ForeColor = System.Drawing.Color.Blue;
                }
                else
                {
                    _prefixField.ForeColor = System.Windows.Forms.Control.DefaultForeColor;
                    _identField.ForeColor = System.Windows.Forms.Control.DefaultForeColor;
                }

                _prefixField.NavigatorStream = value;
                _identField.NavigatorStream = value;
            }
        }

        /// <summary>
        /// The ID of the control.
        /// </summary>
        public new string ID
        {
            get { return string.Format("{0}|{1}", _prefixField.ID, _identField.ID); }
            set
            {
                // The value must contain '|', otherwise halfs[1] throws; any parts after the
                // second are ignored. Each half is used both as caption and as ID.
                var halfs = value.Split('|');

                _prefixField.Caption = halfs[0];
                _prefixField.ID = halfs[0];

                _identField.Caption = halfs[1];
                _identField.ID = halfs[1];
            }
        }

        public double LabelWidthFactor
        {
            get { return _labelWidthFactor; }
            set
            {
                _labelWidthFactor = value;
                RefreshFieldSizes();
            }
        }

        private void RefreshFieldSizes()
        {
            // halfWidth is the width left for inputs after labels, measured across the whole
            // control.
            var halfWidth = (1 - _labelWidthFactor) * Width;

            // The button's width and its margins are taken off the width so as to position the fields.
            var buttonAreaWidth = _convertButton.Width + _convertButton.Margin.Left + _prefixField.Margin.Right;
            var fieldWidth = Width - buttonAreaWidth;

            _prefixField.Width = fieldWidth;
            _identField.Width = fieldWidth;

            // Now determine how much of each field the labels are using.
            var halfWidthWithoutButton = halfWidth - buttonAreaWidth;
            // With Width 200, factor 0.5, a 28-pixel button and margins of 3 and 3,
            // buttonAreaWidth is 34 and fieldWidth is 166. The inputs get 100 - 34 = 66 pixels, so
            // labelFactor is 1 - 66/166, about 0.60, and inputs plus button fill the right half.
            var labelFactor = 1 - halfWidthWithoutButton / fieldWidth;

            _prefixField.LabelWidthFactor = labelFactor;
            _identField.LabelWidthFactor = labelFactor;

            // The button sits just after the fields plus the field's right margin.
            _convertButton.Left = fieldWidth + _prefixField.Margin.Right;
        }

        public new System.Drawing.Size Size
        {
            get { return base.Size; }
            set
            {
                base.Size = value;
                // A width of zero or less skips layout, since there is no room to share out.
                if (value.Width > 0)
                {
                    RefreshFieldSizes();
                }
            }
        }

        private void IdentFieldEnabledChanges(object sender, Garteno.Utilities.EventArgs<bool> args)
        {
            // The button is usable only while the ident field is enabled.
            _convertButton.Enabled = args.Data;
        }
        
        private void ConvertButtonClick(object sender, System.EventArgs e)
        {

            var uiids = new[] { _prefixField.ID, _identField.ID };

            // The dialling scheme is read for the record shown by the prefix field; under 1-wire
            // the conversion is refused with a message.
            var currentDiallingScheme = (Garteno.DataSchema.dsdbm_diallingScheme_t)modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_MPT_DIALLING_SCHEME", _prefixField.RecordNumber);
            if (currentDiallingScheme == Garteno.DataSchema.dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_1_WIRE)
            {
                modMsgbox.MsgBoxEx(Resources.NoEffectOnMpt1327, MsgBoxStyle.Information);
                return;
            }

            // The prepare trigger gets both field UIIDs before the sub-form opens.
            modProjectGlobals.TransformerInterface.ExecuteTrigger("MPT1327_CONVERT_PREPARE", _prefixField.RecordNumber, uiids);

            using (var subForm = new frmSubForm())
            {
                const string controlName = "Mpt1327Conversion";

                subForm.CommitAndRollback = false;
                subForm.CloseOnEscape = false;
                // Because of &&, the confirm trigger runs only when form validation passes.
                subForm.ConfirmAction = () => modProjectGlobals.TransformerInterface.FormValidationByFormName(controlName, string.Empty, true) &&
                                              modProjectGlobals.TransformerInterface.ExecuteTrigger("MPT1327_CONVERT_CONFIRM", _prefixField.RecordNumber, uiids);
                subForm.Text = Resources.Mpt1327Conversion;
                subForm.Tag = controlName;
                subForm.OpenSubForm(_prefixField.RecordNumber);
            }
        }

        public Mpt1327AddressField()
        {
            InitializeComponent();

            // This is attached after InitializeComponent because _identField is created there.
            _identField.EnabledStateChanged += IdentFieldEnabledChanges;

        }
    }
}
