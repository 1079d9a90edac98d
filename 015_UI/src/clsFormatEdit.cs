/*
 * Restricts the characters typed into an attached TextBox or ComboBox to those in FormatMask,
 * optionally upper-casing a key whose capital form is in the mask. Both controls share one
 * KeyPress handler, and NoTextBoxKeypress runs the same filter on a character passed by reference.
 */
using System;
using System.Diagnostics;
using System.Linq;

using System.Windows.Forms;

using XpaCore;
using UI.Properties;

namespace UI
{
    //This class is used for setting up the valid characters in a textbox.
    internal class clsFormatEdit
    {
        private TextBox _textBox;
        private ComboBox _comboBox;

        public TextBox TextBox
        {
            [DebuggerStepThrough()]
            get
            {
                return _textBox;
            }
            // The setter unhooks the previous box before hooking the new one, so assigning the
            // same box twice leaves a single subscription. Removing with a fresh delegate works
            // because delegates compare by target and method.
            set
            {
                if (_textBox != null)
                {
                    _textBox.KeyPress -= new KeyPressEventHandler( TextBox_KeyPress );
                }
                _textBox = value;
                if (_textBox != null)
                {
                    _textBox.KeyPress += new KeyPressEventHandler( TextBox_KeyPress );
                }
            }
        }

        public ComboBox ComboBox
        {
            [DebuggerStepThrough()]
            get
            {
                return _comboBox;
            }
            set
            {
                if (_comboBox != null)
                {
                    _comboBox.KeyPress -= new KeyPressEventHandler( TextBox_KeyPress );
                }
                _comboBox = value;
                if (_comboBox != null)
                {
                    _comboBox.KeyPress += new KeyPressEventHandler( TextBox_KeyPress );
                }
            }
        }


        private bool _uppercase;
        public bool UpperCase
        {
            [DebuggerStepThrough()]
            get
            {
                return _uppercase;
            }
            set
            {
                _uppercase = value;
            }
        }

        private string _formatMask = string.Empty;
        public string FormatMask
        {
            [DebuggerStepThrough()]
            get
            {
                return _formatMask;
            }
            set
            {
                _formatMask = value;
            }
        }

        /// <summary>
        /// Wraps the character in KeyPressEventArgs so the event filter can be reused, then copies
        /// back the possibly changed character, for example '\0' for a rejected key.
        /// </summary>
        private void TextBox_KeyPress( ref char key )
        {
            KeyPressEventArgs e = new KeyPressEventArgs( key );
            TextBox_KeyPress( TextBox, e );
            key = e.KeyChar;
        }

        /// <summary>
        /// Characters below space, such as backspace, pass unchanged, and so does every key when
        /// the mask is empty. A key already in the mask is kept. Otherwise, with UpperCase set, the
        /// capital form is tried: with mask "0123456789ABCDEF", 'a' becomes 'A' while 'g' becomes
        /// '\0'. Without UpperCase, any key missing from the mask becomes '\0'.
        /// </summary>
        private void TextBox_KeyPress( object sender, KeyPressEventArgs e )
        {
            char c;

            if ( e.KeyChar < ' ' )
            {
                return;
            }

            if ( !string.IsNullOrEmpty(FormatMask) )
            {
                if ( !FormatMask.Contains(e.KeyChar.ToString()) )
                {
                    // A key found in the mask as typed is never upper-cased, even with UpperCase
                    // set, so lowercase letters listed in the mask stay lowercase.
                    if ( UpperCase )
                    {
                        c = char.ToUpper( e.KeyChar );
                        if ( !CommonGlobals.Contains( FormatMask, c ) )
                        {
                            e.KeyChar = '\0';
                            return;
                        }
                        e.KeyChar = c;
                        return;
                    }
                    e.KeyChar = '\0';
                }
            }
        }

        /// <summary>
        /// Call TextBox_KeyPress from another module
        /// </summary>
        /// <param name="KeyAscii"></param>
        public void NoTextBoxKeypress( ref char KeyAscii )
        {
            TextBox_KeyPress( ref KeyAscii );
        }
    }
}
