using System;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing;

namespace UI
{
	[DesignerGenerated()]
	public partial class fldDmrMatrix : fldBaseField
	{
		
		//UserControl overrides dispose to clean up the component list.

		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer

		//It can be modified using the Windows Form Designer.  

		//Do not modify it using the code editor.

		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this._dataGridView = new UI.XpaGrid.DragDropDataGridView();

			this._dataGridView.ValidateDrop += new EventHandler<UI.XpaGrid.IsValidDropEventArgs>(this._dataGridView_ValidateDropEvent);
			this._dataGridView.RequestDragData += new EventHandler<UI.XpaGrid.RequestDragDataEventArgs>(this._dataGridView_RequestDragData);

			this._gridContextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
			this._insertColumnBeforeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._insertRowAfterToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._deleteRowsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._insertColumnAfterToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._insertRowBeforeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this._deleteColumnsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._resizeButton = new System.Windows.Forms.Button();
			this._editToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
			this._cutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._copyToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._pasteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._deleteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
			this._findBox = new System.Windows.Forms.TextBox();
			this._findButton = new System.Windows.Forms.Button();
			this.ToolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
			this._moveUpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this._moveDownToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			((System.ComponentModel.ISupportInitialize)(this._dataGridView)).BeginInit();
			this._gridContextMenuStrip.SuspendLayout();
			this.SuspendLayout();
			// 
			// _dataGridView
			// 
			this._dataGridView.AllowUserToAddRows = false;
			this._dataGridView.AllowUserToDeleteRows = false;
			this._dataGridView.AllowUserToResizeRows = false;
			this._dataGridView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
						| System.Windows.Forms.AnchorStyles.Left)
						| System.Windows.Forms.AnchorStyles.Right)));
			this._dataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this._dataGridView.ColumnHeadersVisible = false;
			this._dataGridView.Location = new System.Drawing.Point(0, 32);
			this._dataGridView.Name = "_dataGridView";
			this._dataGridView.ReadOnly = true;
			this._dataGridView.RowHeadersVisible = false;
			this._dataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
			this._dataGridView.Size = new System.Drawing.Size(569, 291);
			this._dataGridView.TabIndex = 3;
			this._dataGridView.VirtualMode = true;
			this._dataGridView.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.DataGridView_CellDoubleClick);
			this._dataGridView.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this._dataGridView_CellEndEdit);
			this._dataGridView.CellMouseDown += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this._dataGridView_CellMouseDown);
			this._dataGridView.CellValidating += new System.Windows.Forms.DataGridViewCellValidatingEventHandler(this._dataGridView_CellValidating);
			this._dataGridView.CellValueNeeded += new System.Windows.Forms.DataGridViewCellValueEventHandler(this._dataGridView_CellValueNeeded);
			this._dataGridView.DragDrop += new DragEventHandler(this._dataGridView_DragDrop);
			this._dataGridView.KeyDown += new System.Windows.Forms.KeyEventHandler(this._dataGridView_KeyDown);
			// 
			// _gridContextMenuStrip
			// 
			this._gridContextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this._editToolStripMenuItem, this._deleteToolStripMenuItem, this.ToolStripSeparator3, this._cutToolStripMenuItem, this._copyToolStripMenuItem, this._pasteToolStripMenuItem, this.ToolStripSeparator4, this._insertColumnBeforeToolStripMenuItem, this._insertColumnAfterToolStripMenuItem, this.ToolStripSeparator1, this._insertRowBeforeToolStripMenuItem, this._insertRowAfterToolStripMenuItem, this.ToolStripSeparator5, this._moveUpToolStripMenuItem, this._moveDownToolStripMenuItem, this.ToolStripSeparator2, this._deleteColumnsToolStripMenuItem, this._deleteRowsToolStripMenuItem });
			this._gridContextMenuStrip.Name = "_gridContextMenuStrip";
			this._gridContextMenuStrip.Size = new System.Drawing.Size(206, 320);
			this._gridContextMenuStrip.Opening += new System.ComponentModel.CancelEventHandler(this._gridContextMenuStrip_Opening);

			// 
			// _insertColumnBeforeToolStripMenuItem
			// 
			this._insertColumnBeforeToolStripMenuItem.Name = "_insertColumnBeforeToolStripMenuItem";
			this._insertColumnBeforeToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._insertColumnBeforeToolStripMenuItem.Text = "Insert Column Before";
			this._insertColumnBeforeToolStripMenuItem.Click += new System.EventHandler(this._insertColumnBeforeToolStripMenuItem_Click);
			// 
			// _insertRowAfterToolStripMenuItem
			// 
			this._insertRowAfterToolStripMenuItem.Name = "_insertRowAfterToolStripMenuItem";
			this._insertRowAfterToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._insertRowAfterToolStripMenuItem.Text = "Insert Row After";
			this._insertRowAfterToolStripMenuItem.Click += new System.EventHandler(this._insertRowAfterToolStripMenuItem_Click);
			// 
			// _deleteRowsToolStripMenuItem
			// 
			this._deleteRowsToolStripMenuItem.Name = "_deleteRowsToolStripMenuItem";
			this._deleteRowsToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._deleteRowsToolStripMenuItem.Text = "Delete Selected Rows";
			this._deleteRowsToolStripMenuItem.Click += new System.EventHandler(this._deleteRowsToolStripMenuItem_Click);
			// 
			// _insertColumnAfterToolStripMenuItem
			// 
			this._insertColumnAfterToolStripMenuItem.Name = "_insertColumnAfterToolStripMenuItem";
			this._insertColumnAfterToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._insertColumnAfterToolStripMenuItem.Text = "Insert Column After";
			this._insertColumnAfterToolStripMenuItem.Click += new System.EventHandler(this._insertColumnAfterToolStripMenuItem_Click);
			// 
			// _insertRowBeforeToolStripMenuItem
			// 
			this._insertRowBeforeToolStripMenuItem.Name = "_insertRowBeforeToolStripMenuItem";
			this._insertRowBeforeToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._insertRowBeforeToolStripMenuItem.Text = "Insert Row Before";
			this._insertRowBeforeToolStripMenuItem.Click += new System.EventHandler(this._insertRowBeforeToolStripMenuItem_Click);
			// 
			// ToolStripSeparator1
			// 
			this.ToolStripSeparator1.Name = "ToolStripSeparator1";
			this.ToolStripSeparator1.Size = new System.Drawing.Size(202, 6);
			// 
			// ToolStripSeparator2
			// 
			this.ToolStripSeparator2.Name = "ToolStripSeparator2";
			this.ToolStripSeparator2.Size = new System.Drawing.Size(202, 6);
			// 
			// _deleteColumnsToolStripMenuItem
			// 
			this._deleteColumnsToolStripMenuItem.Name = "_deleteColumnsToolStripMenuItem";
			this._deleteColumnsToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._deleteColumnsToolStripMenuItem.Text = "Delete Selected Columns";
			this._deleteColumnsToolStripMenuItem.Click += new System.EventHandler(this._deleteColumnsToolStripMenuItem_Click);
			// 
			// _resizeButton
			// 
			this._resizeButton.Location = new System.Drawing.Point(3, 3);
			this._resizeButton.Name = "_resizeButton";
			this._resizeButton.Size = new System.Drawing.Size(75, 23);
			this._resizeButton.TabIndex = 0;
			this._resizeButton.Text = "Resize";
			this._resizeButton.UseVisualStyleBackColor = true;
			this._resizeButton.Click += new System.EventHandler(this._resizeButton_Click);
			// 
			// _editToolStripMenuItem
			// 
			this._editToolStripMenuItem.Name = "_editToolStripMenuItem";
			this._editToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._editToolStripMenuItem.Text = "Edit";
			this._editToolStripMenuItem.Click += new System.EventHandler(this._editToolStripMenuItem_Click);
			// 
			// ToolStripSeparator4
			// 
			this.ToolStripSeparator4.Name = "ToolStripSeparator4";
			this.ToolStripSeparator4.Size = new System.Drawing.Size(202, 6);
			// 
			// _cutToolStripMenuItem
			// 
			this._cutToolStripMenuItem.Name = "_cutToolStripMenuItem";
			this._cutToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._cutToolStripMenuItem.Text = "Cut";
			this._cutToolStripMenuItem.Click += new System.EventHandler(this._cutToolStripMenuItem_Click);
			// 
			// _copyToolStripMenuItem
			// 
			this._copyToolStripMenuItem.Name = "_copyToolStripMenuItem";
			this._copyToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._copyToolStripMenuItem.Text = "Copy";
			this._copyToolStripMenuItem.Click += new System.EventHandler(this._copyToolStripMenuItem_Click);
			// 
			// _pasteToolStripMenuItem
			// 
			this._pasteToolStripMenuItem.Name = "_pasteToolStripMenuItem";
			this._pasteToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._pasteToolStripMenuItem.Text = "Paste";
			this._pasteToolStripMenuItem.Click += new System.EventHandler(this._pasteToolStripMenuItem_Click);
			// 
			// _deleteToolStripMenuItem
			// 
			this._deleteToolStripMenuItem.Name = "_deleteToolStripMenuItem";
			this._deleteToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._deleteToolStripMenuItem.Text = "Delete";
			this._deleteToolStripMenuItem.Click += new System.EventHandler(this._clearToolStripMenuItem_Click);
			// 
			// ToolStripSeparator3
			// 
			this.ToolStripSeparator3.Name = "ToolStripSeparator3";
			this.ToolStripSeparator3.Size = new System.Drawing.Size(202, 6);
			// 
			// _findBox
			// 
			this._findBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this._findBox.Location = new System.Drawing.Point(365, 5);
			this._findBox.Name = "_findBox";
			this._findBox.Size = new System.Drawing.Size(136, 20);
			this._findBox.TabIndex = 1;
			this._findBox.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FindBox_KeyDown);
			// 
			// _findButton
			// 
			this._findButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this._findButton.Location = new System.Drawing.Point(507, 3);
			this._findButton.Name = "_findButton";
			this._findButton.Size = new System.Drawing.Size(59, 23);
			this._findButton.TabIndex = 2;
			this._findButton.Text = "Find";
			this._findButton.UseVisualStyleBackColor = true;
			this._findButton.Click += new System.EventHandler(this.FindButton_Click);
			this._findButton.KeyDown += new System.Windows.Forms.KeyEventHandler(this._findButton_KeyDown);
			// 
			// ToolStripSeparator5
			// 
			this.ToolStripSeparator5.Name = "ToolStripSeparator5";
			this.ToolStripSeparator5.Size = new System.Drawing.Size(202, 6);
			// 
			// _moveUpToolStripMenuItem
			// 
			this._moveUpToolStripMenuItem.Name = "_moveUpToolStripMenuItem";
			this._moveUpToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._moveUpToolStripMenuItem.Text = "Swap With Previous";
			this._moveUpToolStripMenuItem.Click += new System.EventHandler(this.DimensionalMemberSwapTriggered);
			// 
			// _moveDownToolStripMenuItem
			// 
			this._moveDownToolStripMenuItem.Name = "_moveDownToolStripMenuItem";
			this._moveDownToolStripMenuItem.Size = new System.Drawing.Size(205, 22);
			this._moveDownToolStripMenuItem.Text = "Swap With Next";
			this._moveDownToolStripMenuItem.Click += new System.EventHandler(this.DimensionalMemberSwapTriggered);
			// 
			// fldDmrMatrix
			// 
			this.Controls.Add(this._findButton);
			this.Controls.Add(this._findBox);
			this.Controls.Add(this._dataGridView);
			this.Controls.Add(this._resizeButton);
			this.Name = "fldDmrMatrix";
			this.Size = new System.Drawing.Size(569, 323);
			((System.ComponentModel.ISupportInitialize)(this._dataGridView)).EndInit();
			this._gridContextMenuStrip.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		internal UI.XpaGrid.DragDropDataGridView _dataGridView;

		internal ContextMenuStrip _gridContextMenuStrip;
		internal ToolStripMenuItem _insertColumnBeforeToolStripMenuItem;
		internal ToolStripMenuItem _insertRowAfterToolStripMenuItem;
		internal ToolStripMenuItem _deleteRowsToolStripMenuItem;
		internal ToolStripMenuItem _insertColumnAfterToolStripMenuItem;
		internal ToolStripMenuItem _insertRowBeforeToolStripMenuItem;
		internal ToolStripSeparator ToolStripSeparator1;
		internal ToolStripSeparator ToolStripSeparator2;
		internal ToolStripMenuItem _deleteColumnsToolStripMenuItem;
		internal Button _resizeButton;
		internal ToolStripMenuItem _editToolStripMenuItem;
		internal ToolStripSeparator ToolStripSeparator4;
		internal ToolStripMenuItem _cutToolStripMenuItem;
		internal ToolStripMenuItem _copyToolStripMenuItem;
		internal ToolStripMenuItem _pasteToolStripMenuItem;
		internal ToolStripMenuItem _deleteToolStripMenuItem;
		internal ToolStripSeparator ToolStripSeparator3;
		internal TextBox _findBox;
		internal Button _findButton;
		internal ToolStripSeparator ToolStripSeparator5;
		internal ToolStripMenuItem _moveUpToolStripMenuItem;
		internal ToolStripMenuItem _moveDownToolStripMenuItem;
	}
}
