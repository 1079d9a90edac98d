/*
 * Hides the persistent-state tab in the preferences tab control when the control loads, unless the
 * build is an alpha build.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using Transformer;

namespace UI
{
    partial class usrctlUIPreferencesAPCO9400
    {
        /// <summary>
        /// Wired to Load in InitializeComponent, so it runs after every tab page has been added to
        /// TabControl.
        /// </summary>
        private void usrctlUIPreferencesAPCO9400_Load(object sender, EventArgs e)
        {
            if (!Branding.IsAlphaBuild)
            {
                TabControl.TabPages.Remove(_tabPersistentState);
            }
        }
    }
}
