/*
 * Wraps one Windows Forms control so that its events reach a shared ctlFormEnabler, and every
 * handler here calls the enabler with this item as the source. The constructor always hooks Enter,
 * Leave and Validating. It then hooks further events for each of Ifield, Igrid, Inavigator and
 * IComboField that the control implements; the checks are independent, so a control implementing
 * several gets every matching set. Most handlers only forward their arguments, while ValidateForm
 * and frmField_Validate turn the enabler's answer into a Cancel flag. Dispose removes the same
 * subscriptions in the same grouping and drops the control reference, after which Control returns
 * null.
 */
using System;
using System.Diagnostics;

using System.Windows.Forms;

namespace UI
{
    public partial class clsControlItem : System.IDisposable
    {
        /// <summary>
        /// The wrapped control is set once by the constructor and cleared to null by Dispose, so
        /// members that dereference it throw after disposal.
        /// </summary>
        private Control _field;

        public Control Control
        {
            [DebuggerStepThrough()]
            get
            {
                return _field;
            }
        }

        /// <summary>
        /// This is the receiver for every forwarded event. It is assigned only after all
        /// subscriptions are made, so the handlers depend on none of those events firing before the
        /// constructor returns.
        /// </summary>
        private ctlFormEnabler _enabler;

        public clsControlItem(Control ctrl, ctlFormEnabler enabler)
        {
            _field = ctrl;
            _field.Enter += frmField_GotFocus;
            _field.Leave += frmField_LostFocus;
            _field.Validating += frmField_Validate;

            // Every subscription added in these blocks must be mirrored one for one in
            // Dispose(bool); a handler left attached keeps this item reachable from the control's
            // event list.
            if (_field is Ifield)
            {
                ((Ifield)_field).ManualValidate +=
                    new EventHandler<ManualValidateEventArgs>(this.ManualValidateEventHandler);
                ((Ifield)_field).DisplayUiid +=
                    new EventHandler<Garteno.Utilities.EventArgs<string[]>>(this.DisplayUiidEventHandler);
                ((Ifield)_field).Clicked +=
                    new EventHandler<EventArgs>(this.ClickedEventHandler);
                ((Ifield)_field).Escape += EscapeKeyPressed;
                ((Ifield)_field).Change += ChangeHandler;
            }
            // Grid argument objects are passed through unchanged, so anything the enabler writes
            // into them, such as a label or validation string, goes back to the grid.
            if (_field is Igrid)
            {
                ((Igrid)_field).SelectedRowChanged += new EventHandler<Garteno.Utilities.EventArgs<int>>(this.RowSelectionChangedEventHandler);
                ((Igrid)_field).AddRecord += new EventHandler<EventArgs>(this.AddRecordEventHandler);
                ((Igrid)_field).DeleteRecord += new EventHandler<RecordEventArgs>(this.DeleteRecordEventHandler);
                ((Igrid)_field).InsertRecord += new EventHandler<RecordEventArgs>(this.InsertRecordEventHandler);
                ((Igrid)_field).RepeatRecord += new EventHandler<RecordEventArgs>(this.RepeatRecordEventHandler);
                ((Igrid)_field).SortColumnByUIID += new EventHandler<Garteno.Utilities.EventArgs<string>>(this.SortColumnByUIIDHandler);
                ((Igrid)_field).ImportRecordByPaste += new EventHandler<ImportRecordsByPasteEventArgs>(this.ImportRecordsByPasteHandler);
                ((Igrid)_field).GetValidationString += new EventHandler<GetStringEventArgs>(this.GetValidationStringHandler);
                ((Igrid)_field).GetLabel += new EventHandler<GetLabelEventArgs>(this.GetLabelHandler);
                ((Igrid)_field).GetCellEnabledDisabledStates += GetCellEnabledDisabledEventArgs;

            }

            if (_field is Inavigator)
            {
                ((Inavigator)_field).AddRecordNavigator += new EventHandler<NavigatorEventArgs>(this.AddRecordNavigatorEventHandler);
                ((Inavigator)_field).DeleteRecordNavigator += new EventHandler<NavigatorEventArgs>(this.DeleteRecordNavigatorEventHandler);
                ((Inavigator)_field).RepeatRecordNavigator += new EventHandler<NavigatorEventArgs>(this.RepeatRecordNavigatorEventHandler);
                ((Inavigator)_field).PositionChanged += new EventHandler<Garteno.Utilities.EventArgs<string>>(this.PositionChangedHandler);
                ((Inavigator)_field).ChangePositionStorage += new EventHandler<NavigatorEventArgs>(this.ChangePositionStorageHandler);
                ((Inavigator)_field).ValidateForm += new EventHandler<System.ComponentModel.CancelEventArgs>(this.ValidateForm);
            }

            if (_field is IComboField)
            {
                ((IComboField)_field).SelectionChangeCommitted += SelectionChangeCommitedHandler;
            }

            _enabler = enabler;
        }

        /// <summary>
        /// A committed combo selection is reported through the same enabler call as a mouse click,
        /// differing only in the false second argument; ClickedEventHandler passes true.
        /// </summary>
        private void SelectionChangeCommitedHandler(object sender, EventArgs e)
        {
            _enabler.Notify_Click(this, false);
        }

        /// <summary>
        /// Handles the event that occurs when the field is clicked with the mouse.
        /// </summary>
        /// <param name="sender">Object that raised the event - typically the field.</param>
        /// <param name="e">Data describing the event.</param>
        private void ClickedEventHandler(object sender, EventArgs e)
        {
            _enabler.Notify_Click(this, true);
        }

        private void PositionChangedHandler(object sender, Garteno.Utilities.EventArgs<string> e)
        {
            _enabler.Notify_ChangedPosition(this, e.Data);
        }

        private void ChangePositionStorageHandler(object sender, NavigatorEventArgs e)
        {
            _enabler.Notify_ChangePositionStorage(this, e);
        }

        private void AddRecordNavigatorEventHandler(object sender, NavigatorEventArgs e)
        {
            _enabler.Notify_AddRecordNavigator(this, e);
        }

        private void DeleteRecordNavigatorEventHandler(object sender, NavigatorEventArgs e)
        {
            _enabler.Notify_DeleteRecordNavigator(this, e);
        }

        private void RepeatRecordNavigatorEventHandler(object sender, NavigatorEventArgs e)
        {
            _enabler.Notify_RepeatRecordNavigator(this, e);
        }

        /// <summary>
        /// Answers the navigator's request to validate the whole form. valid starts false and is
        /// passed by reference, so unless Notify_ValidateForm sets it to true the navigator
        /// receives Cancel = true.
        /// </summary>
        private void ValidateForm(System.Object sender, System.ComponentModel.CancelEventArgs e)
        {
            bool valid = false;

            _enabler.Notify_ValidateForm(ref valid);
            e.Cancel = !valid;
        }

        private void SortColumnByUIIDHandler(object sender, Garteno.Utilities.EventArgs<string> e)
        {
            _enabler.Notify_SortColumnByUIID(this, e);
        }

        private void ImportRecordsByPasteHandler(object sender, ImportRecordsByPasteEventArgs args)
        {
            _enabler.Notify_ImportRecordByPaste(this, args);
        }

        private void ManualValidateEventHandler(object sender, ManualValidateEventArgs e)
        {
            _enabler.Notify_ManualValidate(this, e);
        }

        private void DisplayUiidEventHandler(object sender, Garteno.Utilities.EventArgs<string[]> e)
        {
            _enabler.Notify_DisplayUiid(this, e);
        }

        private void RowSelectionChangedEventHandler(object sender, Garteno.Utilities.EventArgs<int> e)
        {
            _enabler.Notify_RowSelectionChanged(this, e);
        }

        private void AddRecordEventHandler(object sender, EventArgs e)
        {
            _enabler.Notify_AddRecord(this);   
        }

        private void DeleteRecordEventHandler(object sender, RecordEventArgs e)
        {
            _enabler.Notify_DeleteRecord(this, e);
        }

        private void InsertRecordEventHandler(object sender, RecordEventArgs e)
        {
            _enabler.Notify_InsertRecord(this, e);
        }

        private void RepeatRecordEventHandler(object sender, RecordEventArgs e)
        {
            _enabler.Notify_RepeatRecord(this, e);
        }

        /// <summary>
        /// Casts the control to Ifield on every call, so it throws InvalidCastException for a
        /// control that does not implement that interface.
        /// </summary>
        public Ifield Field
        {
            [DebuggerStepThrough()]
            get
            {
                return (Ifield)Control;
            }
        }

        /// <summary>
        /// Decides by the FieldTypeName string rather than by the Inavigator interface. With
        /// FieldTypeName "fldPageNavigator" it returns the cast control; with any other value,
        /// including the unset null, it returns null even if the control implements Inavigator.
        /// </summary>
        public Inavigator Navigator
        {
            [DebuggerStepThrough()]
            get
            {
                if (this.FieldTypeName == "fldPageNavigator")
                    return (Inavigator)_field;
                else
                    return null;
            }
        }

        public int TabIndex
        {
            [DebuggerStepThrough()]
            get
            {
                return _field.TabIndex;
            }
        }

        public void SetFocus()
        {
            _field.Focus();
        }

        /// <summary>
        /// Not derived from the control: it stays null until a caller assigns it, and Navigator
        /// reads it.
        /// </summary>
        public string FieldTypeName
        {
            get;
            set;
         }

        private void frmField_GotFocus(object sender, EventArgs e)
        {
            _enabler.Notify_GotFocus(this);
        }

        private void frmField_LostFocus(object sender, EventArgs e)
        {
            _enabler.Notify_LostFocus(this);
        }

        /// <summary>
        /// The runtime type name of the control picks the path. For the four listed type names it
        /// always clears Cancel and returns without asking the enabler. For any other control it
        /// consults the enabler only while Field.GetEnabled() is true. When the field is disabled,
        /// Cancel is left as the event delivered it.
        /// </summary>
        private void frmField_Validate(object sender, System.ComponentModel.CancelEventArgs e)
        {

            // TypeName gives the class name without its namespace, so a control whose class is
            // fldTextField yields "fldTextField" and matches the first case label.
            string tyn = Microsoft.VisualBasic.Information.TypeName(_field);

            switch (tyn)
            {
                case "fldTextField":
                case "EncryptionKeyField":
                case "fldComboField":
                case "fldTreeField":
                    // DO NOT throw an error for this field.  It is not completely controlled at this level.
                    e.Cancel = false;
                    return;
            }

            if (Field.GetEnabled())
            {
                // A false answer from Notify_Validate sets Cancel, which under Windows Forms
                // validation keeps focus in this control.
                e.Cancel = !_enabler.Notify_Validate(this);
            }
        }

        private void GetCellEnabledDisabledEventArgs(object sender, GetCellEnabledDisabledEventArgs eventArgs)
        {
            _enabler.NotifyGetCellEnabledDisabled(this, eventArgs);
        }

        #region IDisposable Support
        private bool disposedValue; // To detect redundant calls
        /// <summary>
        /// With disposing true, this removes every handler the constructor added. Removal by method
        /// group matches the delegates created with new EventHandler&lt;...&gt;, because delegates
        /// compare equal when their target and method match.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            // disposedValue makes repeat calls skip all the work. A second pass would otherwise
            // dereference the already null _field while unsubscribing.
            if (!disposedValue)
            {
                if (disposing)
                {
                    _field.Enter -= frmField_GotFocus;
                    _field.Leave -= frmField_LostFocus;
                    _field.Validating -= frmField_Validate;
                    if (_field is Ifield)
                    {
                        ((Ifield)_field).ManualValidate -=
                            this.ManualValidateEventHandler;
                        ((Ifield)_field).DisplayUiid -=
                            this.DisplayUiidEventHandler;
                        ((Ifield)_field).Clicked -=
                            this.ClickedEventHandler;
                        ((Ifield)_field).Escape -= EscapeKeyPressed;
                        ((Ifield)_field).Change -= ChangeHandler;
                    }
                    if (_field is Igrid)
                    {
                        ((Igrid)_field).SelectedRowChanged -= this.RowSelectionChangedEventHandler;
                        ((Igrid)_field).AddRecord -= this.AddRecordEventHandler;
                        ((Igrid)_field).DeleteRecord -= this.DeleteRecordEventHandler;
                        ((Igrid)_field).InsertRecord -= this.InsertRecordEventHandler;
                        ((Igrid)_field).RepeatRecord -= this.RepeatRecordEventHandler;
                        ((Igrid)_field).SortColumnByUIID -= this.SortColumnByUIIDHandler;
                        ((Igrid)_field).ImportRecordByPaste -= this.ImportRecordsByPasteHandler;
                        ((Igrid)_field).GetValidationString -= this.GetValidationStringHandler;
                        ((Igrid)_field).GetLabel -= this.GetLabelHandler;
                        ((Igrid)_field).GetCellEnabledDisabledStates -= GetCellEnabledDisabledEventArgs;
                    }

                    if (_field is Inavigator)
                    {
                        ((Inavigator)_field).AddRecordNavigator -= this.AddRecordNavigatorEventHandler;
                        ((Inavigator)_field).DeleteRecordNavigator -= this.DeleteRecordNavigatorEventHandler;
                        ((Inavigator)_field).RepeatRecordNavigator -= this.RepeatRecordNavigatorEventHandler;
                        ((Inavigator)_field).PositionChanged -= this.PositionChangedHandler;
                        ((Inavigator)_field).ChangePositionStorage -= this.ChangePositionStorageHandler;
                        ((Inavigator)_field).ValidateForm -= this.ValidateForm;
                    }

                    if (_field is IComboField)
                    {
                        ((IComboField)_field).SelectionChangeCommitted -= SelectionChangeCommitedHandler;
                    }
                }

                // The reference is cleared even when disposing is false. After any call,
                // therefore, Control returns null, and TabIndex, SetFocus and frmField_Validate
                // throw.
                _field = null;
            }
            this.disposedValue = true;
        }

        /// <summary>
        /// Runs the managed cleanup path and tells the garbage collector that finalization is not
        /// needed for this instance.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

    }
}
