using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public class fldBaseField : System.Windows.Forms.UserControl, Ifield
	{
		#region Events
		public event System.EventHandler<System.EventArgs> Clicked;
		public event System.EventHandler<Garteno.Utilities.EventArgs<string[]>> DisplayUiid;
		public event System.EventHandler<ManualValidateEventArgs> ManualValidate;
		public event System.EventHandler<System.EventArgs> Escape;
		[Browsable(true)]
		public event System.EventHandler<System.EventArgs> Change;
		#endregion Events
		#region fields
		private clsControlItem _wrapperCtrlItem;
		private string _id;
		private int _recordNumber;
		private bool _uiidNotfound;
		private bool _preventHelpIdChange;
		private int _helpId;
		#endregion fields
		#region properties
		[DefaultValue("")]
		public string ID {
			get { return _id; }
			set { _id = value; }
		}
		[DefaultValue(1)]
		public int RecordNumber{
			get { return _recordNumber; }
			set { _recordNumber = value; }
		}
		[DefaultValue("Undefined")]
		public virtual string Caption {
			get { return "Undefined"; }
			set {}
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public clsControlItem WrapperCtrlItem
		{
			get
			{
				return _wrapperCtrlItem;
			}
			set
			{
				_wrapperCtrlItem = value;
			}
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool GetUIIDNotFound {
			[DebuggerStepThrough()]
			get { return _uiidNotfound; }
			[DebuggerStepThrough()]
			set { _uiidNotfound = value; }
		}
		#endregion properties
		public fldBaseField()
		{
			_id = string.Empty;
			_recordNumber = 1;
			_protectMultipleChangeEvents = true;
			this.InitializeComponent();
			this.ContextMenu = this.PrepareContextMenu();
			if (this.ContextMenu != null) {
				this.ContextMenu.Popup += ContextMenuPopupEventHandler;
			}
		}
		protected virtual void ClickEventHandler(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if ((e.Button == System.Windows.Forms.MouseButtons.Left) && System.Windows.Forms.Control.ModifierKeys == System.Windows.Forms.Keys.Control) {
				OnDisplayUiid(this, new Garteno.Utilities.EventArgs<string[]>(new string[] { this.Caption, this.ID }));
				return;
			}
			if (e.Button == System.Windows.Forms.MouseButtons.Left) {
				Garteno.Utilities.EventFiringProxy.Fire(Clicked, sender, System.EventArgs.Empty);
			}
		}
		protected virtual void OnDisplayUiid(object sender, Garteno.Utilities.EventArgs<string[]> eventArgs)
		{
		}
		protected void RaiseClicked()
		{
			Garteno.Utilities.EventFiringProxy.Fire(Clicked, this, System.EventArgs.Empty);
		}
		protected virtual System.Windows.Forms.ContextMenu PrepareContextMenu()
		{
			System.Windows.Forms.ContextMenu contextMenu = new System.Windows.Forms.ContextMenu();
			this.UpdateClipboardMenuItems(contextMenu);
			return contextMenu;
		}
		protected virtual System.Windows.Forms.ContextMenu UpdateClipboardMenuItems(System.Windows.Forms.ContextMenu menu)
		{
			return menu;
		}
		protected virtual void ContextMenuPopupEventHandler(object sender, System.EventArgs e)
		{
			System.Windows.Forms.ContextMenu menu = sender as System.Windows.Forms.ContextMenu;
			if (menu != null) {
				menu = this.UpdateClipboardMenuItems(menu);
			}
		}
		protected void AddTabIndexAttribute(System.Xml.XmlNode node)
		{
			System.Xml.XmlAttribute indexAttribute = node.OwnerDocument.CreateAttribute("index");
			indexAttribute.Value = this.TabIndex.ToString();
			node.Attributes.Append(indexAttribute);
		}
		protected void AddEnabledAttribute(System.Xml.XmlNode node)
		{
			System.Xml.XmlAttribute enabledAttribute = node.OwnerDocument.CreateAttribute("enabled");
			enabledAttribute.Value = ((Ifield) this).GetEnabled().ToString();
			node.Attributes.Append(enabledAttribute);
		}
		public virtual void SelectAll()
		{
		}
		public virtual void SetHelpID(int helpId)
		{
			if (_preventHelpIdChange == false) {
				_helpId = helpId;
			}
		}
		public virtual void SetCustomHelpID(int helpId)
		{
			_helpId = helpId;
			_preventHelpIdChange = true;
		}
		public virtual int GetHelpID()
		{
			return _helpId;
		}
		public virtual void SetUIWidth(int uiWidth)
		{
		}
		public virtual eEditFlags GetEditOperations()
		{
			return eEditFlags.eNONE;
		}
		#region Missing XpaPublicInterface functions
		public virtual void Copy()
		{
		}
		public virtual void Cut()
		{
		}
		public virtual void Delete()
		{
		}
		public virtual void Paste()
		{
		}
		#endregion Missing XpaPublicInterface functions

		public virtual int GetNavigatorStream()
		{
			return 0;
		}
		internal void RaiseDisplayUiidEvent(object sender, Garteno.Utilities.EventArgs<string[]> e)
		{
			Garteno.Utilities.EventFiringProxy.Fire(DisplayUiid, sender, e);
		}
		internal void RaiseManualValidateEvent(object sender, ManualValidateEventArgs e)
		{
			Garteno.Utilities.EventFiringProxy.Fire(ManualValidate, sender, e);
		}
		public virtual bool GetEnabled()
		{
			return false;
		}
		[DebuggerStepThrough()]
		public virtual string GetName()
		{
			return this.Caption;
		}
		[DebuggerStepThrough()]
		public virtual int GetRecordNr()
		{
			return this.RecordNumber;
		}
		[DebuggerStepThrough()]
		public virtual string GetUIID()
		{
			return this.ID;
		}
		public virtual object GetValue()
		{
			return null;
		}
		public virtual string GetTextValue()
		{
			return Convert.ToString(this.GetValue());
		}
		public virtual bool GetVisible()
		{
			return false;
		}
		public virtual void SetDisabled()
		{
		}
		public virtual void SetEnabled()
		{
		}
		public virtual void SetFocus()
		{
		}
		/// <summary>
		/// Tabbing into a field makes it its container's active control, which validates the field
		/// left; the field's own control is selected only when its container took it. (Mono's
		/// ContainerControl selects it in any case: a refused field is then validated again and
		/// kept as this field's active control, which this field cannot select later.)
		/// </summary>
		protected override void Select(bool directed, bool forward)
		{
			base.Select(false, forward);
			IContainerControl container = Parent == null ? null : Parent.GetContainerControl();
			if (directed && (container == null || container.ActiveControl == this))
			{
				SelectNextControl(null, forward, true, true, false);
			}
		}
		public virtual void SetInvisible()
		{
		}
		[DebuggerStepThrough()]
		public virtual void SetName(string newName)
		{
			this.Caption = newName;
		}
		[DebuggerStepThrough()]
		public virtual void SetRecordNumber(int newRecordNumber)
		{
			this.RecordNumber = newRecordNumber;
		}
		[DebuggerStepThrough()]
		public virtual void SetUIID(string uiid)
		{
			this.ID = uiid;
		}
		public virtual void SetValue(object newValue)
		{
		}
		public virtual void UIIDNotFound()
		{
			this.SetDisabled();
			this.GetUIIDNotFound = true;
		}
		protected void OnEscape()
		{
			Garteno.Utilities.EventFiringProxy.Fire(Escape, this, System.EventArgs.Empty);
		}
		bool _protectMultipleChangeEvents;
		protected void OnChange()
		{
			if (_protectMultipleChangeEvents) {
				_protectMultipleChangeEvents = false;
				Garteno.Utilities.EventFiringProxy.Fire(Change, this, System.EventArgs.Empty);
				_protectMultipleChangeEvents = true;
			}
		}
		
		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing) {
					if (_wrapperCtrlItem != null) {
						_wrapperCtrlItem.Dispose();
						_wrapperCtrlItem = null;
					}
					if (this.ContextMenu != null) {
						this.ContextMenu.Popup -= ContextMenuPopupEventHandler;
					}
					if (components != null) {
						components.Dispose();
					}
				}
			} finally {
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		#region Windows Form Designer generated code
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.SuspendLayout();
			//
			//fldBaseField
			//
			this.Name = "fldBaseField";
			this.Size = new System.Drawing.Size(323, 35);
			this.ResumeLayout(false);
		}
		#endregion
	}
}
