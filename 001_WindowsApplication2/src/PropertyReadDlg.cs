/*
 * Modal dialog that collects the parameters for a property read: object id, property id, datatype
 * name, start index and element count. A caller sets the integer properties and Datatype, then
 * shows the dialog, and the Load handler copies those backing fields into the controls. Pressing
 * OK parses and range-checks each box in turn and writes the results back into the fields.
 * DialogResult becomes OK only when every check passes, so the caller reads the properties
 * afterwards.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms; 

namespace WindowsApplication2
{
	public class PropertyReadDlg : System.Windows.Forms.Form
	{
		public System.Windows.Forms.ComboBox cboDatatype;
		public System.Windows.Forms.TextBox PropertyId;
		public System.Windows.Forms.TextBox ObjectId;
		public System.Windows.Forms.Button BtOK;
		public System.Windows.Forms.Button BtCancel;
		public System.Windows.Forms.Label Label3;
		public System.Windows.Forms.Label Label5;
		public System.Windows.Forms.Label Label4;
		public System.Windows.Forms.Label Label2;
		public System.Windows.Forms.Label Label1;
		public System.Windows.Forms.TextBox textboxIndex;
		public System.Windows.Forms.TextBox textboxElements;

		private System.ComponentModel.Container components = null;
		/// <summary>
		/// These backing fields hold the caller's values until Load pushes them into the controls,
		/// and hold the validated values after OK. They are not updated while the user edits the
		/// boxes.
		/// </summary>
		private int _objectID = 0;
		private int _propertyID = 0;
		private int _index = 0;
		private int _elements = 0;
		private string _datatype = "";
		
		public PropertyReadDlg()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
					}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.cboDatatype = new System.Windows.Forms.ComboBox();
			this.textboxElements = new System.Windows.Forms.TextBox();
			this.textboxIndex = new System.Windows.Forms.TextBox();
			this.PropertyId = new System.Windows.Forms.TextBox();
			this.ObjectId = new System.Windows.Forms.TextBox();
			this.BtOK = new System.Windows.Forms.Button();
			this.BtCancel = new System.Windows.Forms.Button();
			this.Label3 = new System.Windows.Forms.Label();
			this.Label5 = new System.Windows.Forms.Label();
			this.Label4 = new System.Windows.Forms.Label();
			this.Label2 = new System.Windows.Forms.Label();
			this.Label1 = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// cboDatatype
			// 
			this.cboDatatype.BackColor = System.Drawing.SystemColors.Window;
			this.cboDatatype.Cursor = System.Windows.Forms.Cursors.Default;
			this.cboDatatype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboDatatype.ForeColor = System.Drawing.SystemColors.WindowText;
			this.cboDatatype.Items.AddRange(new object[] {
																																"PT_CONTROL",
																																"PT_CHAR",
																																"PT_UNSIGNED_CHAR",
																																"PT_INT",
																																"PT_UNSIGNED_INT",
																																"PT_EIB_FLOAT",
																																"PT_DATE",
																																"PT_TIME",
																																"PT_LONG",
																																"PT_UNSIGNED_LONG",
																																"PT_FLOAT",
																																"PT_DOUBLE",
																																"PT_CHAR_BLOCK",
																																"PT_POLL_GROUP_SETTINGS",
																																"PT_SHORT_CHAR_BLOCK",
																																"PT_GENERIC_01",
																																"PT_GENERIC_02",
																																"PT_GENERIC_03",
																																"PT_GENERIC_04",
																																"PT_GENERIC_05",
																																"PT_GENERIC_06",
																																"PT_GENERIC_07",
																																"PT_GENERIC_08"});
			this.cboDatatype.Location = new System.Drawing.Point(128, 96);
			this.cboDatatype.Name = "cboDatatype";
			this.cboDatatype.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.cboDatatype.Size = new System.Drawing.Size(205, 24);
			this.cboDatatype.TabIndex = 14;
			// 
			// textboxElements
			// 
			this.textboxElements.AcceptsReturn = true;
			this.textboxElements.AutoSize = false;
			this.textboxElements.BackColor = System.Drawing.SystemColors.Window;
			this.textboxElements.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.textboxElements.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textboxElements.Location = new System.Drawing.Point(128, 176);
			this.textboxElements.MaxLength = 0;
			this.textboxElements.Name = "textboxElements";
			this.textboxElements.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.textboxElements.Size = new System.Drawing.Size(104, 30);
			this.textboxElements.TabIndex = 16;
			this.textboxElements.Text = "1";
			// 
			// textboxIndex
			// 
			this.textboxIndex.AcceptsReturn = true;
			this.textboxIndex.AutoSize = false;
			this.textboxIndex.BackColor = System.Drawing.SystemColors.Window;
			this.textboxIndex.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.textboxIndex.ForeColor = System.Drawing.SystemColors.WindowText;
			this.textboxIndex.Location = new System.Drawing.Point(128, 136);
			this.textboxIndex.MaxLength = 0;
			this.textboxIndex.Name = "textboxIndex";
			this.textboxIndex.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.textboxIndex.Size = new System.Drawing.Size(104, 31);
			this.textboxIndex.TabIndex = 15;
			this.textboxIndex.Text = "0";
			// 
			// PropertyId
			// 
			this.PropertyId.AcceptsReturn = true;
			this.PropertyId.AutoSize = false;
			this.PropertyId.BackColor = System.Drawing.SystemColors.Window;
			this.PropertyId.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.PropertyId.ForeColor = System.Drawing.SystemColors.WindowText;
			this.PropertyId.Location = new System.Drawing.Point(128, 48);
			this.PropertyId.MaxLength = 0;
			this.PropertyId.Name = "PropertyId";
			this.PropertyId.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.PropertyId.Size = new System.Drawing.Size(104, 31);
			this.PropertyId.TabIndex = 13;
			this.PropertyId.Text = "1";
			// 
			// ObjectId
			// 
			this.ObjectId.AcceptsReturn = true;
			this.ObjectId.AutoSize = false;
			this.ObjectId.BackColor = System.Drawing.SystemColors.Window;
			this.ObjectId.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.ObjectId.ForeColor = System.Drawing.SystemColors.WindowText;
			this.ObjectId.Location = new System.Drawing.Point(128, 8);
			this.ObjectId.MaxLength = 0;
			this.ObjectId.Name = "ObjectId";
			this.ObjectId.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.ObjectId.Size = new System.Drawing.Size(104, 31);
			this.ObjectId.TabIndex = 12;
			this.ObjectId.Text = "1";
			// 
			// BtOK
			// 
			this.BtOK.BackColor = System.Drawing.SystemColors.Control;
			this.BtOK.Cursor = System.Windows.Forms.Cursors.Default;
			this.BtOK.ForeColor = System.Drawing.SystemColors.ControlText;
			this.BtOK.Location = new System.Drawing.Point(280, 8);
			this.BtOK.Name = "BtOK";
			this.BtOK.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.BtOK.Size = new System.Drawing.Size(103, 31);
			this.BtOK.TabIndex = 17;
			this.BtOK.Text = "&OK";
			this.BtOK.Click += new System.EventHandler(this.BtOK_Click);
			// 
			// BtCancel
			// 
			this.BtCancel.BackColor = System.Drawing.SystemColors.Control;
			this.BtCancel.Cursor = System.Windows.Forms.Cursors.Default;
			this.BtCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText;
			this.BtCancel.Location = new System.Drawing.Point(280, 48);
			this.BtCancel.Name = "BtCancel";
			this.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.BtCancel.Size = new System.Drawing.Size(103, 31);
			this.BtCancel.TabIndex = 18;
			this.BtCancel.Text = "&Cancel";
			// 
			// Label3
			// 
			this.Label3.BackColor = System.Drawing.SystemColors.Control;
			this.Label3.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label3.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label3.Location = new System.Drawing.Point(16, 96);
			this.Label3.Name = "Label3";
			this.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label3.Size = new System.Drawing.Size(103, 21);
			this.Label3.TabIndex = 23;
			this.Label3.Text = "&Datatype:";
			this.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// Label5
			// 
			this.Label5.BackColor = System.Drawing.SystemColors.Control;
			this.Label5.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label5.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label5.Location = new System.Drawing.Point(16, 184);
			this.Label5.Name = "Label5";
			this.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label5.Size = new System.Drawing.Size(103, 21);
			this.Label5.TabIndex = 22;
			this.Label5.Text = "&Elements:";
			this.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// Label4
			// 
			this.Label4.BackColor = System.Drawing.SystemColors.Control;
			this.Label4.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label4.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label4.Location = new System.Drawing.Point(16, 144);
			this.Label4.Name = "Label4";
			this.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label4.Size = new System.Drawing.Size(103, 21);
			this.Label4.TabIndex = 21;
			this.Label4.Text = "&Index:";
			this.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// Label2
			// 
			this.Label2.BackColor = System.Drawing.SystemColors.Control;
			this.Label2.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label2.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label2.Location = new System.Drawing.Point(16, 56);
			this.Label2.Name = "Label2";
			this.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label2.Size = new System.Drawing.Size(103, 21);
			this.Label2.TabIndex = 20;
			this.Label2.Text = "&Property id:";
			this.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// Label1
			// 
			this.Label1.BackColor = System.Drawing.SystemColors.Control;
			this.Label1.Cursor = System.Windows.Forms.Cursors.Default;
			this.Label1.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Label1.Location = new System.Drawing.Point(16, 16);
			this.Label1.Name = "Label1";
			this.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.Label1.Size = new System.Drawing.Size(103, 21);
			this.Label1.TabIndex = 19;
			this.Label1.Text = "&Object id:";
			this.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight;
			// 
			// PropertyReadDlg
			// 
			this.AcceptButton = this.BtOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
			this.CancelButton = this.BtCancel;
			this.ClientSize = new System.Drawing.Size(394, 218);
			this.Controls.Add(this.cboDatatype);
			this.Controls.Add(this.textboxElements);
			this.Controls.Add(this.textboxIndex);
			this.Controls.Add(this.PropertyId);
			this.Controls.Add(this.ObjectId);
			this.Controls.Add(this.BtOK);
			this.Controls.Add(this.BtCancel);
			this.Controls.Add(this.Label3);
			this.Controls.Add(this.Label5);
			this.Controls.Add(this.Label4);
			this.Controls.Add(this.Label2);
			this.Controls.Add(this.Label1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "PropertyReadDlg";
			this.ShowInTaskbar = false;
			this.Text = "Property read";
			this.Load += new System.EventHandler(this.PropertyReadDlg_Load);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Runs when the form loads. Datatype goes through its setter, so the initial empty name,
		/// or any unknown name, selects the first entry, PT_CONTROL.
		/// </summary>
		private void PropertyReadDlg_Load(object sender, System.EventArgs e)
		{
			Datatype = _datatype;
			ObjectId.Text = _objectID.ToString();
			PropertyId.Text = _propertyID.ToString();
			textboxElements.Text = _elements.ToString();
			textboxIndex.Text = _index.ToString();
		}

		public string Datatype
		{
			// Reading this requires a selected item, which the Load handler establishes through
			// the setter.
			get { return (string)cboDatatype.Items[cboDatatype.SelectedIndex]; }
			set 
			{ 
				for(int i =0; i < cboDatatype.Items.Count; i++) 
				{
					if(((string) cboDatatype.Items[i]) == value) 
					{
						_datatype = value;
						cboDatatype.SelectedIndex = i;
						return;
					}
				}
				// For an unknown name the first entry is selected, but _datatype keeps its
				// previous value.
				cboDatatype.SelectedIndex = 0;
			}
		}

		public int ObjectID { get { return _objectID; } set { _objectID = value;} }
		public int PropertyID { get { return _propertyID; } set { _propertyID = value;} }
		public int Index { get { return _index; } set { _index = value;} }
		public int Elements { get { return _elements; } set { _elements = value;} }
		
		private void BtOK_Click(object sender, System.EventArgs e)
		{
			// Cleared first so that a failed check returns without closing the dialog. The Enter
			// key also reaches this handler through AcceptButton.
			this.DialogResult = DialogResult.None;
			try
			{
				// Base-10 conversion to a byte, so non-numeric text or a value above 255 throws
				// into the catch. Fields parsed before a later failure keep their new values.
				_objectID = Convert.ToByte(ObjectId.Text, 10);
			}
			catch(Exception)
			{
				MessageBox.Show("Object ID must be in range of 0...255");
				ObjectId.Focus();
				return;
			}
			try
			{
				_propertyID = Convert.ToByte(PropertyId.Text, 10);
			}
			catch(Exception)
			{
				MessageBox.Show("Property ID must be in range of 0...255");
				PropertyId.Focus();
				return;
			}
			try
			{
				// Any Int32 is accepted here, negative values included.
				_index = Convert.ToInt32(textboxIndex.Text, 10);
			}
			catch(Exception exc)
			{
				MessageBox.Show("Invalid index (" + exc.Message + ")");
				textboxIndex.Focus();
				return;
			}
			try
			{
				int iOldElements = _elements;
				_elements = Convert.ToInt32(textboxElements.Text, 10);
				// For example, "2500" parses but fails this test, so the previous count is
				// restored and the throw reuses the same message and focus handling as a parse
				// error.
				if (_elements < 1 || _elements > 2000)
				{
					_elements = iOldElements;
					throw new ArgumentException();
				}
			}
			catch(Exception)
			{
				MessageBox.Show("Element count must be in range of 1...2000");
				textboxElements.Focus();
				return;
			}
			
			// The selection is read straight from the combo, so the stored name always matches a
			// list entry.
			_datatype = (string) cboDatatype.Items[cboDatatype.SelectedIndex];
			DialogResult = DialogResult.OK;
		}
	}
}
