/*
 * Shows help.html from a given folder in an embedded browser: help stores the folder and shows the
 * form, whose Load handler then navigates there.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace HelpViewer
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class Form10 : System.Windows.Forms.Form
    {
        public Form10()
        {
            base.Load += Form10_Load;
            //This call is required by the Windows Form Designer.
            InitializeComponent();
        }
        public void help(string gopath)
        {
            // Load fires on first show, so a later call changes path without reloading the page.
            path = gopath;
            Visible = true;
        }

        private string path;
        private void Form10_Load(object sender, EventArgs e)
        {
            WebBrowser1.Navigate(path + "\\help.html");
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
