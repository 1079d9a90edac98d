using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using Types;
using Garteno.Utilities;
using Transformer;
using Microsoft.VisualBasic;
using System.Collections;
using Garteno.DataSchema;
using System.Data;
using System.Windows.Forms;
using System.IO;
using XpaCore;
using TerminalSupportSoftwareResources;
using Garteno.XpaPublicInterface;

namespace UI
{
    public partial class ctlFormEnabler : System.Windows.Forms.UserControl, Ienabler
    {        
        //Localized FormatEditor
        private clsFormatEdit _formatEdit = new clsFormatEdit();

        //Stores userControl, fields, triggers and grids
        private IEnumerable<clsControlItem> _ctrlItems = null;

        //Key: Navigator Stream  Value: Navigator
        private IDictionary<string, Inavigator> _navigatorsByStream;

        //Key: Child Uiid  Value: Navigator
        private IDictionary<string, Inavigator> _navigatorsByChild;

        //Key: Grid Uiid  Value: Navigator
        private IDictionary<string, Inavigator> _navigatorsByGrid;

        //Flag which determins if a form will allow the user to move from a site
        private bool _okToLeaveForm;

        //Stores Field value when it has focus
        private object ValueWhenGotFocus;

        #region Form Validation

        public void RevertCurrentField()
        {
            //Behaves like the Revert Field toolbar button
            clsControlItem item = GetActiveControl();

            if (item != null)
            {
                RevertControl(item);
            }
        }

        public void ForceSaveToCurrentField()
        {
            //Behaves exactly like what happens to the current field when the calibration OK button is pressed
            clsControlItem item = GetActiveControl();

            if (item != null)
            {
                Notify_Change(item);
                Notify_Validate(item);
            }
            // The captured focus value is cleared after a forced save, so a later Escape cannot
            // restore a value that has already been replaced.
            ValueWhenGotFocus = null;
        }

        public void RefreshGridByUIID(string uiid)
        {
            //Iterates through all grids on the page and where the grid has a ui setup
            //with the specified uiid, the grid will be repopulated
            foreach (var clsCtrl in ctrlItems())
            {
                if (clsCtrl.FieldTypeName == "fldGridField")
                {
                    Igrid oGrid = (Igrid)clsCtrl.Field;

                    // InStr returns a 1-based index, so > 0 means the UIID occurs in the grid's
                    // UIID list.
                    if (Strings.InStr(oGrid.GetUIIDList(), uiid, CompareMethod.Binary) > 0)
                    {
                        PopulateGrid(oGrid);
                    }
                }
            }
        }

        public clsControlItem GetActiveControl()
        {
            // The parent must implement Iusrfrm, or the cast throws.
            var parent = (Iusrfrm) this.Parent;
            var field = parent.ActiveFieldControl;

            if (field != null)
            {
                return field.WrapperCtrlItem;
            }
            else
            {
                return null;
            }
        }

        public string HelpContextID()
        {
            var parent = (Iusrfrm) Parent;
            // A page-level help id takes precedence over the help id of the focused field.
            if(!string.IsNullOrEmpty(parent.HelpId))
            {
                return parent.HelpId;
            }

            clsControlItem item = GetActiveControl();

            if (item == null)
            {
                return string.Empty;
            }

            int helpId = item.Field.GetHelpID();
            return helpId.ToString();
        }

         [Browsable( false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool OKToLeaveForm
        {
            get { return _okToLeaveForm; }
        }

        public ctlFormEnabler()
        {
            InitializeComponent();
            _okToLeaveForm = true;
        }

        public void PrintForm(UserControl control, FormToXml formToXml, bool printAll)
        {
            formToXml.PrintAllRecords = printAll;

            // Bug 1273: call XML printing routine rather than printing 
            // the screen
            formToXml.ProcessControl(control);
        }

        /// <summary>
        /// Determins whether a frame contains visible controls
        /// </summary>
        /// <param name="frame">Control of a container type</param>
        /// <returns>True if the container has visible controls</returns>
        private bool FrameHasVisibleFields(Control frame)
        {
            bool blnResult = false;

            foreach (Control ctrl in frame.Controls)
            {
                if (ctrl is GroupBox || 
                    ctrl is TableLayoutPanel || 
                    ctrl is TabControl || 
                    ctrl is TabPage || 
                    ctrl is UserControl)
                {
                    blnResult |= FrameHasVisibleFields(ctrl);
                }
                else
                {
                    var field = ctrl as Ifield;
                    if (field != null)
                    {
                        blnResult |= field.GetVisible();
                    }
                }
            }

            return blnResult;
        }

        private void SetUpField(Control control, int recordNumber)
        {
            string fieldTypeName = Information.TypeName(control);

            switch (fieldTypeName)
            {
                case "fldPageNavigator":
                {
                    var nav = (fldPageNavigator) control;

                    // -1 means no record was requested. The position is then restored from the
                    // storage UIID when one is set, or otherwise starts at 1.
                    if (recordNumber == -1)
                    {
                        if (!string.IsNullOrEmpty(nav.PositionStorageUIID))
                        {
                            string strValue =
                                Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID(nav.PositionStorageUIID));

                            // The CE reports the text "Undefined" for a value it cannot resolve.
                            // That cannot be turned into a position, so it throws instead of
                            // passing it to Convert.ToInt32.
                            if (strValue == "Undefined")
                            {
                                throw new ArgumentException(
                                    "Navigator position storage UIID is returning an undefined value");
                            }

                            nav.Position = Convert.ToInt32(strValue);
                        }
                        else
                        {
                            nav.Position = 1;
                        }
                    }
                    else
                    {
                        nav.Position = recordNumber;
                    }

                    return;
                }

                case "TabControl":
                case "TabPage":
                {
                    var ctrl = control;

                    foreach (Control c in ctrl.Controls)
                    {
                        SetUpField(c, recordNumber);
                    }

                    return;
                }

                case "fldFrame":
                case "Frame":
                case "VB6Frame":
                {
                    var frame = (fldFrame) control;

                    // A frame with no visible field below it is left in its current state, and its
                    // children are not visited.
                    if (!FrameHasVisibleFields(frame))
                    {
                        return;
                    }

                    frame.Visible = true;

                    foreach (Control c in frame.Controls)
                    {
                        SetUpField(c, recordNumber);
                    }

                    return;
                }

                case "TableLayoutPanel":
                {
                    var tl = (TableLayoutPanel) control;

                    foreach (Control c in tl.Controls)
                    {
                        SetUpField(c, recordNumber);
                    }
                    return;
                }
            }

            // Without a record number, plain fields keep whatever record number they already have.
            if (recordNumber != -1)
            {
                var ctrlItem = control as Ifield;

                if (ctrlItem != null)
                {
                    ctrlItem.SetRecordNumber(recordNumber);
                }
                else
                {
                    // A user control that is not itself a field is walked so that nested fields
                    // also get the record number.
                    var usrctrl = control as UserControl;

                    if (usrctrl != null)
                    {
                        foreach (Control ctrl in usrctrl.Controls)
                        {
                            SetUpField(ctrl, recordNumber);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Initializes the form and its fields with data from the CE.
        /// </summary>
        public void InitialiseFields(int recordNumber = -1)
        {
            // While set, Notify_Change ignores the change events raised by loading values into
            // controls. Without it, loading a form would push every value back to the CE.
            modProjectGlobals.blnInitialisingFields = true;
            try
            {
                foreach (var ctrlItem in ctrlItems())
                {
                    InitialiseField(ctrlItem, recordNumber);
                }

                // The second pass walks the parent's direct children and their containers to set
                // navigator positions and record numbers. It covers controls that are not on the field
                // list, such as frames and tab pages.
                foreach (Control userControl in Parent.Controls)
                {
                    SetUpField(userControl, recordNumber);
                }
            }
            finally
            {
                modProjectGlobals.blnInitialisingFields = false;
            }
        }

        /// <summary>
        /// Gets the label from the CE and sets the field's label to the CE's label
        /// </summary>
        /// <param name="field">Field which needs its label updated</param>
        private void SetFieldLabel(Ifield field)
        {
            //Get label from the CE
            string strLabel = ((ITransMessage)modProjectGlobals.TransformerInterface).GetFieldLabel(field.GetUIID());

            //If CE returns an empty string, use the field's default label
            if (string.IsNullOrEmpty(strLabel))
            {
                strLabel = field.GetName();
            }

            field.SetName(strLabel);
        }

        /// <summary>
        /// Overload of SetFieldLabel, appends the ToolTip label to the field label if it exists and saves the modified label
        /// to the field
        /// </summary>
        /// <param name="field">Field which needs its label updated</param>
        private void SetNavFieldLabel (Ifield field)
        {
            string strLabel = modProjectGlobals.TransformerInterface.GetNavLabelByUIID(field.GetUIID());
            string strToolTipLabel = string.Empty;

             //If CE returns an empty string, use the field's default label
            if (string.IsNullOrEmpty(strLabel))
            {
                strLabel = field.GetName();
            }

            ////Get tooltip label from the CE and append to field's main label
            strToolTipLabel = modProjectGlobals.TransformerInterface.GetTierLabelByUIID(field.GetUIID());
            
            // The navigator label and tier label are joined with "|" for the field to split.
            field.SetName(strLabel + "|" + strToolTipLabel);
        }

        /// <summary>
        /// Sets the Field's enabled state based on the CE's visibility properties and records the result in it's label.
        /// </summary>
        /// <param name="field">Field which needs its enabled state updated</param>
        private void SetEnabledProperty (Ifield field)
        {
            //Get visibility enumerations from the CE
            short shtFactoryVisible = modProjectGlobals.TransformerInterface.GetFactoryVisible(field.GetUIID());
            bool blnCustVisInFact = modProjectGlobals.TransformerInterface.GetCustVisInFact(field.GetUIID());
            
            //Set visibility and append state to Field's label
            if (modProjectGlobals.TransformerInterface.FactoryMode)
            {
                // In factory mode a field is shown only when the factory level is at least its
                // factory-visible level.
                if (modProjectGlobals.TransformerInterface.FactoryLevel >= shtFactoryVisible)
                {
                    //Item is enabled or disabled in factory mode
                    if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(field.GetUIID(), field.GetRecordNr()) == true)
                    {
                        field.SetEnabled();
                    }
                    else
                    {
                        field.SetDisabled();
                    }

                }
                else
                {
                    //Item is not visible in Factory mode
                    field.SetInvisible();
                }
            }
            else
            {
                // A factory-visible level of 0 shows the field in customer mode, with its enabled
                // state taken from the CE.
                if (shtFactoryVisible == 0)
                {
                    //Item is always visable
                    if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(field.GetUIID(), field.GetRecordNr()) == true)
                    {
                        field.SetEnabled();
                        return;
                    }
                    field.SetDisabled();
                    return;
                }
                // A field that customers may see in factory mode is shown but always disabled.
                if (blnCustVisInFact == true)
                {
                    //Item is visable, but disabled
                    field.SetDisabled();
                    return;
                }
                else
                {
                    //Item is not visible for this user level
                    field.SetInvisible();
                }
            }
        }

        /// <summary>
        /// Inspects the type of field of a clsControlItem and calls a function to populate the field with various 
        /// members from the CE
        /// </summary>
        /// <param name="item">clsControlItem container for the Field</param>
        private void InitialiseField(clsControlItem item, int recordNumber)
        {
            Ifield field = null;
            object value = null;
            fldGridField gridField = null;
            Igrid grid = null;
            Inavigator navigator = null;
            fldSliderField sliderControl = null;
            bool blnSuccess = false;

            // The record number is applied before any CE read below, so every GetValueByUIID call
            // uses the requested record.
            if (recordNumber != -1)
            {
                var fld = item.Field;
                if (fld != null)
                {
                    fld.SetRecordNumber(recordNumber);
                }
            }

            switch (item.FieldTypeName)
            {
                case "fldFrame":
                    break;
                case "fldTrigger":
                    field = item.Field;
                    SetTriggerEnabledState(field);
                    field = null;
                    break;
                case "fldTextField":
                case "EncryptionKeyField":
                    {
                        field = item.Field;
                        //Assign label
                        SetFieldLabel(field);

                        //Enable/Disable/Invisible
                        value = modProjectGlobals.TransformerInterface.GetValueByUIID(field.GetUIID(), field.GetRecordNr());
                        // Only a resolved value is shown and gets the CE's enabled or visible
                        // state. A null or "Undefined" value leaves the field disabled and keeps
                        // its previous display.
                        if (value != null && value.ToString() != "Undefined")
                        {
                            field.SetValue(value);
                            SetEnabledProperty(field);
                        }
                        else
                        {
                            field.SetDisabled();
                        }

                         //Width has been modified to fit in with the width of containing groupbox
                        field.SetUIWidth(modProjectGlobals.TransformerInterface.GetUIWidthByUIID(field.GetUIID()));

                        if (field.GetVisible())
                        {
                            field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                        }

                        field = null;
                        break;
                    }
                case "fldCheckboxField":
                    {
                        field = item.Field;

                        //Assign label
                        SetFieldLabel(field);

                        //Check for valid value
                        value = modProjectGlobals.TransformerInterface.GetValueByUIID(field.GetUIID(), field.GetRecordNr());

                        // A non-numeric value, such as "Undefined", shows the checkbox as
                        // DSDBM_DISABLED rather than passing text to a checkbox.
                        field.SetValue(XpaCore.CommonGlobals.IsNumeric(value) ? value : dsdbm_enable_t.DSDBM_DISABLED);

                        //Enable/Disable/Invisible
                        if (value != null && value.ToString() != "Undefined")
                        {
                            SetEnabledProperty(field);
                        }
                        else
                        {
                            field.SetDisabled();
                        }

                        //Width has been modified to fit in with the width of containing groupbox
                        field.SetUIWidth(modProjectGlobals.TransformerInterface.GetUIWidthByUIID(field.GetUIID()));

                        if (field.GetVisible())
                        {
                            field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                        }

                        field = null;
                        break;
                    }
                case "fldComboField":
                {
                    var combo = (fldComboField) item.Field;

                    field = combo;

                    //Assign label
                    SetFieldLabel(field);

                    //Populate combo
                    var vItems = new ComboItems();
                    blnSuccess = false;

                    // The combo is bound only when the CE returns items. An empty or failed list
                    // leaves the field disabled, because there is nothing to pick.
                    if (modProjectGlobals.TransformerInterface.GetComboItemsByUIID(field.GetUIID(), field.GetRecordNr(), ref vItems))
                    {
                        combo.DataSource = vItems;
                        blnSuccess = true;
                    }

                    if (blnSuccess)
                    {
                        //Enable/Disable/Invisible - Check that item count is > 0
                        if (vItems.Count > 0)
                        {
                            SetEnabledProperty(field);
                        }
                        else
                        {
                            field.SetDisabled();
                        }
                    }
                    else
                    {
                        //Encountered error
                        field.SetDisabled();
                    }

                    //Assign selected index
                    value = modProjectGlobals.TransformerInterface.GetValueByUIID(field.GetUIID(), field.GetRecordNr());

                    // The selected value is read after binding, so it can match an item. A
                    // non-numeric value falls back to 0.
                    field.SetValue(XpaCore.CommonGlobals.IsNumeric(value) ? value : 0);
                    
                    field.SetUIWidth(modProjectGlobals.TransformerInterface.GetUIWidthByUIID(field.GetUIID()));

                    if (field.GetVisible())
                    {
                        field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                    }

                    field = null;
                    break;
                }
                case "fldIdTrackerField":
                case "fldIdTrackerFieldLegacy":
                    {
                        field = item.Field;
                        //Assign label
                        SetFieldLabel(field);

                        //Enable/Disable/Invisible
                        value = modProjectGlobals.TransformerInterface.GetValueByUIID(field.GetUIID(), field.GetRecordNr());
                        if (value.ToString() != "Undefined")
                        {
                            SetEnabledProperty(field);
                        }
                        else
                        {
                            field.SetDisabled();
                        }

                        //Populate the field with a value retrieved from the CE
                        field.SetValue(value.ToString() == "Undefined" ? string.Empty : value);

                        //Adjust width to match containing field
                        field.SetUIWidth(modProjectGlobals.TransformerInterface.GetUIWidthByUIID(field.GetUIID()));

                        if (field.GetVisible())
                        {
                            field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                        }

                        field = null;
                        break;
                    }
                case "fldGridField":
                {
                    gridField = (fldGridField)item.Field;
                    field = gridField;
                    grid = gridField;
                    grid.SetColumns();

                    // A disabled grid is not rebound here. Its columns are still set, and its
                    // enabled state is then taken from the CE.
                    if (field.GetEnabled())
                    {
                        PopulateGrid(gridField);
                    }

                    SetGridEnabledState(gridField);

                    field = null;
                    grid = null;
                    gridField = null;
                    break;
                }
                case "fldPageNavigator":

                    navigator = item.Navigator;

                    //If this navigator uses positionStorage for a storage position, then the navigate 
                    //cannot provide populate the other fields
                    if (String.IsNullOrEmpty(navigator.GuideUIID) )
                    {
                        break;
                    }

                    //Assign label
                    field = item.Field;
                    SetNavFieldLabel (field);

                    navigator.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(navigator.GuideUIID);

                    navigator.UpdateDropDownLabel();
                    break;
                case "fldSliderField":

                    field = item.Field;
                    sliderControl = (fldSliderField)item.Field;

                    // Min, max and step are loaded before SetValue, so the value is checked
                    // against this slider's range rather than against defaults.
                    sliderControl.Min = modProjectGlobals.TransformerInterface.GetMinRangeByUIID(field.GetUIID());
                    sliderControl.Max = modProjectGlobals.TransformerInterface.GetMaxRangeByUIID(field.GetUIID());
                    sliderControl.Step = modProjectGlobals.TransformerInterface.GetStepByUIID(field.GetUIID());

                    //Assign label
                    SetFieldLabel(field);

                    //SetValue tries to validate if the value is within the range, however when the form
                    //is first loading the min/max might not be set yet, so the first time round the displaying
                    //label does not reflect the current value
                    value = modProjectGlobals.TransformerInterface.GetValueByUIID(field.GetUIID(), field.GetRecordNr());
                    // A non-numeric value is not set, and the slider keeps its current position.
                    if (CommonGlobals.IsNumeric(value))
                    {
                        field.SetValue(value);
                    }

                    //Enable/Disable/Invisible
                    if (value.ToString() != "Undefined")
                    {
                        SetEnabledProperty(field);
                    }
                    else
                    {
                        field.SetDisabled();
                    }

                    //Width has been modified to fit in with the width of containing groupbox
                    field.SetUIWidth(modProjectGlobals.TransformerInterface.GetUIWidthByUIID(field.GetUIID()));

                    if (field.GetVisible())
                    {
                        field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                    }

                    string parameter = modProjectGlobals.TransformerInterface.GetParameterForConnectedRadio("SliderSafetyFactor", sliderControl.SafetyMarginParameter);

                    if (string.IsNullOrEmpty(parameter))
                    {
                        break;
                    }
                    sliderControl.SafetyMargin = Convert.ToDouble(parameter);
                    break;

                case "fldTreeField":

                    field = item.Field;
                    ((Itree) field).LoadTree();

                    //Enable/Disable/Invisible
                    SetEnabledProperty(field);

                    // The tree takes its help id whether or not it is visible, unlike the other
                    // field types.
                    field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                    break;

                case "fldCalInstructions":
                    var calInstructions = (ICalInstructions)item.Field;
                    calInstructions.Instructions = modProjectGlobals.TransformerInterface.GetInstructions(calInstructions.InstructionSetId);
                    break;

                case "fldDmrMatrix":
                    field = item.Field;
                    field.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(field.GetUIID()));
                    break;
            }
        }

        public void SetEnableDisableByUIID(string uiid, bool enabled, int recordNumber)
        {
            Igrid grid = null;
            string lst = string.Empty;
            Itree tree = null;

            foreach (var item in ctrlItems())
            {
                switch (item.FieldTypeName)
                {
                    case "fldCheckboxField":
                    case "fldComboField":
                    case "fldIdTrackerField":
                    case "fldIdTrackerFieldLegacy":
                    case "fldTextField":
                    case "EncryptionKeyField":
                    case "fldSliderField":
                    case "fldTrigger":
                        // A field matches only on both UIID and record number, so each record of a
                        // navigated field is switched on its own.
                        if (!(item.Field.GetUIID() == uiid))
                        {
                            continue;
                        }

                        //Check that the passed record number matches the fields record number...
                        if (!(item.Field.GetRecordNr() == recordNumber))
                        {
                            continue;
                        }

                        // A field named by the CE is clearing the not-found state that
                        // UIIDNotFound set.
                        item.Field.GetUIIDNotFound = false;

                        //If the item is invisible, we needn't do anything more..
                        if (item.Field.GetVisible() == true)
                        {
                            if (enabled == true)
                            {
                                item.Field.SetEnabled();
                            }
                            else
                            {
                                item.Field.SetDisabled();
                            }
                        }

                        // Fields tagged "ipAddr" share one UIID across several controls, so the
                        // search goes on to the next matching control. Every other field type
                        // stops at the first match.
                        if (item.Control.Tag != null)
                        {
                            if (item.Control.Tag.ToString().Contains("ipAddr"))
                            {
                                continue;
                            }
                        }

                        return;
                    case "fldGridField":

                        //Skip checking grid column enables/disables for invalid record numbers(when the recordnumber is -1 the whole
                        //row is affected)
                        if (recordNumber != -1)
                        {
                            continue;
                        }

                        grid = (Igrid)item.Field;

                        lst = grid.GetUIIDList();

                        // InStr is 1-based and returns 0 when not found, so > 0 means the UIID
                        // appears in the grid's UIID list. This is a substring match, so a UIID
                        // contained in a longer one also matches.
                        if (Strings.InStr(lst, uiid, CompareMethod.Binary) > 0)
                        {
                            if (enabled == true)
                            {
                                grid.SetColumnEnabled(uiid);
                            }
                            else
                            {
                                grid.SetColumnDisabled(uiid);
                            }
                        }
                        else if (XpaCore.CommonGlobals.EqualsIgnoreCaseInvariant(grid.GetGridID(), uiid))
                        {
                            if (enabled)
                            {
                                item.Field.SetEnabled();
                            }
                            else
                            {
                                item.Field.SetDisabled();
                            }
                        }

                        grid = null;
                        break;

                    case "fldPageNavigator":
                        // Navigators are never switched by the CE's enabled rules.
                        continue;

                    case "fldTreeField":

                        tree = (Itree)item.Field;

                        lst = tree.UiidList;

                        // Trees take the state per UIID. Only UIIDs found in the tree's list are
                        // passed on.
                        if (Strings.InStr(lst, uiid, CompareMethod.Binary) != 0)
                        {
                            tree.set_UiidProperty(uiid, enabled);
                        }
                        tree = null;
                        break;
                }
            }
        }

        /// <summary>
        /// Called by the CE in order to set the UI invisible
        /// </summary>
        public void UIIDNotFound(string uiid)
        {
            foreach (var item in ctrlItems())
            {
                Ifield oCtrl = item.Field;
                // Only the first field with this UIID is hidden.
                if (oCtrl.GetUIID() == uiid)
                {
                    oCtrl.UIIDNotFound();
                    break;
                }
            }
        }

        /// <summary>
        /// Called by the CE to provide updated data to the fields within the form's page.
        /// </summary>
        /// <param name="uiid">UIID of the field</param>
        /// <param name="recordNumber">The record number of the item</param>
        /// <param name="value">The value of the field</param>
        public void UpdateUIFieldByUIID(string uiid, int recordNumber, object value)
        {
            string mGridUIIDList = string.Empty;
            Igrid mGrid = null;
            Inavigator mNavigator = null;
            Itree oTree = null;

            // The CE may call from another thread. The loop is marshalled to the control's thread,
            // because it touches controls.
            this.InvokeIfRequired(() =>
                                  {
                                      foreach (var item in ctrlItems())
                                      {
                                          Ifield oCtrl = item.Field;

                                          if (oCtrl is fldGridField)
                                          {
                                              mGrid = (Igrid)oCtrl;
                                              mGridUIIDList = mGrid.GetUIIDList();

                                              // Grids take the update for any UIID in their column
                                              // list, at the given record.
                                              if (Strings.InStr(mGridUIIDList, uiid, CompareMethod.Binary) > 0)
                                              {
                                                  mGrid.SetValue(uiid, recordNumber, value);
                                              }
                                          }
                                          else if (oCtrl is fldPageNavigator)
                                          {
                                              mNavigator = item.Navigator;
                                              // A change to the guide UIID means the record count
                                              // or labels may have changed, so the dropdown label
                                              // is refreshed.
                                              if (uiid == mNavigator.GuideUIID)
                                              {
                                                  mNavigator.UpdateDropDownLabel();
                                              }
                                              if (uiid == mNavigator.StoragePositionUIID)
                                              {
                                                  // The storage value is the navigator's position. It
                                                  // is assigned only when it differs, so no position
                                                  // change is raised when nothing moved.
                                                  int pos = Convert.ToInt32(value);
                                                  if (mNavigator.Position != pos)
                                                  {
                                                      mNavigator.Position = pos;
                                                  }
                                              }
                                          }
                                          else if (oCtrl is Itree)
                                          {
                                              oTree = (Itree)oCtrl;

                                              if (Strings.InStr(oTree.UiidList, uiid, CompareMethod.Binary) != 0)
                                              {
                                                  oTree.set_UiidValue(uiid, recordNumber, value);
                                              }
                                          }
                                          else
                                          {
                                              // Plain fields update only when both UIID and record
                                              // number match, so other records of the same UIID
                                              // keep their values. The CE names a field as its
                                              // schema spells the UIID, in any case.
                                              if (CommonGlobals.EqualsIgnoreCaseInvariant(oCtrl.GetUIID(), uiid) && recordNumber == oCtrl.GetRecordNr())
                                              {
                                                  oCtrl.SetValue(value);
                                                  oCtrl.GetUIIDNotFound = false;
                                              }
                                          }
                                      }
                                  });
        }
        #endregion

        #region Notify functions
        /// <summary>
        /// Validates the form.
        /// </summary>
        /// <param name="closingForm">Set to true if the form is being closed, otherwise set to false.  Not being closed means it is a navigate within the page/app</param>
        /// <returns>True if validation passed</returns>
        public bool ValidateForm(bool closingForm)
        {
            return ValidateForm(closingForm, false);
        }

        /// <summary>
        /// Validates the form.  This method has a parameter to indicate if this is a parent navigator change, which will allow the form to be moved from
        /// (using hard intelligence).  If the call is not originating from the parent navigator, we cannot leave the form using hard intelligence rules.
        /// </summary>
        /// <param name="closingForm">Set to true if the form is being closed, otherwise set to false.  Not being closed means it is a navigate within the page/app</param>
        /// <param name="isParentNavigatorChange">True if this method is called to handle a parent navigator change</param>
        /// <returns>True if validation passed</returns>
        private bool ValidateForm(bool closingForm, bool isParentNavigatorChange)
        {
            // Validation is done by the CE. It is keyed on the parent page's type name and on the
            // caption of the main window's Frame1.
            return modProjectGlobals.TransformerInterface.FormValidationByFormName(Parent.GetType().Name, modProjectGlobals.frmMain.Frame1.Text, closingForm, isParentNavigatorChange);
        }

        /// <summary>
        /// Sorts a grid by the requested column in the CE and repopulates the grid.
        /// </summary>
        /// <param name="item">The grid field item</param>
        internal void Notify_SortColumnByUIID(clsControlItem item, Garteno.Utilities.EventArgs<string> e)
        {
            string sGridUIID;
            fldGridField oGrid;
            int iRecord;
            if (item.FieldTypeName == "fldGridField")
            {
                sGridUIID = e.Data;
                iRecord = 0;
                // The CE sorts, and through the ref argument it gives the record to select
                // afterwards. That record is used as the grid's cursor after the rebind.
                modProjectGlobals.TransformerInterface.SortByUIID(sGridUIID, ref iRecord);

                oGrid = (fldGridField)item.Field;
                PopulateGrid(oGrid, iRecord);

                modProjectGlobals.TransformerInterface.RaiseFieldHasChanged();

                // Each navigator of the grid is re-set at its current position, so its dropdown
                // labels follow the new record order.
                foreach (var n in GetGridNavigators(oGrid.ID))
                {
                    n.SetPositionAndUpdateDropDown(n.Position);
                }

            }
        }
        
        internal bool Notify_Validate(clsControlItem item)
        {
            //If field is navigator, do nothing and return true
            //Navigation updating is already performed by the path events assigned to the object
            if (item.FieldTypeName == "fldPageNavigator")
            {
                // Navigators are never written to the CE from here, and they always pass.
                return true;
            }

            bool blnSuccess = true;
            // A field whose UIID the CE could not find is not uploaded, and validation counts as
            // passed.
            if (!item.Field.GetUIIDNotFound)
            {
                if (item.Field.GetValue() != null)
                {
                    object objValue = item.Field.GetValue();
                    //Upload value to CE if there is a legimate value and it has changed
                    if (objValue.ToString() != "Undefined")
                    {
                        // The values are compared as trimmed text. Edits that only add or remove
                        // spaces at the ends are not sent, and an unchanged field does not call
                        // SetValueByUIID at all.
                        if (Strings.Trim(modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr()).ToString()) != Strings.Trim(objValue.ToString()))
                        {
                            //Log before setting value.
                            UserLog.LogSetValue
                            (
                                item.Field.GetName(),
                                item.Field.GetRecordNr(),
                                item.FieldTypeName == "EncryptionKeyField" ? "********" : item.Field.GetTextValue()
                            );

                            blnSuccess = modProjectGlobals.TransformerInterface.SetValueByUIID(item.Field.GetUIID(), objValue, item.Field.GetRecordNr(), true, false, true);
                        }
                    }
                }
            }

            // The result also decides OKToLeaveForm. A failed upload blocks leaving until a later
            // validation succeeds.
            _okToLeaveForm = blnSuccess;
            if (blnSuccess)
            {
                // Dependent controls are re-evaluated only after a successful upload.
                Notify_Validated(item, false);
            }
            return blnSuccess;
        }

        internal void Notify_Escape(clsControlItem item)
        {
            RevertControl(item);  
        }

        #region FleetPro-specific methods

        /// <summary>
        /// Determines whether the given field is currently mapped to FleetPro.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <param name="uiid">The item's UIID.</param>
        /// <param name="recordNumber">The index of the item.</param>
        /// <returns><see langword="true" /> if the field is mapped to FleetPro.</returns>
        public bool IsFieldInFleetConfiguration(clsControlItem item, string uiid, int recordNumber)
        {
            Inavigator navigator = null;
            if (item.FieldTypeName == "fldGridField")
            {
                // The navigator is looked up through the grid for grid fields and through the
                // field's navigator stream for all others. The lookup is made even when fleet mode
                // is off.
                navigator = GetNavigatorByGridUiid(((fldGridField)item.Control).ID);
            }
            else
            {
                navigator = GetNavigator(Convert.ToString((item.Field.GetNavigatorStream())));
            }

            if (!modProjectGlobals.TransformerInterface.FleetPro.InFleetConfigurationMode)
            {
                return false;
            }

            // The mapping sent to FleetPro has the same layout as the one built in
            // AddFieldToSpreadsheet, so a field is found as mapped only when the UIID, record and
            // navigator positions all match.
            var fieldMappingInfo = GenerateFieldMappingInfo(uiid, recordNumber, ListNavigators(navigator));
            var result = modProjectGlobals.TransformerInterface.FleetPro.FleetConfigurationFieldIsMapped(fieldMappingInfo);
            return result;
        }

        #endregion

        internal void Notify_Validated(clsControlItem item, bool addDeleteRepeatOrInsert)
        {
            //Update all other controls
            if (item.Field == null)
            {
                return;
            }

            // After any accepted change, every control takes its enabled state from the CE again,
            // because one value can switch others.
            foreach (var ctrl in _ctrlItems)
            {
                var field = ctrl.Field;

                if (ctrl.FieldTypeName == "fldTreeField")
                {
                    var tree = (Itree)ctrl.Field;
                    string uiidList = tree.UiidList;
                    // A tree's UIID list is separated by "|". Each UIID is re-evaluated for
                    // records 1 up to and including its CE record count.
                    string[] uiids = uiidList.Split('|');

                    foreach( var uiid in uiids)
                    {
                        for (int i = 1; i <= modProjectGlobals.TransformerInterface.GetRecordCountByUIID(uiid); i++)
                        {
                            SetEnableDisableByUIID(uiid, modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(uiid, i), i);
                        }
                    }
                }
                else if (ctrl.FieldTypeName == "fldGridField")
                {
                    // The grid that has just been added to, deleted from, repeated or inserted
                    // into was already rebound by its handler, so it is skipped.
                    if (item.Equals(ctrl) && addDeleteRepeatOrInsert)
                    {
                        continue;
                    }

                    var grid = (Igrid)ctrl.Field;

                    var navigator = item.Field as fldPageNavigator;
                    // The grid driven by the changing navigator is skipped, so its state is not
                    // changed during the navigator's own move.
                    if (navigator != null && navigator.GridControl != null &&
                        grid.GetGridID() == navigator.GridControl.ID)
                    {
                        continue;
                    }

                    SetGridEnabledState((fldGridField)ctrl.Field);
                }
                else if (ctrl.FieldTypeName == "fldTrigger")
                {
                    SetTriggerEnabledState(ctrl.Field);
                }
                else
                {
                    // Every other field, including navigators, is re-checked at its own UIID and
                    // record.
                    string uiid = field.GetUIID();
                    int recordnr = field.GetRecordNr();
                    SetEnableDisableByUIID(uiid,
                        modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(uiid, recordnr), recordnr);
                }
            }
        }

        internal void Notify_GotFocus(clsControlItem item)
        {
            fldTextField oTextField = null;
            string str_Validation = string.Empty;

            switch (item.FieldTypeName)
            {
                case "fldTextField":
                case "EncryptionKeyField":
                {
                    oTextField = (fldTextField)item.Field;

                    //Get Uppercase st & pattern
                    _formatEdit.UpperCase = true;

                    // Text and id tracker fields take their upper-case setting and input mask from
                    // the CE on each focus. An empty or "Undefined" pattern leaves no mask.
                    str_Validation = modProjectGlobals.TransformerInterface.GetUIValidationByUIID(item.Field.GetUIID());
                    _formatEdit.FormatMask = string.Empty;


                    if (!XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(str_Validation))
                    {
                        _formatEdit.FormatMask = str_Validation;
                    }

                    _formatEdit.TextBox = oTextField.TextBox;
                    break;
                }
                case "fldGridField":
                {
                    //Grid doesn't support validation setup at the moment
                    //Also has its own gotfocus event
                    break;
                }
                case "fldCheckboxField":
                case "fldComboField":
                {
                    // The CE value at focus time is kept so that Escape can restore it. These
                    // field types write to the CE on each change rather than on validation.
                    ValueWhenGotFocus = modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr());

                    break;
                }
                case "fldIdTrackerField":
                case "fldIdTrackerFieldLegacy":
                {
                    //Get Uppercase st & pattern
                    _formatEdit.UpperCase = true;

                    str_Validation = modProjectGlobals.TransformerInterface.GetUIValidationByUIID(item.Field.GetUIID());
                    _formatEdit.FormatMask = string.Empty;

                    if (!XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(str_Validation))
                    {
                        _formatEdit.FormatMask = str_Validation;
                    }

                    _formatEdit.ComboBox = item.FieldTypeName == "fldIdTrackerFieldLegacy" ? ((fldIdTrackerFieldLegacy) item.Field).Combo1 : ((fldIdTrackerField) item.Field).Combo1;

                    ValueWhenGotFocus = modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr());

                    break;
                }
                case "fldSliderField":
                {
                    modProjectGlobals.TransformerInterface.EnterFocusByUIID(item.Field.GetUIID(), item.Field.GetValue(), item.Field.GetRecordNr());
                    break;
                }
            }

            // The CE is told of every focus, including grids and types without their own case.
            modProjectGlobals.TransformerInterface.GotFocus(item.Field.GetUIID());
        }

        internal void Notify_LostFocus(clsControlItem item)
        {
            Igrid oGrid = null;

            switch (item.FieldTypeName)
            {
                case "fldTextField":
                case "EncryptionKeyField":
                {
                    _formatEdit.TextBox = null; 
                    break;
                }
                case "fldGridField":
                {
                    oGrid = (Igrid)item.Field;

                    // A grid reports focus loss under its grid ID, with no value and record -1.
                    modProjectGlobals.TransformerInterface.ExitFocusByUIID(oGrid.GetGridID(), null, -1);
                    break;
                }
                case "fldSliderField":
                {
                    modProjectGlobals.TransformerInterface.ExitFocusByUIID(item.Field.GetUIID(), item.Field.GetValue(), item.Field.GetRecordNr());
                    break;
                }
            }

            modProjectGlobals.TransformerInterface.LostFocus(item.Field.GetUIID());
        }

        internal void Notify_Click(clsControlItem item, bool fromClick)
        {
            if (!item.Field.GetEnabled())
            {
                return;
            }

            Notify_Change(item, fromClick);
        }

        public void Notify_Change(clsControlItem item)
        {
            Notify_Change(item, false);
        }

        public void Notify_Change (clsControlItem item, bool fromClick)
        {
            //Don't upload value to CE if control is disabled
            object value = null;

            if (!item.Field.GetEnabled())
            {
                return;
            }

            //Don't perform notify change if InitialiseFields is still running
            if (modProjectGlobals.blnInitialisingFields)
            {
                return;
            }

            switch (item.FieldTypeName)
            {
                case "fldGridField":

                    // Text and grid edits only mark the page changed here. Text values are
                    // uploaded later by Notify_Validate.
                    modProjectGlobals.TransformerInterface.RaiseFieldHasChanged();
                    break;

                case "fldPageNavigator":
                    break;

                case "fldTreeField":
                    break;
                case "fldTextField":
                case "EncryptionKeyField":
                {
                    modProjectGlobals.TransformerInterface.RaiseFieldHasChanged();
                    break;
                }
                case "fldTrigger":
                    // Triggers run only on an actual click, never on a plain change event.
                    if (fromClick)
                    {
                        UserLog.LogInfo("Executing trigger '{0}'.", item.Field.GetName());
                        modProjectGlobals.TransformerInterface.ExecuteTrigger(item.Field.GetUIID(), item.Field.GetRecordNr());
                    }
                    break;

                case "fldComboField":
                case "fldIdTrackerField":
                case "fldIdTrackerFieldLegacy":
                case "fldCheckboxField":
                case "fldSliderField":

                    value = item.Field.GetValue();

                    if (modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr()).ToString().Trim() !=
                        value.ToString().Trim())
                    {
                        // The log entry is written only when the value really differs from the CE.
                        XpaCore.UserLog.LogSetValue(item.Field.GetName(), item.Field.GetRecordNr(), item.Field.GetTextValue());
                    }

                    // If the CE rejects the value, the field shows the CE's value again and
                    // Notify_Validated is skipped.
                    if (!modProjectGlobals.TransformerInterface.SetValueByUIID(item.Field.GetUIID(), value, item.Field.GetRecordNr(), true, false, true))
                    {
                        item.Field.SetValue(modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr()));
                        return;
                    }

                    break;
            }

            Notify_Validated(item, false);
        }

        internal void Notify_ImportRecordByPaste(clsControlItem Item, ImportRecordsByPasteEventArgs importArgs)
        {
            fldGridField oGrid;

            if (Item.FieldTypeName == "fldGridField")
            {
                oGrid = (fldGridField)Item.Field;
                
                // With no text on the clipboard there is nothing to import, so the main window and
                // the update mode stay as they are.
                if (!Clipboard.ContainsText())
                {
                    return;
                }

                // The main window's enabled state is saved and restored when the import completes.
                // Live UI updates stay off for the duration of the import, so each pasted row does
                // not refresh the page.
                bool oldEnabledValue = modProjectGlobals.frmMain.Enabled;

                Action completedAction = () =>
                {
                    // The completion action may run off the UI thread, so the changes to controls
                    // go through InvokeIfRequired.
                    this.InvokeIfRequired(() => modProjectGlobals.frmMain.Enabled = oldEnabledValue);

                    var gridField = (Igrid)Item.Field;

                    this.InvokeIfRequired(() => UpdateNavigatorByGridId(gridField.GetGridID()));
                    // Live updates are switched back on only after the navigators are refreshed.
                    Notify_SetProviderUpdateUIOnFieldChange(true);
                };

                Notify_SetProviderUpdateUIOnFieldChange(false);
                this.InvokeIfRequired(() => modProjectGlobals.frmMain.Enabled = false);

                modProjectGlobals.TransformerInterface.BeginImportRecordByPaste(oGrid.ID, importArgs.UIIDList, importArgs.DisabledColumns, Clipboard.GetText(), importArgs.SelectedRecords, completedAction);
            }
        }

        /// <summary>
        /// Refreshes the record count and position of all page navigators associated with a grid.
        /// </summary>
        /// <param name="gridId">The grid's ID.</param>
        public void UpdateNavigatorByGridId(string gridId)
        {
            foreach (var ctrlItem in ctrlItems())
            {
                switch (ctrlItem.FieldTypeName)
                {
                    //Update all page navigators associated with this grid
                    case "fldPageNavigator":
                    {
                        var nav = ctrlItem.Navigator;
                        if (nav.GridID == gridId)
                        {
                            //Update guide record count label
                            nav.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(nav.GuideUIID);

                            //Update Independent count label and recalculate position if the last record was repeated.
                            nav.SetPositionAndUpdateDropDown(nav.Position);
                        }
                        break;
                    }
                }
            }
        }

        internal void Notify_AddRecordNavigator(clsControlItem item, NavigatorEventArgs e)
        {
            int iRecord = 0;
            Inavigator navigator = e.Data;

            // A new navigator record goes after the last one. Example: with 5 records iRecord
            // starts at 6, and the CE may change it through the ref argument before it is used as
            // the new position.
            iRecord = navigator.NumberRecords + 1;

            UserLog.LogInfo("Adding record to '{0}'.", navigator.ComboLabel);

            if (modProjectGlobals.TransformerInterface.AddRecordByUIID(navigator.GuideUIID, navigator.GridID, ref iRecord))
            {
                //Update guide record count label
                navigator.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(navigator.GuideUIID);

                //Update independant count
                navigator.SetPositionAndUpdateDropDown(iRecord);
            }
        }

        internal void Notify_AddRecord(clsControlItem item)
        {
            DataRow oRow = null;
            Igrid mGridField = null;
            fldGridField mGrid = null;
            int RecordNr = 0;
            Action lateBindAction;
            var columnArray = new List<List<bool>>();
            oRow = null;

            //If the item is a grid, perform a record add in the CE
            if (item.FieldTypeName == "fldGridField")
            {
                mGridField = (Igrid)item.Field;
                mGrid = (fldGridField)mGridField;

                UserLog.LogInfo("Adding record to '{0}'.", mGridField.GetGridID());

                // RecordNr starts at 0 and is set by the CE to the number of the new record.
                if (modProjectGlobals.TransformerInterface.AddRecordByUIID(item.Field.GetUIID(), mGrid.ID, ref RecordNr))
                {
                    // With RebindOnAdd the grid is rebuilt inside an atomic operation. Otherwise
                    // one row is built from the CE's values and appended, together with its
                    // per-cell enabled flags.
                    if (mGrid.RebindOnAdd)
                    {
                        lateBindAction = () =>
                                         {
                                             //Datasource needs an updated record count to generate the correct datasheet, so this needs to occur before the datasource is made.
                                             PopulateGrid(mGrid);

                                             mGridField.SetSelectedRow((RecordNr));
                                         };
                        mGrid.PerformAtomicOperation(lateBindAction);
                    }
                    else
                    {
                        oRow = mGridField.NewRow();
                        if (modProjectGlobals.TransformerInterface.GetArrayValues(mGridField.GetUIIDList(), oRow, ref columnArray, mGridField.GetEnableByCellCollection(), RecordNr))
                        {
                            mGridField.AppendRow(oRow, columnArray);
                        }
                    }

                    //Update all navigators in the form with the new record count and position
                    foreach (var n in GetGridNavigators(mGridField.GetGridID()))
                    {
                        //Update guide record count label
                        n.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(n.GuideUIID);

                        //Ensure the independent navigator count also matches.  This also has the effect refreshing the dropdown labels.
                        n.SetPositionAndUpdateDropDown(n.NumberRecords);
                    }
                }
            }

            // Notify_Validated runs even for non-grid items and failed adds, so the enabled states
            // are always re-evaluated.
            Notify_Validated(item, true);
        }

        private IEnumerable<Inavigator> GetGridNavigators(string gridId)
        {
            var gridNavigators = new List<Inavigator>();
            fldPageNavigator oNav = null;
            //Update all page navigators associated with this grid
            foreach (var oCtrlItem in ctrlItems())
            {
                switch (oCtrlItem.FieldTypeName)
                {
                    case "fldPageNavigator":
                    {
                        oNav = (fldPageNavigator) oCtrlItem.Navigator;

                        // Navigators without a grid are never returned, whatever their stream.
                        if (oNav.GridControl != null)
                        {
                            if (oNav.GridControl.ID == gridId)
                            {
                                gridNavigators.Add(oNav);
                            }
                        }
                        break;
                    }
                }
            }

            return gridNavigators;
        }

        internal void Notify_InsertRecord(clsControlItem item, RecordEventArgs e)
        {
            DataRow oRow = null;
            Inavigator oNav = null;
            fldPageNavigator oCtlNav;
            Igrid mGridField = null;
            fldGridField mGrid = null;
            int RecordNr = 0;
            Action lateBindAction;
            var columnArray = new List<List<bool>>();
            oRow = null;
            oNav = null;
            oCtlNav = null;

            //If the item is a grid, perform a record insert in the CE
            if (item.FieldTypeName == "fldGridField")
            {
                mGridField = (Igrid)item.Field;
                mGrid = (fldGridField)mGridField;
                RecordNr = e.RecordNumber;

                // Record numbers are 1-based. A record number of 0, meaning no row is selected,
                // inserts at the first record.
                if (RecordNr == 0)
                {
                    RecordNr = 1;
                }

                UserLog.LogInfo("Inserting record to '{0}' at record '{1}'.", mGridField.GetGridID(), RecordNr);

                if (modProjectGlobals.TransformerInterface.InsertRecordByUIID(item.Field.GetUIID(), RecordNr, mGrid.ID))
                {
                    if (mGrid.RebindOnAdd)
                    {
                        lateBindAction = () =>
                                         {
                                             //Datasource needs an updated record count to generate the correct datasheet, so this needs to occur before the datasource is made.
                                             PopulateGrid(mGrid);

                                             mGridField.SetSelectedRow((RecordNr));
                                         };
                        mGrid.PerformAtomicOperation(lateBindAction);
                    }
                    else
                    {
                        oRow = mGridField.NewRow();
                        if (modProjectGlobals.TransformerInterface.GetArrayValues(mGridField.GetUIIDList(), oRow, ref columnArray, mGridField.GetEnableByCellCollection(), RecordNr))
                        {
                            // Grid rows are 0-based. Example: inserting record 3 places the row at
                            // index 2.
                            mGridField.InsertRow(oRow, columnArray, RecordNr - 1);
                        }
                    }

                    foreach (var ctrlItem in ctrlItems())
                    {
                        //Update all navigators in the form with the new record count
                        switch (ctrlItem.FieldTypeName)
                        {
                            case "fldPageNavigator":
                                oNav = ctrlItem.Navigator;
                                oCtlNav = (fldPageNavigator) oNav;

                                if (oCtlNav.GridControl != null)
                                {
                                    if (oCtlNav.GridControl.ID == mGridField.GetGridID())
                                    {
                                        //Only the record count is refreshed here; the position is left unchanged.
                                        oNav.NumberRecords =
                                            modProjectGlobals.TransformerInterface.GetRecordCountByUIID(oNav.GuideUIID);
                                    }
                                }

                                oCtlNav = null;
                                oNav = null;
                                break;
                        }
                    }
                }
            }

            Notify_Validated(item, true);
        }

        internal void Notify_DeleteRecordNavigator(clsControlItem item, NavigatorEventArgs e)
        {
            Igrid oGrid = null;
            bool blnSuccess = false;
            int iPosition = 0;
            Inavigator oNav = e.Data;

            Ifield oTmp = null;

            // e.Result is true even when the CE refuses the delete.
            e.Result = true;

            iPosition = oNav.Position;

            UserLog.LogInfo("Deleting record '{0}' from '{1}'.", iPosition, oNav.ComboLabel);

            blnSuccess = modProjectGlobals.TransformerInterface.DeleteRecordsByUIID(oNav.GuideUIID, oNav.GridID, new[] { iPosition });

            if (blnSuccess == true)
            {
                // Grids are rebound only while live UI updates are on. During a paste import they
                // are refreshed when the import completes.
                if (modProjectGlobals.TransformerInterface.UpdateUIOnFieldChange)
                {
                    //Update Grids
                    foreach (var ctrlItem in ctrlItems())
                    {
                        switch (ctrlItem.FieldTypeName)
                        {
                            case "fldGridField":
                                oGrid = (Igrid) ctrlItem.Field;
                                PopulateGrid(oGrid);
                                break;
                        }
                    }
                }

                //Update Navigator
                oNav.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(oNav.GuideUIID);
                // The navigator is re-set at its current position, so the position and dropdown
                // follow the lower record count.
                oNav.SetPositionAndUpdateDropDown(oNav.Position);

                // When no records are left, every field on this navigator's stream is disabled
                // except the navigator itself, because there is no record for them to show.
                if (oNav.NumberRecords == 0)
                {
                    foreach (var ctrlItem in ctrlItems())
                    {
                        oTmp = ctrlItem.Field;
                        if (oTmp.GetNavigatorStream() == oNav.NavigatorStream)
                        {
                            switch (ctrlItem.FieldTypeName)
                            {
                                case "fldPageNavigator":
                                    break;
                                default:
                                    oTmp.SetDisabled();
                                    break;
                            }

                        }
                    }
                }
            }
        }

        internal void Notify_DeleteRecord(clsControlItem item, RecordEventArgs e)
        {
            bool blnUpdateScreen = false;
            Inavigator oNav = null;
            Ifield oTmp = null;
            Igrid oGrid = null;
            int iStream = 0;

            if (item.FieldTypeName == "fldGridField")
            {
                var oGridField = (fldGridField) item.Field;

                UserLog.LogInfo("Deleting record '{0}' from '{1}'.", e.RecordNumber, oGridField.ID);

                blnUpdateScreen = modProjectGlobals.TransformerInterface.DeleteRecordsByUIID(item.Field.GetUIID(), oGridField.ID, new[] { e.RecordNumber });

                // When live UI updates are off, the delete is reported as done without refreshing
                // the navigators.
                if (modProjectGlobals.TransformerInterface.UpdateUIOnFieldChange)
                {
                    if (blnUpdateScreen)
                    {
                        e.Result = true;
                        oGrid = (Igrid) item.Field;
                        foreach (var oNavigator in GetGridNavigators(oGrid.GetGridID()))
                        {
                            oNav = oNavigator;
                            int iRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(oNav.GuideUIID);
                            // Fields of the navigator's stream that show a deleted record go to the last
                            // one left before the new count moves the navigator: the move checks every
                            // field at the record it shows.
                            foreach (var oCtlItem in ctrlItems())
                            {
                                if (oCtlItem.Field.GetNavigatorStream() == oNav.NavigatorStream &&
                                    oCtlItem.FieldTypeName != "fldPageNavigator" && oCtlItem.Field.GetRecordNr() > iRecords)
                                {
                                    oCtlItem.Field.SetRecordNumber(iRecords);
                                }
                            }
                            oNav.NumberRecords = iRecords;
                            oNav.SetPositionAndUpdateDropDown(oNav.Position);
                            iStream = oNav.NavigatorStream;

                            if (oNav.NumberRecords == 0)
                            {
                                foreach (var oCtlItem in ctrlItems())
                                {
                                    oTmp = oCtlItem.Field;
                                    if (oTmp.GetNavigatorStream() == iStream &&
                                        oCtlItem.FieldTypeName != "fldPageNavigator")
                                    {
                                        oTmp.SetDisabled();
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    e.Result = true;
                }

                oGridField = null;
            }

            Notify_Validated(item, true);
        }

        internal void Notify_RepeatRecord(clsControlItem item, RecordEventArgs e)
        { 
            DataRow oRow = null;
            Igrid mGridField = null;
            fldGridField mGrid = null;
            int RecordNr = 0;
            Action lateBindAction;
            var columnArray = new List<List<bool>>();
            oRow = null;

            //If the item is a grid, perform a record repeat in the CE
            if (item.FieldTypeName == "fldGridField")
            {
                mGridField = (Igrid)item.Field;
                mGrid = (fldGridField)mGridField;
                RecordNr = e.RecordNumber;
                // Repeat needs a selected record. With 0 it returns before Notify_Validated.
                if (RecordNr == 0)
                {
                    return;
                }

                UserLog.LogInfo("Repeating record '{0}' of '{1}'.", RecordNr, mGridField.GetGridID());

                if (modProjectGlobals.TransformerInterface.RepeatRecordByUIID(item.Field.GetUIID(), RecordNr, mGrid.ID))
                {
                    if (mGrid.RebindOnAdd)
                    {
                        lateBindAction = () =>
                        {
                            //Datasource needs an updated record count to generate the correct datasheet, so this needs to occur before the datasource is made.
                            PopulateGrid(mGrid);

                            // The copy is the record just after the source. Example: repeating
                            // record 3 creates record 4, which is selected.
                            mGridField.SetSelectedRow((RecordNr + 1));
                        };
                        mGrid.PerformAtomicOperation(lateBindAction);
                    }
                    else
                    {
                        oRow = mGridField.NewRow();
                        
                        if (modProjectGlobals.TransformerInterface.GetArrayValues(mGridField.GetUIIDList(), oRow, ref columnArray, mGridField.GetEnableByCellCollection(), RecordNr + 1))
                        {
                            // The new row goes at index RecordNr, which is 0-based, so it sits
                            // right after the source row.
                            mGridField.InsertRow(oRow, columnArray, RecordNr);
                        }
                    }

                    foreach (var n in GetGridNavigators(mGridField.GetGridID()))
                    {
                        //Update all navigators in the form with the new record count and position
                        n.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(n.GuideUIID);
                        n.SetPositionAndUpdateDropDown(RecordNr + 1);
                    }
                }
            }

            Notify_Validated(item, true);
        }

        internal void Notify_RepeatRecordNavigator(clsControlItem control, NavigatorEventArgs e)
        {
            int iRecord = 0;
            Inavigator oNav = e.Data;

            iRecord = oNav.Position;

            UserLog.LogInfo("Repeating record '{0}' of '{1}'.", iRecord, oNav.ComboLabel);

            if (modProjectGlobals.TransformerInterface.RepeatRecordByUIID(oNav.GuideUIID, iRecord, oNav.GridID))
            {
                //Update guide record count label
                oNav.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(oNav.GuideUIID);
                //Update independant count
                oNav.SetPositionAndUpdateDropDown(iRecord + 1);
                //Ensure the independent navigator count matches the guide navigator.
                oNav.NumberRecords = modProjectGlobals.TransformerInterface.GetRecordCountByUIID(oNav.GuideUIID);
            }
        }

        /// <summary>
        /// Adds a FleetPro mapping for the given field to the fleet configuration spreadsheet.
        /// </summary>
        /// <param name="control">The field's control item.</param>
        /// <param name="uiid">The field's UIID.</param>
        /// <param name="recordNumber">The field's record number.</param>
        public void AddFieldToSpreadsheet(clsControlItem control, string uiid, int recordNumber)
        {
            Inavigator navigator = null;

            //Prompts the current user to provide a name for the parameter they wish to create, if the spreadsheet already exists.
            var changeFleetConfigurationForm = new frmAddToSpreadsheet(modProjectGlobals.TransformerInterface, uiid, recordNumber);

            // The name dialog is shown only when a spreadsheet already exists. Cancelling it adds
            // nothing. Otherwise the name is read from the form without showing it.
            if (modProjectGlobals.TransformerInterface.FleetPro.FleetConfigurationSpreadsheetExists() && changeFleetConfigurationForm.ShowDialog() != DialogResult.OK)
            {
                //User opted out of adding the field to the spreadsheet.
                return;
            }
            String userDefinedFieldName = changeFleetConfigurationForm.UserDefinedFieldName;

            if (control.FieldTypeName == "fldGridField")
            {
                navigator = GetNavigatorByGridUiid(((fldGridField)control.Control).ID);
            }
            else
            {
                navigator = GetNavigator(Convert.ToString((control.Field.GetNavigatorStream())));
            }

            // No mapping is added when the field name is empty.
            if (!string.IsNullOrEmpty(userDefinedFieldName))
            {
                string fieldLabel = ((ITransMessage)modProjectGlobals.TransformerInterface).GetFieldLabel(uiid);

                UserLog.LogInfo("Adding FleetPro mapping for '{0}' to '{1}[{2}]'...", userDefinedFieldName, fieldLabel, recordNumber);
                
                modProjectGlobals.TransformerInterface.FleetPro.AddMapping(userDefinedFieldName, GenerateFieldMappingInfo(uiid, recordNumber, ListNavigators(navigator)));
            }
        }

        /// <summary>
        /// Removes the field from spreadsheet.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <param name="uiid">The uiid.</param>
        /// <param name="recordNumber">The record number.</param>
        public void RemoveFieldFromSpreadsheet(clsControlItem item, string uiid, int recordNumber)
        {
            Inavigator navigator = null;
            if (item.FieldTypeName == "fldGridField")
            {
                navigator = GetNavigatorByGridUiid(((fldGridField)item.Control).ID);
            }
            else
            {
                navigator = GetNavigator(Convert.ToString((item.Field.GetNavigatorStream())));
            }

            string fieldLabel = ((ITransMessage)modProjectGlobals.TransformerInterface).GetFieldLabel(uiid);

            UserLog.LogInfo("Removing FleetPro mapping from '{0}[{1}]'...", fieldLabel, recordNumber);

            modProjectGlobals.TransformerInterface.FleetPro.FleetConfigurationRemoveMapping(GenerateFieldMappingInfo(uiid, recordNumber, ListNavigators(navigator)));
        }

        /// <summary>
        /// Generates navigator information about a specific field.  Information generated consists of the field UIID/RecordIndex, and the navigator uiid's (and their children)
        /// </summary>
        /// <param name="uiid">The uiid to retrieve information for.  This UIID is added as the first pair of tuples simply becuase there are alot of lookups that would need to be done to find the uiid
        /// of the current item otherwise.
        /// </param>
        /// <param name="recordNumber">Record number for the current navigator</param>
        /// <param name="navigators">The array of navigators that will be included in the mapping array</param>
        /// <returns>An array of strings.
        ///     #0             String      Target field uiid
        ///     #1             String      Target field record number.
        ///     #N - If using navigators, any navigator and child navigator that exists.  Each additional navigator will add 3 tuples, for the guide, storage, and positions.
        ///           
        ///     Example output
        ///          if (result.Length == 5)
        ///             result[0] => Uiid of field that is being mapped
        ///             result[1] => Field's record number
        ///             result[2] => Navigator field's Uiid
        ///             result[3] => Navigator's storage position variable uiid
        ///             result[4] => Navigator's selected position
        /// </returns>
        private string[] GenerateFieldMappingInfo(string uiid, int recordNumber, Inavigator[] navigators)
        {
            int size = 0;
            string[] info = null;
            
            //Append the current UIID and RecordNumber to the start of the response.
            info = new string[2];
            info[0] = uiid;
            info[1] = recordNumber.ToString();

            if (navigators == null || navigators.Length == 0)
            {
                return info;
            }
            
            // Slot 0 holds the field UIID and slot 1 its record number, so the first navigator
            // triple must start at index 2. Starting size at 1 gives size + 1 = 5 after the first
            // pass. Example with two navigators and recordNumber 3: the first pass sets size to 4
            // and the array to 5 slots, filling [2] guide, [3] storage and [4] "3". The second
            // pass sets size to 7 and the array to 8 slots, filling [5] guide, [6] storage and [7]
            // that navigator's Position.
            size = (1);

            for (int i = 0; i <= navigators.Length - 1; i++)
            {
                size += 3;

                // Array.Resize keeps the earlier entries, so each pass only appends one triple of
                // guide UIID, storage UIID and position.
                Array.Resize(ref info, size + 1);
                var nav = navigators[i];
                info[size - 2] = nav.GuideUIID;
                info[size - 1] = nav.StoragePositionUIID;
                // The first navigator is the field's own one, so its position is the field's
                // record number. Outer navigators report where they currently stand.
                info[size] = (i == 0) ? recordNumber.ToString() : (nav.Position).ToString();
            }

            return info;
        }

        internal Inavigator[] ListNavigators(Inavigator navigator)
        {
            // With no navigator, the mapping holds only the field UIID and record.
            if (navigator == null)
            {
                return null;
            }

            var navigators = new List<Inavigator>();

            navigators.Add(navigator);

            // Only one parent level is looked up. The parent is the navigator whose sub navigator
            // equals this navigator's guide UIID.
            var navigatorParent = GetNavigatorParent(navigator.GuideUIID);

            if (navigatorParent != null)
            {
                navigators.Add(navigatorParent);
            }

            return navigators.ToArray();
        }

        /// <summary>
        /// Gets the navigator by it's stream number
        /// </summary>
        /// <param name="navigatorStream"></param>
        /// <returns></returns>
        internal Inavigator GetNavigator(string navigatorStream)
        {
            Inavigator navigator = null;
            // An unknown stream returns null rather than throwing. The stream keys are the
            // navigators' stream numbers as strings.
            mcolNavigatorsByStream().TryGetValue(navigatorStream, out navigator);
            return navigator;
        }
        
        private Inavigator GetNavigatorParent(string childNavigatorUiid)
        {
            Inavigator parentNavigator = null;
            mcolNavigatorsByChild().TryGetValue(childNavigatorUiid, out parentNavigator);
            return parentNavigator;
        }

        private Inavigator GetNavigatorByGridUiid(string uiid)
        {
            Inavigator navigator = null;
            mcolNavigatorsByGrid().TryGetValue(uiid, out navigator);
            return navigator;
        }

        /// <summary>
        /// Called by navigators to manually validate and lock in changed values in the form.  This is required because the navigator has events
        /// which trigger OnPathMoved(), however the data needs to be validated (and possibly cancelled) before these events are triggered since
        /// no updates to the UI should occur yet.
        /// </summary>
        /// <param name="item">The navigator control item which wants to validate the form</param>
        /// <param name="e">The event info</param>
        internal void Notify_ManualValidate(clsControlItem item, ManualValidateEventArgs e)
        {
            // The navigator's move is cancelled when the current field fails validation, before
            // any UI update is triggered.
            e.Cancel = !Notify_Validate(item);
        }

        /// <summary>
        /// Displays the UIID of the control if in factory mode or alpha build
        /// </summary>
        /// <param name="item">The control item.</param>
        internal void Notify_DisplayUiid(clsControlItem item, Garteno.Utilities.EventArgs<string[]> e)
        {
            // The UIID is copied to the clipboard and shown only in factory mode or alpha builds.
            // e.Data[0] is the label and e.Data[1] the UIID.
            if (modProjectGlobals.TransformerInterface.FactoryMode || Transformer.Branding.IsAlphaBuild)
            {
                SmartClipboard.SetText(e.Data[1]); //UIID

                GartenoMessageBox.ShowInfo(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Info_ShowTagFormat, e.Data[0], e.Data[1], Environment.NewLine, item.Field.GetRecordNr()));
            }
        }


        /// <summary>
        /// Retrieves the Field's validation string from the CE.
        /// </summary>
        /// <param name="item">The field item.</param>
        /// <param name="args">Receives the validation string.</param>
        internal void Notify_GetValidationString(clsControlItem item, GetStringEventArgs args)
        {
            string uiid = item.Field.GetUIID();
            string pattern = string.Empty;
            pattern = modProjectGlobals.TransformerInterface.GetUIValidationByUIID(uiid);

            args.Value = pattern;
        }

        internal void Notify_GetLabel(clsControlItem item, GetLabelEventArgs args)
        {
            //Get label from the CE
            args.FieldLabel = ((ITransMessage)modProjectGlobals.TransformerInterface).GetFieldLabel(args.UIID);
        }

        /// <summary>
        /// Updates navigator changes in the UI and onscreen controls
        /// </summary>
        /// <param name="item">The navigator which has changed position</param>
        internal void Notify_ChangedPosition(clsControlItem item, string uiid)
        {
            Inavigator navigator = item.Navigator;
            Ifield oCtrl = null;
            Igrid oGrid = null;
            Inavigator oNav = null;
            object oValue = null;
            fldPageNavigator mNav = null;

            //Temporariuly disable evaluation of enabled disabled state of grids and fields
            bool initialising = modProjectGlobals.blnInitialisingFields;
            modProjectGlobals.blnInitialisingFields = true;

            UserLog.LogInfo("Navigated to record '{0}' of '{1}'.", navigator.Position, navigator.ComboLabel);

            foreach (var ctrlItem in ctrlItems())
            {
                oCtrl = ctrlItem.Field;
                switch (ctrlItem.FieldTypeName)
                {
                    case "fldTextField":
                    case "EncryptionKeyField":
                    case "fldComboField":
                    case "fldCheckboxField":
                    case "fldSliderField":

                        // Only fields on this navigator's stream follow the new position. Fields
                        // on other streams keep their record numbers.
                        if (oCtrl.GetNavigatorStream() != navigator.NavigatorStream)
                        {
                            continue;
                        }
                        oValue = modProjectGlobals.TransformerInterface.GetValueByUIID(oCtrl.GetUIID(), navigator.Position);

                        // The record number is set before the value, so any later read or write by
                        // this field targets the new record.
                        oCtrl.SetRecordNumber(navigator.Position);
                        // A navigator without records is at position 0, whose values are "Undefined":
                        // a checkbox shows them as DSDBM_DISABLED, as InitialiseField does.
                        oCtrl.SetValue(ctrlItem.FieldTypeName == "fldCheckboxField" && !XpaCore.CommonGlobals.IsNumeric(oValue) ? dsdbm_enable_t.DSDBM_DISABLED : oValue);

                        if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(oCtrl.GetUIID(), navigator.Position))
                        {
                            oCtrl.SetEnabled();
                            break;
                        }
                        oCtrl.SetDisabled();
                        break;

                    case "fldIdTrackerField":
                    case "fldIdTrackerFieldLegacy":

                        //Set RecordNumber to this navigators, repopulate with CE value, re-adjust ToolTipText format
                        if (oCtrl.GetNavigatorStream() != navigator.NavigatorStream)
                        {
                            continue;
                        }
                        oValue = modProjectGlobals.TransformerInterface.GetValueByUIID(oCtrl.GetUIID(), navigator.Position);
                        oCtrl.SetRecordNumber(navigator.Position);
                        oCtrl.SetValue(oValue);

                        // Id tracker fields are fully re-initialised for the new record, which
                        // also reloads their label, enabled state, width and help id.
                        InitialiseField(ctrlItem, oCtrl.GetRecordNr());
                        break;

                    case "fldPageNavigator":

                        if (oCtrl.GetNavigatorStream() == navigator.NavigatorStream)
                        {
                            oNav = ctrlItem.Navigator;
                            oNav.Position = navigator.Position;
                        }
                        else
                        {
                            //Update Child navigators/fields
                            oNav = ctrlItem.Navigator;
                            if (Strings.StrComp(ctrlItem.Field.GetUIID(), navigator.SubNavigator, CompareMethod.Binary) == 0)
                            {
                                // The child navigator is re-initialised for record 1, which
                                // reloads its label and record count for the parent's new record.
                                InitialiseField(ctrlItem, 1);

                                // Position is set to -1 before moving to 1, so that the move to
                                // record 1 never equals the previous position, even when the child
                                // was already on record 1.
                                oNav.Position = -1;
                                oNav.SetPositionAndUpdateDropDown(1);
                            }
                        }
                        break;

                    case "fldGridField":
                        oGrid = (Igrid) ctrlItem.Field;
                        mNav = (fldPageNavigator) navigator;

                        //So that grid can appear greyed out in CE 1.10 Mode. 
                        if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByGridId(oGrid.GetGridID()))
                        {
                            // The grid that this navigator drives is not switched on here. Other
                            // grids follow the CE's grid state.
                            if (mNav.GridControl == null || oGrid.GetGridID() != mNav.GridControl.ID)
                            {
                                ctrlItem.Field.SetEnabled();
                            }
                        }
                        else
                        {
                            ctrlItem.Field.SetDisabled();
                        }

                        //Modify selected Row
                        if (mNav.GridControl != null && oGrid.GetGridID() == mNav.GridControl.ID)
                        {
                            oGrid.SetSelectedRow(navigator.Position);
                        }

                        mNav = null;
                        break;

                    case "fldTrigger":
                        if (oCtrl.GetNavigatorStream() != navigator.NavigatorStream)
                        {
                            continue;
                        }
                        oCtrl.SetRecordNumber(navigator.Position);
                        if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByTriggerId(oCtrl.GetUIID(), oCtrl.GetRecordNr()))
                        {
                            ctrlItem.Field.SetEnabled();
                        }
                        else
                        {
                            ctrlItem.Field.SetDisabled();
                        }
                        break;

                    case "fldDmrMatrix":
                        var dmrMatrix = ctrlItem.Field as fldDmrMatrix;
                        if (dmrMatrix != null)
                        {
                            dmrMatrix.InitialiseGridDisplay();
                        }
                        break;
                }
            }

            //Turning on evaluation of enabled state of controls now that updating is finished,
            //unless the page's fields are still being initialised.
            modProjectGlobals.blnInitialisingFields = initialising;
        }

        /// <summary>
        /// Sets the value of the designated field as selected by the position of the Navigator
        /// </summary>
        /// <param name="item">The item attached to an event</param>
        /// <param name="e">Event details; holds the navigator and receives the result</param>
        internal void Notify_ChangePositionStorage(clsControlItem item, NavigatorEventArgs e)
        {
            Igrid oGrid = null;
            Inavigator mNav = e.Data;
            fldPageNavigator oNav = null;
            e.Result = true;

            //New position to navigate to
            int iNewPosition = mNav.Position;

            UserLog.LogInfo("Navigating to record '{0}' of '{1}'.", mNav.Position, mNav.ComboLabel);

            // A stored position of 0, or a click on the record already stored, skips form
            // validation and lets e.Result stay true. Only a real move away from a stored record
            // runs the validation rules. When the navigator has a sub navigator, the call counts
            // as a parent navigator change.
            if (Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(mNav.StoragePositionUIID, 1)) != 0 && Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(mNav.StoragePositionUIID, 1)) != iNewPosition)
            {
                e.Result = ValidateForm(false, !String.IsNullOrEmpty(mNav.SubNavigator));
            }

            if (e.Result)
            {
                // The position is always written to record 1 of the storage UIID, because that
                // UIID holds a single value rather than one per record.
                modProjectGlobals.TransformerInterface.SetValueByUIID(mNav.StoragePositionUIID, iNewPosition, 1, true, false, true); //Update position in CE

                Notify_Validated(item, false);
            }

            // On a rejected move, the grid selection is put back to the position still held in the
            // CE, so the grid and the stored position agree.
            if (!e.Result)
            {
                oNav = (fldPageNavigator) mNav;

                if (oNav.GridControl != null)
                {
                    oGrid = oNav.GridControl;
                    oGrid.SetSelectedRow(Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(mNav.StoragePositionUIID, 1)));
                }
            }
        }

        internal void Notify_RowSelectionChanged(object sender, Garteno.Utilities.EventArgs<int> e)
        {
            Inavigator oNav = null;
            // The sender is the grid's clsControlItem. Its control is cast to the grid.
            Igrid oGrid = (Igrid) ((clsControlItem) sender).Control;
            fldPageNavigator oPageNav = null;

            foreach (var item in ctrlItems())
            {
                if (item.FieldTypeName == "fldPageNavigator")
                {
                    oNav = item.Navigator;
                    oPageNav = (fldPageNavigator) oNav;
                    if (oPageNav.GridControl != null && oPageNav.GridControl.ID == oGrid.GetGridID())
                    {
                        // Position is assigned only when it differs, so no position change is
                        // raised when the row already matches.
                        if (oNav.Position != e.Data)
                        {
                            oNav.Position = e.Data;
                        }
                    }
                    oPageNav = null;
                }
            }
        }

        ///<summary>
        /// Sets the provider to use real time update of the dataset
        ///<param name="blnNewVal">True or false depending on desired state.</param>
        ///</summary>
        internal void Notify_SetProviderUpdateUIOnFieldChange(bool blnNewVal)
        {
            modProjectGlobals.TransformerInterface.UpdateUIOnFieldChange = blnNewVal;
        }
        #endregion

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int HelpID { get; set; }

        /// <summary>
        /// Reverts control in response to a revert field button click on the toolbar. Information is ommited
        /// </summary>
        /// <param name="item"></param>
        private void RevertControl(clsControlItem item)
        {
            Igrid oGrid = null;
            
            // The revert is logged for every field type, including those that change nothing.
            XpaCore.UserLog.LogRevert(item.Field.GetName());

            switch (item.FieldTypeName)
            {
                case "fldTextField":
                case "EncryptionKeyField":
                    //The value is set back into the control from the CE.
                    item.Field.SetValue(modProjectGlobals.TransformerInterface.GetValueByUIID(item.Field.GetUIID(), item.Field.GetRecordNr()));
                    break;
                case "fldIdTrackerField":
                case "fldIdTrackerFieldLegacy":
                case "fldCheckboxField":
                case "fldComboField":
                    // Escape restores only a value that was captured at focus time.
                    // ForceSaveToCurrentField clears it, and without a captured value the field is
                    // left as it is.
                    if (ValueWhenGotFocus != null)
                    {
                        // The restored value is written to the CE as well, because these types
                        // have already uploaded the edit on change.
                        modProjectGlobals.TransformerInterface.SetValueByUIID(item.Field.GetUIID(), ValueWhenGotFocus, item.Field.GetRecordNr(), true, false, true);
                        item.Field.SetValue(ValueWhenGotFocus);
                    }
                    break;
                case "fldPageNavigator":
                    break;
                case "fldSliderField":
                    break;
                case "fldTrigger":
                    break;
                case "fldGridField":
                    oGrid = (Igrid)item.Field;

                    oGrid.RevertCurrentCell();

                    oGrid = null;
                    break;
            }
        }

        /// <summary>
        /// Called by a page to validate the entire form.
        /// </summary>
        /// <param name="blnResult">The variable to hold the return value</param>
        public void Notify_ValidateForm(ref bool blnResult)
        {
            blnResult = ValidateForm(false);
        }
        
        /// <summary>
        /// Assembles a collection of Ifield and wrapped clsControlItem objects
        /// for all fields in the parent recursively
        /// </summary>
        /// <returns>Collection of Ifield and clsControlItem objects</returns>
        private IEnumerable<clsControlItem> ctrlItems()
        {
            PopulateCollections();
            return _ctrlItems;
        }

        private IDictionary<string, Inavigator> mcolNavigatorsByStream()
        {
            PopulateCollections();
            return _navigatorsByStream;
        }

        private IDictionary<string, Inavigator> mcolNavigatorsByChild()
        {
            PopulateCollections();
            return _navigatorsByChild;
        }

        private IDictionary<string, Inavigator> mcolNavigatorsByGrid()
        {
            PopulateCollections();
            return _navigatorsByGrid;
        }

        /// <summary>
        /// Treats _ctrlItems, _navigatorsByStream, _navigatorsByChild and _navigatorsByGrid as a lazy 
        /// initialized field and populates them only when needed.
        /// </summary>
        private void PopulateCollections()
        {
            // The first call builds all four collections from the parent's controls. They are not
            // rebuilt later, so fields added afterwards are never seen. Dictionary.Add throws if
            // two navigators share a stream, sub navigator or grid ID.
            if (_ctrlItems == null)
            {
                _navigatorsByStream = new Dictionary<string, Inavigator>();

                _navigatorsByChild = new Dictionary<string, Inavigator>();

                _navigatorsByGrid = new Dictionary<string, Inavigator>();

                _ctrlItems = GetIFieldInstances(Parent);

                Inavigator oNav = null;

                foreach (var item in _ctrlItems)
                {
                    if (item.FieldTypeName == "fldPageNavigator")
                    {
                        oNav = item.Navigator;
                        _navigatorsByStream.Add(Convert.ToString(oNav.NavigatorStream), oNav);

                        if (!String.IsNullOrEmpty(oNav.SubNavigator))
                        {
                            _navigatorsByChild.Add(oNav.SubNavigator, oNav);
                        }

                        if (!String.IsNullOrEmpty(oNav.GridID))
                        {
                            _navigatorsByGrid.Add(oNav.GridID, oNav);
                        }
                    }

                    // Each field keeps a link back to its wrapper, which GetActiveControl uses to
                    // find the item for the focused field.
                    item.Field.WrapperCtrlItem = item;
                }
            }
        }

        /// <summary>
        /// Recursively iterates through a parents child Controls
        /// Use discretion when further populating this collection as there's quite a bit of work done on every entry
        /// </summary>
        /// <param name="control">Control, either Parent, or a sub container</param>
        /// <returns>The wrapped field items found under the control</returns>
        private IEnumerable<clsControlItem> GetIFieldInstances(Control control)
        {
            var items = new List<clsControlItem>();
            foreach (Control c in control.Controls)
            {
                //Control is an instance of Ifield
                if (c is Ifield)
                {
                    var ctrlItem = new clsControlItem(c, this);
                    ctrlItem.FieldTypeName = Information.TypeName(c);
                    items.Add(ctrlItem);
                }
                // Children of a field are searched as well, so fields nested inside other fields
                // are found.
                items.AddRange(GetIFieldInstances(c));
            }

            return items;
        }

        private void SetGridEnabledState(fldGridField GridField)
        {
            var field = (Ifield)GridField;
            if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByGridId(GridField.ID))
            {
                field.SetEnabled();
            }
            else
            {
                field.SetDisabled();
            }
        }

        private void SetTriggerEnabledState(Ifield triggerField)
        {
            if (modProjectGlobals.TransformerInterface.GetEnabledDisabledByTriggerId(triggerField.GetUIID(), triggerField.GetRecordNr()))
            {
                triggerField.SetEnabled();
            }
            else
            {
                triggerField.SetDisabled();
            }
        }

        private void PopulateGrid(Igrid grid, int cursorPos = -1)
        {
            grid.Rebind();
            // A cursor position of -1 keeps the row selection as the rebind leaves it.
            if (cursorPos != -1)
            {
                grid.SetSelectedRow(cursorPos);
            }
        }

        public void NotifyGetCellEnabledDisabled(clsControlItem ctrlItem, GetCellEnabledDisabledEventArgs eventArgs)
        {
            var grd = (Igrid)ctrlItem.Field;
            var enableStates = new List<List<bool>>();
            var tmpTable = new DataTable();
            string enableFlagsByCellCollection = grd.GetUIIDList();

            // Record 0 is passed to ask for the enabled flags of every cell rather than of one
            // record. The states are set only when the CE call succeeds.
            if (modProjectGlobals.TransformerInterface.GetArrayValues(enableFlagsByCellCollection,
                tmpTable,
                ref enableStates,
                grd.GetEnableByCellCollection(),
                0))
            {
                eventArgs.EnabledStates = enableStates;
            }
        }


    }
}
