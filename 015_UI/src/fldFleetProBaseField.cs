/*
 * Gives a form field a context menu with two items, one to add the field to a spreadsheet and one
 * to detach it, built in PrepareContextMenu and refreshed each time the menu pops up. The refresh
 * walks up the parent controls to the nearest Iusrfrm and asks its Enabler whether the field,
 * identified by its wrapper control item, UIID and record number, is already in the fleet
 * configuration. It then enables at most one of the two items, and only while
 * CommonGlobals.IsFleetProInContext is true. A click passes the same three values to the Enabler's
 * add or remove call, and AllowFleetProMenu decides whether the items exist at all.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic;
// End of VB project level imports
 
using XpaCore;
using TerminalSupportSoftwareResources.Properties;
 
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class fldFleetProBaseField : fldBaseField
    {
        /// <summary>
        /// Backs AllowFleetProMenu; when false, the next refresh takes both spreadsheet items out
        /// of the menu.
        /// </summary>
        private bool _allowFleetProMenu = true;
        /// <summary>
        /// Starts true, and the removal branch of the refresh runs only while it is true.
        /// </summary>
        private bool _initializationFinished = true;
        //UserControl1 overrides dispose to clean up the component list.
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
                // Placed in finally so the base class still disposes even if disposing the
                // component container throws.
                base.Dispose(disposing);
            }
        }
 
        protected override ContextMenu PrepareContextMenu()
        {
            ContextMenu menu = new ContextMenu();
            // The items are given names so they can be found by key here and in every later
            // refresh.
            menu.MenuItems.Add(Resources.FleetPro_AddToSpreadsheet).Name = "Add";
            menu.MenuItems.Add(Resources.FleetPro_DisassociateFromSpreadsheet).Name = "Remove";
            menu.MenuItems["Add"].Click += new EventHandler(AddToSpreadSheetMenuItemClickEventHandler);
            menu.MenuItems["Remove"].Click += new EventHandler(RemoveFromSpreadSheetMenuItemClickEventHandler);
 
            // Refreshing at once means the menu already matches the field's state before it is
            // first shown.
            UpdateFleetProContextMenuItems(menu);
            UpdateClipboardMenuItems(menu);
 
            return menu;
        }
        protected virtual ContextMenu UpdateFleetProContextMenuItems(ContextMenu menu)
        {
            // Passes this field's own wrapper item, UIID and record number; a subclass can
            // override this to pass other values to the protected overload.
            return UpdateFleetProContextMenuItems(menu, WrapperCtrlItem, GetUIID(), GetRecordNr());
        }
 
        protected ContextMenu UpdateFleetProContextMenuItems(ContextMenu menu, clsControlItem control, string uiid, int recordNumber)
        {
            ContextMenu currentMenu = menu;
            // With the menu switched off, both items are removed rather than disabled, so later
            // lookups by the keys "Add" or "Remove" on this menu return null until the items are
            // added back when the menu is switched on again.
            if (!_allowFleetProMenu && _initializationFinished) {
                currentMenu.MenuItems.RemoveByKey("Add");
                currentMenu.MenuItems.RemoveByKey("Remove");
            } else {
                // Puts back items taken out while the menu was switched off, at their first
                // positions 0 and 1.
                EnsureMenuItem(currentMenu, "Add", 0, Resources.FleetPro_AddToSpreadsheet, new EventHandler(AddToSpreadSheetMenuItemClickEventHandler));
                EnsureMenuItem(currentMenu, "Remove", 1, Resources.FleetPro_DisassociateFromSpreadsheet, new EventHandler(RemoveFromSpreadSheetMenuItemClickEventHandler));
                Iusrfrm userControl = FindParentUserControl();
                if (userControl != null) {
                    // Example: if the field is already configured and FleetPro is in context, Add
                    // is disabled and Remove enabled; if FleetPro is not in context, both are
                    // disabled.
                    bool fieldIsInConfiguration = userControl.Enabler().IsFieldInFleetConfiguration(control, uiid, recordNumber);
                    currentMenu.MenuItems["Add"].Enabled = !fieldIsInConfiguration && CommonGlobals.IsFleetProInContext;
                    currentMenu.MenuItems["Remove"].Enabled = fieldIsInConfiguration && CommonGlobals.IsFleetProInContext;
                } else {
                    // With no Iusrfrm ancestor there is no Enabler to ask, so neither action is
                    // offered.
                    currentMenu.MenuItems["Add"].Enabled = false;
                    currentMenu.MenuItems["Remove"].Enabled = false;
                }
            }
            return currentMenu;
        }
 
        private void EnsureMenuItem(ContextMenu menu, string key, int index, string text, EventHandler handler)
        {
            if (!menu.MenuItems.ContainsKey(key)) {
                MenuItem item = new MenuItem(text, handler);
                item.Name = key;
                // Keeps the insert position within range, so index 1 on an empty menu becomes 0.
                menu.MenuItems.Add(Math.Min(index, menu.MenuItems.Count), item);
            }
        }

        protected override void ContextMenuPopupEventHandler(object sender, System.EventArgs e)
        {
            if (sender != null)
            {
                // The popup sender is assumed to be the ContextMenu itself.
                ContextMenu menu = (ContextMenu)sender;
                menu = UpdateFleetProContextMenuItems(menu);
                menu = UpdateClipboardMenuItems(menu);
            }
        }
 
        protected virtual void AddToSpreadSheetMenuItemClickEventHandler(object sender, EventArgs e)
        {
            AddToSpreadsheet(GetUIID(), GetRecordNr());
        }
 
        protected void AddToSpreadsheet(string uiid, int recordNumber)
        {
            // The ancestor is looked up again on each click instead of being stored, so the
            // current parent form's Enabler is the one used.
            var userControl = FindParentUserControl();
            userControl.Enabler().AddFieldToSpreadsheet(WrapperCtrlItem, uiid, recordNumber);
        }
 
        protected virtual void RemoveFromSpreadSheetMenuItemClickEventHandler(object sender, EventArgs e)
        {
            RemoveFromSpreadsheet(GetUIID(), GetRecordNr());
        }
 
        protected void RemoveFromSpreadsheet(string uiid, int recordNumber)
        {
            var userControl = FindParentUserControl();
            userControl.Enabler().RemoveFieldFromSpreadsheet(WrapperCtrlItem, uiid, recordNumber);
        }
 
        [DefaultValue(true)]
        public bool AllowFleetProMenu
        {
            get
            {
                return _allowFleetProMenu;
            }
            set
            {
                _allowFleetProMenu = value;
            }
        }
 
        private Iusrfrm FindParentUserControl()
        {
            Control current = this;
            Iusrfrm result = null;
            // Only parents are tested, never the field itself, and the walk stops at the first
            // Iusrfrm ancestor or returns null at the top.
            while ((result == null) && (current != null))
            {
                result = current.Parent as Iusrfrm;
                current = current.Parent;
            }
            return result;
        }
 
        protected override bool ScaleChildren
        {
            get
            {
                // Returning false stops Windows Forms from scaling this control's child controls
                // when the control itself is scaled.
                return false;
            }
        }
 
// Required by the Windows Form Designer
 
        public fldFleetProBaseField() : base()
        {
            //This call is required by the Windows Form Designer.
            InitializeComponent();
        }
 
        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.
        // Do not modify it using the code editor.
        private System.ComponentModel.IContainer components;
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }
    }
}
