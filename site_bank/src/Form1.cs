/*
 * Runs a category-based site directory stored in the Access table "data", which has the columns
 * part, name, des and link. Picking a category in ComboBox1 makes filllistbox load the matching
 * rows into ds and bind them through BS to ListBox1. filltext then copies the row at BS.Position
 * into the view tab, the edit tab and the hidden Label7. The add, update and delete handlers share
 * cmd and conn and open the connection only around each statement. Each one finishes by calling
 * filllistbox and then filltext, in that order, so the text boxes show rows from the fresh query.
 */
namespace site_bank {
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Data.OleDb;
    using System.Diagnostics;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using Sunisoft.IrisSkin;

    [DesignerGenerated]
    public partial class Form1 : Form {
        // Fields
        private IContainer components;
        /// <summary>
        /// Each control lives in a backing field behind a property of the same name. Where a
        /// property's setter has handler code, assigning a control to it during InitializeComponent
        /// detaches the event handler from the old control and attaches it to the new one.
        /// </summary>
        [AccessedThroughProperty("ComboBox1")]
        private ComboBox _ComboBox1;
        [AccessedThroughProperty("ListBox1")]
        private ListBox _ListBox1;
        [AccessedThroughProperty("TabControl1")]
        private TabControl _TabControl1;
        [AccessedThroughProperty("TabPage1")]
        private TabPage _TabPage1;
        [AccessedThroughProperty("TabPage2")]
        private TabPage _TabPage2;
        [AccessedThroughProperty("Button1")]
        private Button _Button1;
        [AccessedThroughProperty("Button2")]
        private Button _Button2;
        [AccessedThroughProperty("TextBox2")]
        private TextBox _TextBox2;
        [AccessedThroughProperty("Label2")]
        private Label _Label2;
        [AccessedThroughProperty("TextBox1")]
        private TextBox _TextBox1;
        [AccessedThroughProperty("Label1")]
        private Label _Label1;
        [AccessedThroughProperty("Button5")]
        private Button _Button5;
        [AccessedThroughProperty("Button4")]
        private Button _Button4;
        [AccessedThroughProperty("Button3")]
        private Button _Button3;
        [AccessedThroughProperty("TextBox5")]
        private TextBox _TextBox5;
        [AccessedThroughProperty("TextBox4")]
        private TextBox _TextBox4;
        [AccessedThroughProperty("TextBox3")]
        private TextBox _TextBox3;
        [AccessedThroughProperty("Label5")]
        private Label _Label5;
        [AccessedThroughProperty("Label4")]
        private Label _Label4;
        [AccessedThroughProperty("Label3")]
        private Label _Label3;
        [AccessedThroughProperty("ComboBox2")]
        private ComboBox _ComboBox2;
        [AccessedThroughProperty("Label6")]
        private Label _Label6;
        [AccessedThroughProperty("Label7")]
        private Label _Label7;
        [AccessedThroughProperty("Button6")]
        private Button _Button6;
        /// <summary>
        /// The skin engine is built with this form in InitializeComponent. It gets a skin file path
        /// and an embedded resource stream.
        /// </summary>
        [AccessedThroughProperty("SkinEngine1")]
        private SkinEngine _SkinEngine1;
        /// <summary>
        /// Points the ACE 12.0 OLE DB provider at the "site bank.accdb" file in the application's
        /// startup folder, so the database has to sit beside the executable.
        /// </summary>
        private string Connectionstring;
        /// <summary>
        /// One connection is shared by every query and command on the form. Each operation opens it
        /// and closes it again rather than holding it open.
        /// </summary>
        private OleDbConnection conn;
        /// <summary>
        /// One command object is reused by the insert, update and delete handlers. Each handler
        /// clears its parameters before adding new ones.
        /// </summary>
        private OleDbCommand cmd;
        /// <summary>
        /// filllistbox replaces this adapter on every call, so the instance created in the
        /// constructor is only a placeholder.
        /// </summary>
        private OleDbDataAdapter adapt;
        /// <summary>
        /// Holds the single table "data" for the currently selected category. filllistbox clears
        /// and refills it.
        /// </summary>
        private DataSet ds;
        /// <summary>
        /// Each constructed form is recorded here as a weak reference, so the static list does not
        /// keep closed forms alive.
        /// </summary>
        private static System.Collections.ArrayList __ENCList = new System.Collections.ArrayList();
        /// <summary>
        /// Binds ListBox1 to the "data" table. Its Position is the row index that filltext reads,
        /// so the list selection and the text boxes stay tied together.
        /// </summary>
        private BindingSource BS;

        public Form1() {
            // The Load handler is attached before InitializeComponent runs. It fires later, when
            // the form is first shown, so the controls already exist by then.
            base.Load += new EventHandler(this.Form1_Load);
            __ENCList.Add(new WeakReference(this));
            // The folder comes from Application.StartupPath at run time, so the connection string
            // changes with wherever the program is installed.
            this.Connectionstring = "provider=Microsoft.ACE.oledb.12.0;data source=" + Application.StartupPath + @"\site bank.accdb";
            this.conn = new OleDbConnection(this.Connectionstring);
            this.cmd = new OleDbCommand();
            this.adapt = new OleDbDataAdapter();
            this.ds = new DataSet();
            this.BS = new BindingSource();
            // InitializeComponent runs after the data fields are created. Its property assignments
            // hook event handlers, and those handlers use conn, ds and BS.
            this.InitializeComponent();
        }

        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing) {
            // The component container is disposed only on the explicit-dispose path (disposing
            // true). The base Form dispose always runs afterwards.
            if (disposing && (this.components != null)) {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the controls and assigns each one through its property, which also wires the
        /// event handlers. ComboBox1 and ComboBox2 get the same ten category strings, so a part
        /// saved from the edit tab can later match the ComboBox1 filter. SuspendLayout and
        /// ResumeLayout bracket the setup so the layout is computed once at the end.
        /// </summary>
        [DebuggerStepThrough]
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.ComboBox1 = new ComboBox();
            this.ListBox1 = new ListBox();
            this.TabControl1 = new TabControl();
            this.TabPage1 = new TabPage();
            this.Label7 = new Label();
            this.Button6 = new Button();
            this.TextBox2 = new TextBox();
            this.Label2 = new Label();
            this.TextBox1 = new TextBox();
            this.Label1 = new Label();
            this.TabPage2 = new TabPage();
            this.Label6 = new Label();
            this.ComboBox2 = new ComboBox();
            this.Button5 = new Button();
            this.Button4 = new Button();
            this.Button3 = new Button();
            this.TextBox5 = new TextBox();
            this.TextBox4 = new TextBox();
            this.TextBox3 = new TextBox();
            this.Label5 = new Label();
            this.Label4 = new Label();
            this.Label3 = new Label();
            this.Button1 = new Button();
            this.Button2 = new Button();
            this.SkinEngine1 = new SkinEngine(this);
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            base.SuspendLayout();
            this.ComboBox1.FormattingEnabled = true;
            this.ComboBox1.Items.AddRange(new object[] { "مواقع أسلامية", "مواقع ثقافية", "مواقع أخبارية", "مواقع برمجية", "مواقع هندسية", "مواقع تصميم", "مواقع تطوير المنتديات", "مواقع تكنولوجيا", "مواقع تحميل", "مواقع أستضافة" });
            this.ComboBox1.Location = new Point(10, 12);
            this.ComboBox1.Margin = new Padding(6, 5, 6, 5);
            this.ComboBox1.Name = "ComboBox1";
            this.ComboBox1.Size = new Size(0xdd, 30);
            this.ComboBox1.TabIndex = 0;
            this.ListBox1.FormattingEnabled = true;
            this.ListBox1.ItemHeight = 0x16;
            this.ListBox1.Location = new Point(10, 0x34);
            this.ListBox1.Margin = new Padding(6, 5, 6, 5);
            this.ListBox1.Name = "ListBox1";
            this.ListBox1.Size = new Size(0xdd, 312);
            this.ListBox1.TabIndex = 1;
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Location = new Point(240, 12);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.RightToLeftLayout = true;
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new Size(0x17e, 0x160);
            this.TabControl1.TabIndex = 2;
            this.TabPage1.Controls.Add(this.Label7);
            this.TabPage1.Controls.Add(this.Button6);
            this.TabPage1.Controls.Add(this.TextBox2);
            this.TabPage1.Controls.Add(this.Label2);
            this.TabPage1.Controls.Add(this.TextBox1);
            this.TabPage1.Controls.Add(this.Label1);
            this.TabPage1.Location = new Point(4, 0x1f);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Padding = new Padding(3);
            this.TabPage1.Size = new Size(0x176, 0x13d);
            this.TabPage1.TabIndex = 0;
            this.TabPage1.Text = "بيانات الموقع";
            this.TabPage1.UseVisualStyleBackColor = true;
            this.Label7.AutoSize = true;
            this.Label7.Location = new Point(160, 0xe7);
            this.Label7.Name = "Label7";
            this.Label7.Size = new Size(0x48, 0x16);
            this.Label7.TabIndex = 6;
            this.Label7.Text = "Label7";
            this.Label7.Visible = false;
            this.Button6.Location = new Point(0x8a, 0x10b);
            this.Button6.Name = "Button6";
            this.Button6.Size = new Size(0x70, 0x20);
            this.Button6.TabIndex = 5;
            this.Button6.Text = "زيارة";
            this.Button6.UseVisualStyleBackColor = true;
            this.TextBox2.Location = new Point(0x11, 0x7b);
            this.TextBox2.Multiline = true;
            this.TextBox2.Name = "TextBox2";
            this.TextBox2.Size = new Size(0x150, 0x69);
            this.TextBox2.TabIndex = 3;
            this.Label2.AutoSize = true;
            this.Label2.Location = new Point(0x11d, 0x62);
            this.Label2.Name = "Label2";
            this.Label2.Size = new Size(0x44, 0x16);
            this.Label2.TabIndex = 2;
            this.Label2.Text = "الوصف :";
            this.TextBox1.Location = new Point(0x11, 0x39);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new Size(0x150, 0x1d);
            this.TextBox1.TabIndex = 1;
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(0x127, 20);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(0x3e, 0x16);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "الموقع :";
            this.TabPage2.Controls.Add(this.Label6);
            this.TabPage2.Controls.Add(this.ComboBox2);
            this.TabPage2.Controls.Add(this.Button5);
            this.TabPage2.Controls.Add(this.Button4);
            this.TabPage2.Controls.Add(this.Button3);
            this.TabPage2.Controls.Add(this.TextBox5);
            this.TabPage2.Controls.Add(this.TextBox4);
            this.TabPage2.Controls.Add(this.TextBox3);
            this.TabPage2.Controls.Add(this.Label5);
            this.TabPage2.Controls.Add(this.Label4);
            this.TabPage2.Controls.Add(this.Label3);
            this.TabPage2.Location = new Point(4, 0x1f);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Padding = new Padding(3);
            this.TabPage2.Size = new Size(0x176, 0x13d);
            this.TabPage2.TabIndex = 1;
            this.TabPage2.Text = "تعديل البيانات";
            this.TabPage2.UseVisualStyleBackColor = true;
            this.Label6.AutoSize = true;
            this.Label6.Location = new Point(0x128, 0x1f);
            this.Label6.Name = "Label6";
            this.Label6.Size = new Size(0x37, 0x16);
            this.Label6.TabIndex = 10;
            this.Label6.Text = "القسم :";
            this.ComboBox2.FormattingEnabled = true;
            this.ComboBox2.Items.AddRange(new object[] { "مواقع أسلامية", "مواقع ثقافية", "مواقع أخبارية", "مواقع برمجية", "مواقع هندسية", "مواقع تصميم", "مواقع تطوير المنتديات", "مواقع تكنولوجيا", "مواقع تحميل", "مواقع أستضافة" });
            this.ComboBox2.Location = new Point(0x11, 0x1c);
            this.ComboBox2.Margin = new Padding(6, 5, 6, 5);
            this.ComboBox2.Name = "ComboBox2";
            this.ComboBox2.Size = new Size(0x111, 30);
            this.ComboBox2.TabIndex = 9;
            this.Button5.Location = new Point(0x31, 0x101);
            this.Button5.Name = "Button5";
            this.Button5.Size = new Size(0x4b, 0x21);
            this.Button5.TabIndex = 8;
            this.Button5.Text = "حذف";
            this.Button5.UseVisualStyleBackColor = true;
            this.Button4.Location = new Point(130, 0x101);
            this.Button4.Name = "Button4";
            this.Button4.Size = new Size(0x4b, 0x21);
            this.Button4.TabIndex = 7;
            this.Button4.Text = "تعديل";
            this.Button4.UseVisualStyleBackColor = true;
            this.Button3.Location = new Point(0xd3, 0x101);
            this.Button3.Name = "Button3";
            this.Button3.Size = new Size(0x4b, 0x21);
            this.Button3.TabIndex = 6;
            this.Button3.Text = "أضافة";
            this.Button3.UseVisualStyleBackColor = true;
            this.TextBox5.Location = new Point(0x11, 0xd4);
            this.TextBox5.Name = "TextBox5";
            this.TextBox5.Size = new Size(0x111, 0x1d);
            this.TextBox5.TabIndex = 5;
            this.TextBox4.Location = new Point(0x11, 0x65);
            this.TextBox4.Multiline = true;
            this.TextBox4.Name = "TextBox4";
            this.TextBox4.Size = new Size(0x111, 0x69);
            this.TextBox4.TabIndex = 4;
            this.TextBox3.Location = new Point(0x11, 0x42);
            this.TextBox3.Name = "TextBox3";
            this.TextBox3.Size = new Size(0x111, 0x1d);
            this.TextBox3.TabIndex = 3;
            this.Label5.AutoSize = true;
            this.Label5.Location = new Point(0x128, 0xd4);
            this.Label5.Name = "Label5";
            this.Label5.Size = new Size(0x39, 0x16);
            this.Label5.TabIndex = 2;
            this.Label5.Text = "الرابط :";
            this.Label4.AutoSize = true;
            this.Label4.Location = new Point(0x128, 0x65);
            this.Label4.Name = "Label4";
            this.Label4.Size = new Size(0x44, 0x16);
            this.Label4.TabIndex = 1;
            this.Label4.Text = "الوصف :";
            this.Label3.AutoSize = true;
            this.Label3.Location = new Point(0x128, 0x45);
            this.Label3.Name = "Label3";
            this.Label3.Size = new Size(0x3e, 0x16);
            this.Label3.TabIndex = 0;
            this.Label3.Text = "الموقع :";
            this.Button1.Location = new Point(0x1a3, 380);
            this.Button1.Name = "Button1";
            this.Button1.Size = new Size(0x58, 0x1f);
            this.Button1.TabIndex = 3;
            this.Button1.Text = "المبرمج";
            this.Button1.UseVisualStyleBackColor = true;
            this.Button2.Location = new Point(0x201, 380);
            this.Button2.Name = "Button2";
            this.Button2.Size = new Size(0x58, 0x1f);
            this.Button2.TabIndex = 4;
            this.Button2.Text = "خروج";
            this.Button2.UseVisualStyleBackColor = true;
            this.SkinEngine1.SerialNumber = "";
            this.SkinEngine1.SkinFile = "C:\\Documents and Settings\\belvevik\\سطح المكتب\\دليل مواقع\\site bank\\site bank\\bin\\Debug\\EmeraldColor2.ssk";
            this.SkinEngine1.SkinStreamMain = (System.IO.Stream)(resources.GetObject("SkinEngine1.SkinStreamMain"));
            base.AutoScaleDimensions = new SizeF(12f, 22f);
            base.AutoScaleMode = AutoScaleMode.Font;
            base.ClientSize = new Size(0x272, 0x1a7);
            base.Controls.Add(this.Button2);
            base.Controls.Add(this.Button1);
            base.Controls.Add(this.TabControl1);
            base.Controls.Add(this.ListBox1);
            base.Controls.Add(this.ComboBox1);
            this.Font = new Font("Arial", 14.25f, FontStyle.Bold);
            base.Margin = new Padding(6, 5, 6, 5);
            base.Name = "Form1";
            this.RightToLeft = RightToLeft.Yes;
            this.RightToLeftLayout = true;
            this.Text = "برنامج دليل المواقع";
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage1.PerformLayout();
            this.TabPage2.ResumeLayout(false);
            this.TabPage2.PerformLayout();
            base.ResumeLayout(false);
        }

        private void Form1_Load(object sender, EventArgs e) {
            // Label7 only carries the current row's link for Button6 and is never shown.
            this.Label7.Visible = false;
            // At load ComboBox1 has no selection yet, so its text is usually empty and the query
            // matches only rows whose part equals that text.
            this.filllistbox();
            // If the load returned no rows, filltext throws inside its own try block and the boxes
            // keep their designer text.
            this.filltext();
        }

        /// <summary>
        /// Reloads the rows for the category shown in ComboBox1 and rebinds ListBox1 to show their
        /// name column. An exception from Open or Fill is not caught here and goes to the caller.
        /// </summary>
        public void filllistbox() {
            // The connection is opened explicitly, so Fill does not open and close it again.
            this.conn.Open();
            string sql = "SELECT * FROM data where part = ?";
            // A new adapter is made on each call, and the select command uses the shared
            // connection.
            this.adapt = new OleDbDataAdapter(sql, this.conn);
            // OLE DB placeholders are positional, so the "?" name is ignored and only the order of
            // added parameters counts. For example, choosing the third category sends its exact
            // text as the single parameter.
            this.adapt.SelectCommand.Parameters.AddWithValue("?", this.ComboBox1.Text);
            // Clearing first stops Fill from adding the new category's rows to the previous ones.
            this.ds.Clear();
            this.adapt.Fill(this.ds, "data");
            // DataSource is set before DataMember so the binding source resolves "data" as a table
            // inside ds.
            this.BS.DataSource = this.ds;
            this.BS.DataMember = "data";
            this.ListBox1.DataSource = this.BS;
            // The list shows the name column, while each item is still a row of the bound table.
            this.ListBox1.DisplayMember = "name";
            // The adapter is disposed once the rows are in ds. The DataSet keeps the data after
            // this.
            this.adapt.Dispose();
            this.conn.Close();
        }

        /// <summary>
        /// Copies the row at BS.Position into the view tab (TextBox1, TextBox2), the hidden link
        /// label and the edit tab (ComboBox2, TextBox3 to TextBox5). It reads ds.Tables rows by
        /// BS.Position, which lines up with the table's row order while BS has no sort or filter.
        /// </summary>
        public void filltext() {
            try {
                // When the table is empty BS.Position is -1 and Rows[-1] throws. The catch below
                // then leaves every box with its previous text, and a throw partway through leaves
                // the later boxes unchanged.
                this.TextBox1.Text = this.ds.Tables["data"].Rows[this.BS.Position]["name"].ToString();
                this.TextBox2.Text = this.ds.Tables["data"].Rows[this.BS.Position]["des"].ToString();
                this.Label7.Text = this.ds.Tables["data"].Rows[this.BS.Position]["link"].ToString();
                // Setting ComboBox2.Text shows the row's category even if it is not one of the ten
                // listed items.
                this.ComboBox2.Text = this.ds.Tables["data"].Rows[this.BS.Position]["part"].ToString();
                this.TextBox3.Text = this.ds.Tables["data"].Rows[this.BS.Position]["name"].ToString();
                this.TextBox4.Text = this.ds.Tables["data"].Rows[this.BS.Position]["des"].ToString();
                this.TextBox5.Text = this.ds.Tables["data"].Rows[this.BS.Position]["link"].ToString();
            } catch (Exception ex) {
                // Records the error in the Visual Basic Err object and clears it at once. The
                // exception is swallowed with no message.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Selecting a category in ComboBox1 raises SelectedIndexChanged, which reloads the list.
        /// The setter is synchronized, so it locks on the form instance.
        /// </summary>
        internal virtual ComboBox ComboBox1 {
            [DebuggerNonUserCode]
            get {
                return this._ComboBox1;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                if (this._ComboBox1 != null) {
                    this._ComboBox1.SelectedIndexChanged -= new EventHandler(this.ComboBox1_SelectedIndexChanged);
                }
                this._ComboBox1 = value;
                if (this._ComboBox1 != null) {
                    this._ComboBox1.SelectedIndexChanged += new EventHandler(this.ComboBox1_SelectedIndexChanged);
                }
            }
        }

        /// <summary>
        /// ListBox1's Click handler moves the binding position to the clicked item and refreshes
        /// the text boxes.
        /// </summary>
        internal virtual ListBox ListBox1 {
            [DebuggerNonUserCode]
            get {
                return this._ListBox1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                if (this._ListBox1 != null) {
                    this._ListBox1.Click -= new EventHandler(this.ListBox_Click);
                }
                this._ListBox1 = value;
                if (this._ListBox1 != null) {
                    this._ListBox1.Click += new EventHandler(this.ListBox_Click);
                }
            }
        }

        /// <summary>
        /// This property has no event handlers, so its setter only stores the control.
        /// </summary>
        internal virtual TabControl TabControl1 {
            [DebuggerNonUserCode]
            get {
                return this._TabControl1;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._TabControl1 = value;
            }
        }

        internal virtual TabPage TabPage1 {
            [DebuggerNonUserCode]
            get {
                return this._TabPage1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._TabPage1 = value;
            }
        }

        internal virtual TabPage TabPage2 {
            [DebuggerNonUserCode]
            get {
                return this._TabPage2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._TabPage2 = value;
            }
        }

        internal virtual Button Button1 {
            [DebuggerNonUserCode]
            get {
                return this._Button1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                if (this._Button1 != null) {
                    this._Button1.Click -= new EventHandler(this.Button1_Click);
                }
                this._Button1 = value;
                if (this._Button1 != null) {
                    this._Button1.Click += new EventHandler(this.Button1_Click);
                }
            }
        }

        internal virtual Button Button2 {
            [DebuggerNonUserCode]
            get {
                return this._Button2;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                if (this._Button2 != null) {
                    this._Button2.Click -= new EventHandler(this.Button2_Click);
                }
                this._Button2 = value;
                if (this._Button2 != null) {
                    this._Button2.Click += new EventHandler(this.Button2_Click);
                }
            }
        }

        internal virtual TextBox TextBox2 {
            [DebuggerNonUserCode]
            get {
                return this._TextBox2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._TextBox2 = value;
            }
        }

        internal virtual Label Label2 {
            [DebuggerNonUserCode]
            get {
                return this._Label2;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._Label2 = value;
            }
        }

        internal virtual TextBox TextBox1 {
            [DebuggerNonUserCode]
            get {
                return this._TextBox1;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._TextBox1 = value;
            }
        }

        internal virtual Label Label1 {
            [DebuggerNonUserCode]
            get {
                return this._Label1;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._Label1 = value;
            }
        }

        internal virtual Button Button5 {
            [DebuggerNonUserCode]
            get {
                return this._Button5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                if (this._Button5 != null) {
                    this._Button5.Click -= new EventHandler(this.Button5_Click);
                }
                this._Button5 = value;
                if (this._Button5 != null) {
                    this._Button5.Click += new EventHandler(this.Button5_Click);
                }
            }
        }

        internal virtual Button Button4 {
            [DebuggerNonUserCode]
            get {
                return this._Button4;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                if (this._Button4 != null) {
                    this._Button4.Click -= new EventHandler(this.Button4_Click);
                }
                this._Button4 = value;
                if (this._Button4 != null) {
                    this._Button4.Click += new EventHandler(this.Button4_Click);
                }
            }
        }

        internal virtual Button Button3 {
            [DebuggerNonUserCode]
            get {
                return this._Button3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                if (this._Button3 != null) {
                    this._Button3.Click -= new EventHandler(this.Button3_Click);
                }
                this._Button3 = value;
                if (this._Button3 != null) {
                    this._Button3.Click += new EventHandler(this.Button3_Click);
                }
            }
        }

        internal virtual TextBox TextBox5 {
            [DebuggerNonUserCode]
            get {
                return this._TextBox5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._TextBox5 = value;
            }
        }

        internal virtual TextBox TextBox4 {
            [DebuggerNonUserCode]
            get {
                return this._TextBox4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._TextBox4 = value;
            }
        }

        internal virtual TextBox TextBox3 {
            [DebuggerNonUserCode]
            get {
                return this._TextBox3;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._TextBox3 = value;
            }
        }

        internal virtual Label Label5 {
            [DebuggerNonUserCode]
            get {
                return this._Label5;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._Label5 = value;
            }
        }

        internal virtual Label Label4 {
            [DebuggerNonUserCode]
            get {
                return this._Label4;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._Label4 = value;
            }
        }

        internal virtual Label Label3 {
            [DebuggerNonUserCode]
            get {
                return this._Label3;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._Label3 = value;
            }
        }

        internal virtual ComboBox ComboBox2 {
            [DebuggerNonUserCode]
            get {
                return this._ComboBox2;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._ComboBox2 = value;
            }
        }

        internal virtual Label Label6 {
            [DebuggerNonUserCode]
            get {
                return this._Label6;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._Label6 = value;
            }
        }

        internal virtual Label Label7 {
            [DebuggerNonUserCode]
            get {
                return this._Label7;
            }
            [DebuggerNonUserCode, MethodImpl(MethodImplOptions.Synchronized)]
            set {
                this._Label7 = value;
            }
        }

        internal virtual Button Button6 {
            [DebuggerNonUserCode]
            get {
                return this._Button6;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                if (this._Button6 != null) {
                    this._Button6.Click -= new EventHandler(this.Button6_Click);
                }
                this._Button6 = value;
                if (this._Button6 != null) {
                    this._Button6.Click += new EventHandler(this.Button6_Click);
                }
            }
        }

        internal virtual SkinEngine SkinEngine1 {
            [DebuggerNonUserCode]
            get {
                return this._SkinEngine1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode]
            set {
                this._SkinEngine1 = value;
            }
        }

        /// <summary>
        /// Reload first, then copy the row, so filltext reads the newly loaded category.
        /// </summary>
        private void ComboBox1_SelectedIndexChanged(object sender, EventArgs e) {
            this.filllistbox();
            this.filltext();
        }

        private void ListBox_Click(object sender, EventArgs e) {
            // Mono raises Click before BS.Position follows the new selection, so it is set here.
            this.BS.Position = this.ListBox1.SelectedIndex;
            // This runs after the position is set, so the boxes show the clicked row.
            this.filltext();
        }

        private void Button6_Click(object sender, EventArgs e) {
            // Launches the link text through the shell. That text was copied from the current row
            // by filltext, so Button6 opens the last row displayed.
            Process.Start(this.Label7.Text);
        }

        private void Button2_Click(object sender, EventArgs e) {
            // Ends the whole application, not just this form.
            ProjectData.EndApp();
        }

        /// <summary>
        /// Button3 is a two-step button driven by its own caption. The first click clears the edit
        /// fields and switches to save mode. The second click checks the fields and inserts a row.
        /// Any other caption does nothing.
        /// </summary>
        private void Button3_Click(object sender, EventArgs e) {
            if (Operators.CompareString(this.Button3.Text, "أضافة", false) == 0) {
                // ComboBox2 is not cleared, so a new site keeps the category of the row that was
                // last shown unless the user changes it.
                this.TextBox3.Text = "";
                this.TextBox4.Text = "";
                this.TextBox5.Text = "";
                this.Button3.Text = "حفظ";
            } else if (Operators.CompareString(this.Button3.Text, "حفظ", false) == 0) {
                // The plain & evaluates all four tests. Saving requires TextBox3, TextBox4,
                // TextBox5 and ComboBox2 to be non-empty. A text made only of spaces counts as
                // filled.
                if (!((((Operators.CompareString(this.TextBox3.Text, "", false) != 0) & (Operators.CompareString(this.TextBox4.Text, "", false) != 0)) & (Operators.CompareString(this.TextBox5.Text, "", false) != 0)) & (Operators.CompareString(this.ComboBox2.Text, "", false) != 0))) {
                    // On a failed check the caption stays in save mode, so the user can fill in
                    // the missing fields and click again without losing their input.
                    Interaction.MsgBox("لم تدخل كل المعلومات", MsgBoxStyle.OkOnly, null);
                    this.Button3.Text = "حفظ";
                } else {
                    // The caption goes back to add mode before the insert runs, so a database
                    // error still returns the button to its first step.
                    this.Button3.Text = "أضافة";
                    try {
                        this.cmd.Connection = this.conn;
                        this.cmd.CommandText = "insert into data (part,name,des,link) values(?,?,?,?)";
                        // Parameters are cleared because cmd is shared with the update and delete
                        // handlers. The four values are then added in the same order as the column
                        // list: part, name, des, link.
                        this.cmd.Parameters.Clear();
                        this.cmd.Parameters.AddWithValue("?", this.ComboBox2.Text);
                        this.cmd.Parameters.AddWithValue("?", this.TextBox3.Text);
                        this.cmd.Parameters.AddWithValue("?", this.TextBox4.Text);
                        this.cmd.Parameters.AddWithValue("?", this.TextBox5.Text);
                        // Opening a connection that is already open throws, so any open connection
                        // is closed first.
                        if (this.conn.State == ConnectionState.Open) {
                            this.conn.Close();
                        }
                        this.conn.Open();
                        this.cmd.ExecuteNonQuery();
                        this.conn.Close();
                        // The list reloads with ComboBox1's category, so the new row appears only
                        // if ComboBox2 held that same category.
                        this.filllistbox();
                        this.filltext();
                    } catch (OleDbException except) {
                        ProjectData.SetProjectError(except);
                        MessageBox.Show(except.Message);
                        this.conn.Close();
                        ProjectData.ClearProjectError();
                    }
                }
            }
        }

        /// <summary>
        /// Updates part, des and link for every row whose name equals TextBox3. The name works as
        /// the key and cannot be changed from here.
        /// </summary>
        private void Button4_Click(object sender, EventArgs e) {
            try {
                this.cmd.Connection = this.conn;
                this.cmd.CommandText = "UPDATE data SET part = ? , des = ? , link= ?  WHERE name =?";
                this.cmd.Parameters.Clear();
                this.cmd.Parameters.AddWithValue("?", this.ComboBox2.Text);
                this.cmd.Parameters.AddWithValue("?", this.TextBox4.Text);
                this.cmd.Parameters.AddWithValue("?", this.TextBox5.Text);
                // The name parameter is added last because its placeholder comes last, after SET
                // part, des and link. OLE DB binds the values by position.
                this.cmd.Parameters.AddWithValue("?", this.TextBox3.Text);
                // The connection is closed first so the Open below does not throw on a connection
                // that is already open.
                if (this.conn.State == ConnectionState.Open) {
                    this.conn.Close();
                }
                this.conn.Open();
                this.cmd.ExecuteNonQuery();
                this.conn.Close();
                // The success message appears whether or not any row matched, because the row
                // count from ExecuteNonQuery is not checked. If TextBox3 has been edited to an
                // unknown name, nothing changes and the message still shows.
                Interaction.MsgBox("تم التعديل بنجاح", MsgBoxStyle.OkOnly, null);
                this.filllistbox();
                this.filltext();
            } catch (OleDbException except) {
                ProjectData.SetProjectError(except);
                MessageBox.Show(except.Message);
                this.conn.Close();
                ProjectData.ClearProjectError();
            }
        }

        private void Button5_Click(object sender, EventArgs e) {
            // The delete runs only if the user presses OK. Cancel leaves everything unchanged.
            if (Interaction.MsgBox("هل تريد حذف الموقع الحالي", MsgBoxStyle.OkCancel, null) == MsgBoxResult.Ok) {
                try {
                    this.cmd.Connection = this.conn;
                    // Deletes every row whose name equals TextBox3, so sites with the same name in
                    // different categories are removed together.
                    this.cmd.CommandText = "DELETE FROM data WHERE name =?";
                    this.cmd.Parameters.Clear();
                    this.cmd.Parameters.AddWithValue("?", this.TextBox3.Text);
                    if (this.conn.State == ConnectionState.Open) {
                        this.conn.Close();
                    }
                    this.conn.Open();
                    this.cmd.ExecuteNonQuery();
                    this.conn.Close();
                    Interaction.MsgBox("تم الحذف بنجاح", MsgBoxStyle.OkOnly, null);
                    // After the delete, the list reloads and filltext shows the row at the reset
                    // position. If the category is now empty, the text boxes keep the deleted
                    // row's text.
                    this.filllistbox();
                    this.filltext();
                } catch (OleDbException except) {
                    ProjectData.SetProjectError(except);
                    MessageBox.Show(except.Message);
                    this.conn.Close();
                    ProjectData.ClearProjectError();
                }
            }
        }

        private void Button1_Click(object sender, EventArgs e) {
            // Shows the application's default AboutBox1 instance without blocking this form.
            My.MyProject.Forms.AboutBox1.Show();
        }
    }
}
