/*
 * Shows a small window where the user edits two folder paths: one for downloaded map images and
 * one for downloaded station data. On load, it reads a single pipe-separated string from
 * translatenoaadata.jpg in the startup folder through readwrite.getdata and splits it into the two
 * text boxes. Save joins the boxes back with a pipe and writes them to the same file through
 * readwrite.placedata, so both sides must agree on the path, the 10000 argument and the separator.
 * Cancel closes the window without writing anything.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using data;

namespace foldrs {
    [DesignerGenerated()]
    public class Form6 : Form {
        private IContainer components;

        [DebuggerNonUserCode()]
        public Form6() {
            // Load fires the first time the form is shown, for example when showfolders sets
            // Visible. The text boxes are filled from the file at that point, not in the
            // constructor.
            this.Load += new EventHandler(this.Form6_Load);
            this.InitializeComponent();
        }

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                // The finally block makes sure the base form is still disposed even if disposing
                // the container throws.
                if (disposing && this.components != null) {
                    this.components.Dispose();
                }
            }
            finally { base.Dispose(disposing); }
        }

        [DebuggerStepThrough()]
        private void InitializeComponent() {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(Form6));
            this.Label1 = new Label();
            this.TextBox1 = new TextBox();
            this.TextBox3 = new TextBox();
            this.Button1 = new Button();
            this.Button2 = new Button();
            this.Label3 = new Label();
            this.SuspendLayout();
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(7, 9);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(378, 13);
            this.Label1.TabIndex = 0;
            this.Label1.Text = "Maps: Folder where PC Weather Machine will file downloaded images of maps.";
            this.TextBox1.Location = new Point(7, 25);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new Size(435, 20);
            this.TextBox1.TabIndex = 4;
            this.TextBox3.Location = new Point(7, 86);
            this.TextBox3.Name = "TextBox3";
            this.TextBox3.Size = new Size(435, 20);
            this.TextBox3.TabIndex = 6;
            this.Button1.Location = new Point(25, 116);
            this.Button1.Name = "Button1";
            this.Button1.Size = new Size(98, 27);
            this.Button1.TabIndex = 8;
            this.Button1.Text = "Cancel";
            this.Button1.UseVisualStyleBackColor = true;
            this.Button2.Location = new Point(327, 116);
            this.Button2.Name = "Button2";
            this.Button2.Size = new Size(98, 27);
            this.Button2.TabIndex = 9;
            this.Button2.Text = "Save";
            this.Button2.UseVisualStyleBackColor = true;
            this.Label3.AutoSize = true;
            this.Label3.Location = new Point(7, 67);
            this.Label3.Name = "Label3";
            this.Label3.Size = new Size(372, 13);
            this.Label3.TabIndex = 2;
            this.Label3.Text = "Stations: Folder where PC Weather Machine will file downloaded station data.";
            this.AutoScaleDimensions = new SizeF(6f, 13f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(450, 153);
            this.Controls.Add(this.Button2);
            this.Controls.Add(this.Button1);
            this.Controls.Add(this.TextBox3);
            this.Controls.Add(this.TextBox1);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.Label1);
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Name = "Form6";
            this.Text = "Folders";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal virtual Label Label1 {
            [DebuggerNonUserCode()]
            get {
                return this._Label1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                this._Label1 = value;
            }
        }

        internal virtual TextBox TextBox1 {
            [DebuggerNonUserCode()]
            get {
                return this._TextBox1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                this._TextBox1 = value;
            }
        }

        internal virtual TextBox TextBox3 {
            [DebuggerNonUserCode()]
            get {
                return this._TextBox3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                this._TextBox3 = value;
            }
        }

        internal virtual Button Button1 {
            [DebuggerNonUserCode()]
            get {
                return this._Button1;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                // Detaches the handler from any previous button and attaches it to the new one, so
                // only the assigned button raises Button1_Click. The assignment in
                // InitializeComponent is what wires the Cancel button.
                EventHandler value2 = new EventHandler(this.Button1_Click);
                if (this._Button1 != null) {
                    this._Button1.Click -= value2;
                }
                this._Button1 = value;
                if (this._Button1 != null) {
                    this._Button1.Click += value2;
                }
            }
        }

        internal virtual Button Button2 {
            [DebuggerNonUserCode()]
            get {
                return this._Button2;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                // Same rewiring as Button1; this is how the Save button gets its click handler.
                EventHandler value2 = new EventHandler(this.Button2_Click);
                if (this._Button2 != null) {
                    this._Button2.Click -= value2;
                }
                this._Button2 = value;
                if (this._Button2 != null) {
                    this._Button2.Click += value2;
                }
            }
        }

        internal virtual Label Label3 {
            [DebuggerNonUserCode()]
            get {
                return this._Label3;
            }
            [MethodImpl(MethodImplOptions.Synchronized), DebuggerNonUserCode()]
            set {
                this._Label3 = value;
            }
        }

        private string mapspath;

        private string stationspath;

        [AccessedThroughProperty("Label1")]
        private Label _Label1;

        [AccessedThroughProperty("TextBox1")]
        private TextBox _TextBox1;

        [AccessedThroughProperty("TextBox3")]
        private TextBox _TextBox3;

        [AccessedThroughProperty("Button1")]
        private Button _Button1;

        [AccessedThroughProperty("Button2")]
        private Button _Button2;

        [AccessedThroughProperty("Label3")]
        private Label _Label3;

        /// <summary>
        /// Only stores the two paths in fields and makes the form visible. The text boxes are
        /// filled by Form6_Load from the file, not from these arguments.
        /// </summary>
        public void showfolders(string setpath, string mapath, string statpath) {
            this.mapspath = mapath;
            this.stationspath = statpath;
            this.Visible = true;
        }

        private void Form6_Load(object sender, EventArgs e) {
            readwrite rw = new readwrite();
            string path = Application.StartupPath + "\\translatenoaadata.jpg";
            string map = "";
            string stat = "";
            string text = rw.getdata(10000, path);
            // An empty result leaves both boxes blank. Otherwise the first field is the maps
            // folder and the second is the stations folder, so "C:\maps|C:\stations" fills
            // TextBox1 with C:\maps and TextBox3 with C:\stations.
            if (text != "") {
                string[] data = text.Split(new char[] { '|' });
                map = data[0];
                stat = data[1];
            }
            this.TextBox1.Text = map;
            this.TextBox3.Text = stat;
        }

        private void Button1_Click(object sender, EventArgs e) {
            this.Close();
        }

        private void Button2_Click(object sender, EventArgs e) {
            readwrite rw = new readwrite();
            string path = Application.StartupPath + "\\translatenoaadata.jpg";
            // The pipe order here must match the split in Form6_Load. The form stays open after
            // saving.
            string folders = this.TextBox1.Text + "|" + this.TextBox3.Text;
            rw.placedata(10000, folders, path);
        }
    }
}
