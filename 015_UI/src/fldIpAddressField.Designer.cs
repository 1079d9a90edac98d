using System;
using System.Linq;

#pragma warning disable 1591

namespace UI
{
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class fldIpAddressField: global::System.Windows.Forms.UserControl, IXMLReportable
    {
        #region "UserControl overrides"

        [global::System.Diagnostics.DebuggerNonUserCode()]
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
        #endregion

        #region "Properties"

        public string Caption
        {
            get
            {
                return this.FldTextField0.Caption;
            }
            set
            {
                FldTextField0.Caption = value;
            }
        }

        public int NavigatorStream
        {
            get
            {
                return FldTextField1.NavigatorStream;
            }
            set
            {
                if (this.DesignMode && value != 0)
                {
                    FldTextField0.ForeColor = System.Drawing.Color.Blue;
                }
                else
                {
                    FldTextField0.ForeColor = System.Windows.Forms.Control.DefaultForeColor;
                }

                FldTextField0.NavigatorStream = value;
                FldTextField1.NavigatorStream = value;
                FldTextField2.NavigatorStream = value;
                FldTextField3.NavigatorStream = value;
                FldTextField4.NavigatorStream = value;
            }
        }

        [global::System.ComponentModel.Localizable(false)]
        public string ID
        {
            get
            {

                var IDString = "{0}|{1}|{2}|{3}";
                return string.Format(IDString, FldTextField1.ID, FldTextField2.ID, FldTextField3.ID, FldTextField4.ID);
            }
            set
            {
                string[] ids = null;
                ids = value.Split('|');
                FldTextField0.ID = ids[0];
                FldTextField1.ID = ids[0];
                FldTextField2.ID = ids[1];
                FldTextField3.ID = ids[2];
                FldTextField4.ID = ids[3];
            }
        }

        ///<summary>
        /// The width of the label as a percentage of the whole width.
        ///</summary>
        ///<returns>The label width ratio.</returns>
        public double LabelWidthFactor
        {
            get
            {
                return _labelWidthFactor;
            }
            set
            {
                _labelWidthFactor = value;
                RefreshFieldSizes();
            }
        }

        private double _labelWidthFactor;

        private void RefreshFieldSizes()
        {
            float width1 = 0;
            float width2 = 0;
            float indivWidth = 0;

            TableLayoutPanel1.ColumnStyles[0].Width = Convert.ToSingle(_labelWidthFactor * this.Width);
            width2 = Convert.ToSingle((1 - _labelWidthFactor) * this.Width);
            width1 = 160;

            if (width1 > width2)
            {
                indivWidth = width2 / 4;
                TableLayoutPanel1.ColumnStyles[5].Width = 0;
            }
            else
            {
                indivWidth = DEFAULT_WIDTH_PER_OCTET;
                TableLayoutPanel1.ColumnStyles[5].Width = width2 - width1;
            }

            TableLayoutPanel1.ColumnStyles[1].Width = indivWidth;
            TableLayoutPanel1.ColumnStyles[2].Width = indivWidth;
            TableLayoutPanel1.ColumnStyles[3].Width = indivWidth;
            TableLayoutPanel1.ColumnStyles[4].Width = indivWidth;
        }

        public new System.Drawing.Size Size
        {
            get
            {
                return base.Size;
            }
            set
            {
                base.Size = value;
                if ((value.Width > 0))
                {
                    RefreshFieldSizes();
                }
            }
        }

        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [global::System.ComponentModel.Browsable(false)]
        public bool ProcessChildren
        {
            get
            {
                return false;
            }
        }

        #endregion

        #region "Private Methods"

        private void FldTextField_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Key Handler for . and Numpad .
            if (e.KeyCode == System.Windows.Forms.Keys.OemPeriod || e.KeyCode == System.Windows.Forms.Keys.Decimal)
                this.SelectNextControl(this.ActiveControl, true, true, true, false);
        }

        #endregion

        #region "IXMLReportable Implementation"

        public System.Xml.XmlNode ToXml(FormToXml serializer, System.Xml.XmlNode parentNode, int currentNavigatorStream, bool forcePrint)
        {
            if (currentNavigatorStream == this.NavigatorStream)
            {
                System.Xml.XmlNode xNc = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "text", string.Empty);
                var xA = xNc.OwnerDocument.CreateAttribute("index");
                xA.Value = this.TabIndex.ToString();
                xNc.Attributes.Append(xA);
                xA = xNc.OwnerDocument.CreateAttribute("enabled");
                xA.Value = ((Ifield)FldTextField1).GetEnabled().ToString();
                xNc.Attributes.Append(xA);

                System.Xml.XmlNode labelNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "label", string.Empty);
                System.Xml.XmlNode valueNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "value", string.Empty);

                labelNode.InnerText = this.Caption;
                xNc.AppendChild(labelNode);
                valueNode.InnerText = string.Format("{0}.{1}.{2}.{3}", ((Ifield)this.FldTextField1).GetValue(), ((Ifield)this.FldTextField2).GetValue(), ((Ifield)this.FldTextField3).GetValue(), ((Ifield)this.FldTextField4).GetValue());
                xNc.AppendChild(valueNode);
                parentNode.AppendChild(xNc);

                return xNc;

            }

            return parentNode;

        }

        #endregion

        #region "Constants"

        const float DEFAULT_WIDTH_PER_OCTET = 40f;
        
        
        #endregion

        #region "Init"

        [global::System.Diagnostics.DebuggerNonUserCode()]
        public fldIpAddressField()
        {

            //This call is required by the designer.
            InitializeComponent();

        }

        private global::System.ComponentModel.IContainer components;
        
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.FldTextField4 = new fldTextField();
            this.FldTextField3 = new fldTextField();
            this.FldTextField2 = new fldTextField();
            this.FldTextField1 = new fldTextField();
            this.FldTextField0 = new fldTextField();
            this.TableLayoutPanel1.SuspendLayout();
            SuspendLayout();
            //
            //TableLayoutPanel1
            //
            this.TableLayoutPanel1.ColumnCount = 6;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250f));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, DEFAULT_WIDTH_PER_OCTET));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, DEFAULT_WIDTH_PER_OCTET));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, DEFAULT_WIDTH_PER_OCTET));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, DEFAULT_WIDTH_PER_OCTET));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90f));
            this.TableLayoutPanel1.Controls.Add(this.FldTextField4, 4, 0);
            this.TableLayoutPanel1.Controls.Add(this.FldTextField3, 3, 0);
            this.TableLayoutPanel1.Controls.Add(this.FldTextField2, 2, 0);
            this.TableLayoutPanel1.Controls.Add(this.FldTextField1, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.FldTextField0, 0, 0);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 1;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            this.TableLayoutPanel1.Size = new System.Drawing.Size(474, 58);
            this.TableLayoutPanel1.TabIndex = 5;
            //
            //FldTextField4
            //
            this.FldTextField4.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField4.Caption = "Field";
            this.FldTextField4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FldTextField4.LabelWidthFactor = 0.05d;
            this.FldTextField4.Location = new System.Drawing.Point(370, 0);
            this.FldTextField4.Margin = new System.Windows.Forms.Padding(0);
            this.FldTextField4.Name = "FldTextField4";
            this.FldTextField4.NavigatorStream = 0;
            this.FldTextField4.ReadOnly = false;
            this.FldTextField4.Size = new System.Drawing.Size(40, 58);
            this.FldTextField4.TabIndex = 3;
            this.FldTextField4.TextKeyUp += (o, e) => FldTextField_KeyUp(o, e);
            //
            //FldTextField3
            //
            this.FldTextField3.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField3.Caption = "Field";
            this.FldTextField3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FldTextField3.LabelWidthFactor = 0.05d;
            this.FldTextField3.Location = new System.Drawing.Point(330, 0);
            this.FldTextField3.Margin = new System.Windows.Forms.Padding(0);
            this.FldTextField3.Name = "FldTextField3";
            this.FldTextField3.NavigatorStream = 0;
            this.FldTextField3.ReadOnly = false;
            this.FldTextField3.Size = new System.Drawing.Size(40, 58);
            this.FldTextField3.TabIndex = 2;
            this.FldTextField3.TextKeyUp += (o, e) => FldTextField_KeyUp(o, e);
            //
            //FldTextField2
            //
            this.FldTextField2.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField2.Caption = "Field";
            this.FldTextField2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FldTextField2.LabelWidthFactor = 0.05d;
            this.FldTextField2.Location = new System.Drawing.Point(290, 0);
            this.FldTextField2.Margin = new System.Windows.Forms.Padding(0);
            this.FldTextField2.Name = "FldTextField2";
            this.FldTextField2.NavigatorStream = 0;
            this.FldTextField2.ReadOnly = false;
            this.FldTextField2.Size = new System.Drawing.Size(40, 58);
            this.FldTextField2.TabIndex = 1;
            this.FldTextField2.TextKeyUp += (o, e) => FldTextField_KeyUp(o, e);
            //
            //FldTextField1
            //
            this.FldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField1.Caption = "Field";
            this.FldTextField1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FldTextField1.LabelWidthFactor = 0.05d;
            this.FldTextField1.Location = new System.Drawing.Point(250, 0);
            this.FldTextField1.Margin = new System.Windows.Forms.Padding(0);
            this.FldTextField1.Name = "FldTextField1";
            this.FldTextField1.NavigatorStream = 0;
            this.FldTextField1.ReadOnly = false;
            this.FldTextField1.Size = new System.Drawing.Size(40, 58);
            this.FldTextField1.TabIndex = 0;
            this.FldTextField1.Tag = "ipAddr";
            this.FldTextField1.TextKeyUp += (o, e) => FldTextField_KeyUp(o, e);
            //
            //FldTextField0
            //
            this.FldTextField0.BackColor = System.Drawing.SystemColors.Control;
            this.FldTextField0.Caption = "Field";
            this.FldTextField0.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FldTextField0.LabelWidthFactor = 1d;
            this.FldTextField0.Location = new System.Drawing.Point(0, 0);
            this.FldTextField0.Margin = new System.Windows.Forms.Padding(0);
            this.FldTextField0.Name = "FldTextField0";
            this.FldTextField0.NavigatorStream = 0;
            this.FldTextField0.ReadOnly = false;
            this.FldTextField0.Size = new System.Drawing.Size(250, 58);
            this.FldTextField0.TabIndex = 4;
            this.FldTextField0.TabStop = false;
            this.FldTextField0.Tag = "ipAddrLabel";
            //
            //fldIpAddressField
            //
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "fldIpAddressField";
            this.Size = new System.Drawing.Size(474, 58);
            this.TableLayoutPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }
        internal global::System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal fldTextField FldTextField4;
        internal fldTextField FldTextField3;
        internal fldTextField FldTextField2;
        internal fldTextField FldTextField1;
        internal fldTextField FldTextField0;
        
        #endregion
    }
}
#pragma warning restore 1591
