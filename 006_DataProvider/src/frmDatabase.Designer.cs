namespace DataProvider
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal partial class frmDatabase : System.Windows.Forms.Form
	{

		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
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
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components = null;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmDatabase));
			this.gbxPartition = new System.Windows.Forms.GroupBox();
			this.cboPartition = new System.Windows.Forms.ComboBox();
			this.Label2 = new System.Windows.Forms.Label();
			this.cboDevice = new System.Windows.Forms.ComboBox();
			this.Label1 = new System.Windows.Forms.Label();
			this.gbxItemDef = new System.Windows.Forms.GroupBox();
			this.Label3 = new System.Windows.Forms.Label();
			this.dgvItemDef = new Types.DoubleBufferedGrid();
			this.cboItem = new System.Windows.Forms.ComboBox();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.dgvItemData = new Types.DoubleBufferedGrid();
			this.cmdOK = new System.Windows.Forms.Button();
			this.cmdCancel = new System.Windows.Forms.Button();
			this.cmdProgram = new System.Windows.Forms.Button();
			this._saveButton = new System.Windows.Forms.Button();
			this.gbxPartition.SuspendLayout();
			this.gbxItemDef.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvItemDef)).BeginInit();
			this.GroupBox1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvItemData)).BeginInit();
			this.SuspendLayout();
			//
			//gbxPartition
			//
			this.gbxPartition.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right)));
			this.gbxPartition.Controls.Add(this.cboPartition);
			this.gbxPartition.Controls.Add(this.Label2);
			this.gbxPartition.Controls.Add(this.cboDevice);
			this.gbxPartition.Controls.Add(this.Label1);
			this.gbxPartition.Location = new System.Drawing.Point(12, 12);
			this.gbxPartition.Name = "gbxPartition";
			this.gbxPartition.Size = new System.Drawing.Size(813, 66);
			this.gbxPartition.TabIndex = 19;
			this.gbxPartition.TabStop = false;
			this.gbxPartition.Text = "Partition";
			//
			//cboPartition
			//
			this.cboPartition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboPartition.FormattingEnabled = true;
			this.cboPartition.Location = new System.Drawing.Point(542, 27);
			this.cboPartition.Name = "cboPartition";
			this.cboPartition.Size = new System.Drawing.Size(206, 21);
			this.cboPartition.TabIndex = 3;
			//
			//Label2
			//
			this.Label2.AutoSize = true;
			this.Label2.Location = new System.Drawing.Point(491, 30);
			this.Label2.Name = "Label2";
			this.Label2.Size = new System.Drawing.Size(45, 13);
			this.Label2.TabIndex = 2;
			this.Label2.Text = "Partition";
			//
			//cboDevice
			//
			this.cboDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboDevice.FormattingEnabled = true;
			this.cboDevice.Location = new System.Drawing.Point(149, 27);
			this.cboDevice.Name = "cboDevice";
			this.cboDevice.Size = new System.Drawing.Size(207, 21);
			this.cboDevice.TabIndex = 1;
			//
			//Label1
			//
			this.Label1.AutoSize = true;
			this.Label1.Location = new System.Drawing.Point(102, 30);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(41, 13);
			this.Label1.TabIndex = 0;
			this.Label1.Text = "Device";
			//
			//gbxItemDef
			//
			this.gbxItemDef.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right)));
			this.gbxItemDef.Controls.Add(this.Label3);
			this.gbxItemDef.Controls.Add(this.dgvItemDef);
			this.gbxItemDef.Controls.Add(this.cboItem);
			this.gbxItemDef.Location = new System.Drawing.Point(12, 87);
			this.gbxItemDef.Name = "gbxItemDef";
			this.gbxItemDef.Size = new System.Drawing.Size(813, 263);
			this.gbxItemDef.TabIndex = 20;
			this.gbxItemDef.TabStop = false;
			this.gbxItemDef.Text = "Item Definition";
			//
			//Label3
			//
			this.Label3.AutoSize = true;
			this.Label3.Location = new System.Drawing.Point(76, 26);
			this.Label3.Name = "Label3";
			this.Label3.Size = new System.Drawing.Size(27, 13);
			this.Label3.TabIndex = 4;
			this.Label3.Text = "Item";
			//
			//dgvItemDef
			//
			this.dgvItemDef.AllowUserToAddRows = false;
			this.dgvItemDef.AllowUserToDeleteRows = false;
			dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.dgvItemDef.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
			this.dgvItemDef.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.dgvItemDef.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
			this.dgvItemDef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvItemDef.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
			this.dgvItemDef.Location = new System.Drawing.Point(6, 62);
			this.dgvItemDef.Name = "dgvItemDef";
			this.dgvItemDef.Size = new System.Drawing.Size(801, 195);
			this.dgvItemDef.TabIndex = 3;
			//
			//cboItem
			//
			this.cboItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
			this.cboItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
			this.cboItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboItem.Font = new System.Drawing.Font("Verdana", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.cboItem.FormattingEnabled = true;
			this.cboItem.ImeMode = System.Windows.Forms.ImeMode.On;
			this.cboItem.Location = new System.Drawing.Point(109, 23);
			this.cboItem.Name = "cboItem";
			this.cboItem.Size = new System.Drawing.Size(367, 21);
			this.cboItem.TabIndex = 0;
			//
			//GroupBox1
			//
			this.GroupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
						| System.Windows.Forms.AnchorStyles.Left) 
						| System.Windows.Forms.AnchorStyles.Right)));
			this.GroupBox1.Controls.Add(this.dgvItemData);
			this.GroupBox1.Location = new System.Drawing.Point(12, 356);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(956, 273);
			this.GroupBox1.TabIndex = 21;
			this.GroupBox1.TabStop = false;
			this.GroupBox1.Text = "Item Data";
			//
			//dgvItemData
			//
			this.dgvItemData.AllowUserToAddRows = false;
			this.dgvItemData.AllowUserToDeleteRows = false;
			dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.dgvItemData.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle2;
			this.dgvItemData.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.dgvItemData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
			this.dgvItemData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dgvItemData.Location = new System.Drawing.Point(6, 19);
			this.dgvItemData.Name = "dgvItemData";
			this.dgvItemData.Size = new System.Drawing.Size(944, 248);
			this.dgvItemData.TabIndex = 4;
			//
			//cmdOK
			//
			this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.cmdOK.Location = new System.Drawing.Point(831, 12);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(137, 30);
			this.cmdOK.TabIndex = 22;
			this.cmdOK.Text = "OK";
			this.cmdOK.UseVisualStyleBackColor = true;
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			//
			//cmdCancel
			//
			this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.cmdCancel.Location = new System.Drawing.Point(831, 48);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(137, 30);
			this.cmdCancel.TabIndex = 23;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = true;
			this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			//
			//cmdProgram
			//
			this.cmdProgram.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.cmdProgram.Location = new System.Drawing.Point(831, 105);
			this.cmdProgram.Name = "cmdProgram";
			this.cmdProgram.Size = new System.Drawing.Size(137, 30);
			this.cmdProgram.TabIndex = 24;
			this.cmdProgram.Text = "Program";
			this.cmdProgram.UseVisualStyleBackColor = true;
			this.cmdProgram.Click += new System.EventHandler(this.cmdProgram_Click);
			//
			//_saveButton
			//
			this._saveButton.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this._saveButton.Location = new System.Drawing.Point(831, 141);
			this._saveButton.Name = "_saveButton";
			this._saveButton.Size = new System.Drawing.Size(137, 30);
			this._saveButton.TabIndex = 25;
			this._saveButton.Text = "Save File";
			this._saveButton.UseVisualStyleBackColor = true;
			this._saveButton.Click += new System.EventHandler(this._saveButton_Click);
			//
			//frmDatabase
			//
			this.ClientSize = new System.Drawing.Size(980, 637);
			this.Controls.Add(this._saveButton);
			this.Controls.Add(this.cmdProgram);
			this.Controls.Add(this.cmdCancel);
			this.Controls.Add(this.cmdOK);
			this.Controls.Add(this.GroupBox1);
			this.Controls.Add(this.gbxItemDef);
			this.Controls.Add(this.gbxPartition);
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.Location = new System.Drawing.Point(4, 23);
			this.MinimumSize = new System.Drawing.Size(628, 527);
			this.Name = "frmDatabase";
			this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Database";
			this.gbxPartition.ResumeLayout(false);
			this.gbxPartition.PerformLayout();
			this.gbxItemDef.ResumeLayout(false);
			this.gbxItemDef.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvItemDef)).EndInit();
			this.GroupBox1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvItemData)).EndInit();
			this.ResumeLayout(false);
		}
		internal System.Windows.Forms.GroupBox gbxPartition;
		internal System.Windows.Forms.ComboBox cboDevice;
		internal System.Windows.Forms.Label Label1;
		internal System.Windows.Forms.ComboBox cboPartition;
		internal System.Windows.Forms.Label Label2;
		internal System.Windows.Forms.GroupBox gbxItemDef;
		internal System.Windows.Forms.ComboBox cboItem;
		internal global::Types.DoubleBufferedGrid dgvItemDef;
		internal System.Windows.Forms.GroupBox GroupBox1;
		internal global::Types.DoubleBufferedGrid dgvItemData;
		internal System.Windows.Forms.Button cmdProgram;
		internal System.Windows.Forms.Button cmdCancel;
		internal System.Windows.Forms.Button cmdOK;
		internal System.Windows.Forms.Label Label3;
		internal System.Windows.Forms.Button _saveButton;
	}
}
