using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    /// <summary>
    /// XPA basic User control.
    /// </summary>
    [DesignerGenerated()]
    public class XPAUserControlBase : UserControl, Iusrfrm
    {
        private IContainer components;
        internal ctlFormEnabler CtlFormEnabler1;

        /// <summary>
        /// The navigator streams of a page whose groups, group members and systems each have a
        /// navigator.
        /// </summary>
        public static class EnumNavigatorStream
        {
            public const int Group = 0;
            public const int Match = 1;
            public const int System = 2;
        }

        #region Construction/Destruction
        /// <summary>
        /// Constructor.
        /// </summary>
        public XPAUserControlBase()
        {
            // This call is required by the Windows.Forms Form Designer.
            InitializeComponent();
        }

        /// <summary>
        /// Releases the components used by the control.
        /// </summary>
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes sure the base class is disposed even if disposing the
            // components throws.
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
        #endregion

        #region Properties
        /// <summary>
        /// Returns the currently active field control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Ifield ActiveFieldControl
        {
            get
            {
                // ActiveControl can be null when nothing in this panel has focus; the search then
                // returns null, so callers must handle a null field.
                return GetActiveIFieldControl(ActiveControl);
            }
        }

        /// <summary>
        /// The controls contained in the form.
        /// </summary>
        Control.ControlCollection Transformer.Iusrfrm.Controls
        {
            get { return this.Controls; }
        }

        Transformer.Ifield Transformer.Iusrfrm.ActiveFieldControl
        {
            get { return ActiveFieldControl; }
        }

        Transformer.Ienabler Transformer.Iusrfrm.Enabler()
        {
            return Enabler();
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Returns the Ienabler control on the form or null if not present.
        /// </summary>
        /// <returns>The ienabler or null if there is none.</returns>
        public Ienabler Enabler()
        {
            // Returns the hidden helper created in InitializeComponent, so the result is not null
            // unless the field is cleared later.
            return this.CtlFormEnabler1;
        }

        /// <summary>
        /// Help Id associated with the form.
        /// </summary>
        public virtual string HelpId
        {
            // Screens override this to supply their help topic; the base returns an empty string.
            get { return string.Empty; }
        }
        #endregion

        #region Private Methods
        /// <summary>
        /// Recurses until an Ifield control is returned.
        /// </summary>
        /// <param name="parent">The parent object (should be a control).</param>
        private Ifield GetActiveIFieldControl(object parent)
        {
            // Is it an Ifield containing control?
            Ifield IFld = parent as Ifield;
            // A control that implements Ifield is returned before any container check, so a field
            // that is also a container is never searched further.
            if (IFld != null)
            {
                return IFld;
            }

            // Is it a container? If so, recurse using the active control (if present).
            IContainerControl container = parent as IContainerControl;
            if (container != null)
            {
                // Only the focused child of each container is followed, so the search walks one
                // path down the focus chain rather than scanning every child.
                if (container.ActiveControl != null)
                {
                    return GetActiveIFieldControl(container.ActiveControl);
                }
                // A container with no focused child ends the search with null; its other children
                // are not examined.
                return null;
            }

            // Reached when the focused control is neither a field nor a container, such as a plain
            // button.
            return null;
        }

        /// <summary>
        /// Creates and lays out the child controls.
        /// </summary>
        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.CtlFormEnabler1 = new ctlFormEnabler();
            this.SuspendLayout();
            //
            // CtlFormEnabler1
            //
            this.CtlFormEnabler1.BackColor = System.Drawing.SystemColors.Control;
            this.CtlFormEnabler1.Location = new System.Drawing.Point(3, 3);
            this.CtlFormEnabler1.Name = "CtlFormEnabler1";
            this.CtlFormEnabler1.Size = new System.Drawing.Size(70, 15);
            this.CtlFormEnabler1.TabIndex = 0;
            this.CtlFormEnabler1.TabStop = false;
            this.CtlFormEnabler1.Visible = false;
            //
            // XPAUserControlBase
            //
            this.Controls.Add(this.CtlFormEnabler1);
            this.Name = "XPAUserControlBase";
            this.ResumeLayout(false);
        }
        #endregion
    }
}
