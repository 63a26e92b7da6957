/*
 * Shows a modal dialog with the help link and the application version, both read from AppServices.
 * Display sets both label texts before ShowDialog and disposes the form when it closes. Clicking
 * the link hands its text to Process.Start, and any exception from that goes to
 * AppServices.DisplayException instead of leaving the event handler. The OK button has no
 * DialogResult, so its Click handler closes the form.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Information window behind the toolbar's info button: help URL and application version.
    /// </summary>
    internal class FormInformation : Form
    {
        // controls
        private IContainer components;
        private Label labelHelp;
        private LinkLabel linkLabelHelp;
        private Label labelVersion;
        private Label labelVersionValue;
        private Button okButton;
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        private FormInformation()
        {
            InitializeComponent();
        }
        // ---------------------------------------------------------------------
        // Display
        // ---------------------------------------------------------------------
        public static void Display()
        {
            using (var _this = new FormInformation())
            {
                // The link text is also its target: linkLabelHelp_LinkClicked passes exactly this
                // string to Process.Start, so what is shown is what gets opened.
                _this.linkLabelHelp.Text = AppServices.HelpURL;
                _this.labelVersionValue.Text = AppServices.GetApplicationVersion();
                // ShowDialog blocks until the form closes. CenterParent places the dialog over the
                // window that is active when it opens.
                _this.ShowDialog();
            }
        }
        // ---------------------------------------------------------------------
        // Ereignisse
        // ---------------------------------------------------------------------
        private void linkLabelHelp_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Process.Start can throw, for example when nothing on the system can open the
                // string. The catch keeps the dialog open and reports the error.
                Process.Start(linkLabelHelp.Text);
            }
            catch (Exception err)
            {
                AppServices.DisplayException(err);
            }
        }
        private void okButton_Click(object sender, EventArgs e)
        {
            // With no DialogResult set on okButton, Close ends ShowDialog with
            // DialogResult.Cancel. Display ignores the result.
            Close();
        }
        // ---------------------------------------------------------------------
        // Designer
        // ---------------------------------------------------------------------
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        private void InitializeComponent()
        {
            labelHelp = new Label();
            linkLabelHelp = new LinkLabel();
            labelVersion = new Label();
            labelVersionValue = new Label();
            okButton = new Button();
            SuspendLayout();
            // labelHelp
            labelHelp.Location = new Point(16, 24);
            labelHelp.Name = "labelHelp";
            labelHelp.Size = new Size(96, 24);
            labelHelp.Text = "Hilfe:";
            labelHelp.TextAlign = ContentAlignment.MiddleRight;
            // linkLabelHelp
            linkLabelHelp.Location = new Point(120, 24);
            linkLabelHelp.Name = "linkLabelHelp";
            linkLabelHelp.Size = new Size(400, 24);
            linkLabelHelp.TabIndex = 0;
            linkLabelHelp.TextAlign = ContentAlignment.MiddleLeft;
            linkLabelHelp.LinkClicked += new LinkLabelLinkClickedEventHandler(linkLabelHelp_LinkClicked);
            // labelVersion
            labelVersion.Location = new Point(16, 56);
            labelVersion.Name = "labelVersion";
            labelVersion.Size = new Size(96, 24);
            labelVersion.Text = "Version:";
            labelVersion.TextAlign = ContentAlignment.MiddleRight;
            // labelVersionValue
            labelVersionValue.Location = new Point(120, 56);
            labelVersionValue.Name = "labelVersionValue";
            labelVersionValue.Size = new Size(400, 24);
            labelVersionValue.TextAlign = ContentAlignment.MiddleLeft;
            // okButton
            okButton.Location = new Point(400, 96);
            okButton.Name = "okButton";
            okButton.Size = new Size(120, 32);
            okButton.TabIndex = 1;
            okButton.Text = "OK";
            okButton.Click += new EventHandler(okButton_Click);
            // FormInformation
            AcceptButton = okButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(540, 144);
            Controls.Add(labelHelp);
            Controls.Add(linkLabelHelp);
            Controls.Add(labelVersion);
            Controls.Add(labelVersionValue);
            Controls.Add(okButton);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormInformation";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Informationen";
            ResumeLayout(false);
        }
    }
}
