using Microsoft.VisualBasic.CompilerServices;
using System;

namespace HelpViewer
{
    public partial class Form10 : global::System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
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
        //NOTE: The following procedure is required by the Windows Form Designer
        //Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new global::System.ComponentModel.ComponentResourceManager(typeof(Form10));
            this.WebBrowser1 = new global::System.Windows.Forms.WebBrowser();
            this.Button1 = new global::System.Windows.Forms.Button();
            this.SuspendLayout();
            //
            //WebBrowser1
            //
            this.WebBrowser1.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Left | global::System.Windows.Forms.AnchorStyles.Right)));
            this.WebBrowser1.Location = new global::System.Drawing.Point(0, 30);
            this.WebBrowser1.MinimumSize = new global::System.Drawing.Size(20, 20);
            this.WebBrowser1.Name = "WebBrowser1";
            this.WebBrowser1.Size = new global::System.Drawing.Size(762, 408);
            this.WebBrowser1.TabIndex = 0;
            //
            //Button1
            //
            this.Button1.Location = new global::System.Drawing.Point(673, 2);
            this.Button1.Name = "Button1";
            this.Button1.Size = new global::System.Drawing.Size(77, 26);
            this.Button1.TabIndex = 1;
            this.Button1.Text = "Close";
            this.Button1.UseVisualStyleBackColor = true;
            //
            //Form10
            //
            this.AutoScaleDimensions = new global::System.Drawing.SizeF(6.0F, 13.0F);
            this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = global::System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(153)))));
            this.ClientSize = new global::System.Drawing.Size(762, 439);
            this.Controls.Add(this.Button1);
            this.Controls.Add(this.WebBrowser1);
            this.Icon = (global::System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.MaximizeBox = false;
            this.Name = "Form10";
            this.Text = "Help";
            this.ResumeLayout(false);
        }
        internal virtual global::System.Windows.Forms.WebBrowser WebBrowser1
        {
            get
            {
                return _WebBrowser1;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _WebBrowser1 = value;
            }
        }
        internal virtual global::System.Windows.Forms.Button Button1
        {
            get
            {
                return _Button1;
            }
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                global::System.EventHandler value_Click = new global::System.EventHandler(Button1_Click);
                if (_Button1 != null)
                {
                    _Button1.Click -= value_Click;
                }
                _Button1 = value;
                if (_Button1 != null)
                {
                    _Button1.Click += value_Click;
                }
            }
        }
        private global::System.ComponentModel.IContainer components;
        [global::System.Runtime.CompilerServices.AccessedThroughProperty("WebBrowser1")]
        private global::System.Windows.Forms.WebBrowser _WebBrowser1;
        [global::System.Runtime.CompilerServices.AccessedThroughProperty("Button1")]
        private global::System.Windows.Forms.Button _Button1;
    }
}
