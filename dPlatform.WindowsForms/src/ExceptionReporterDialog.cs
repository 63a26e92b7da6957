/*
 * Error dialog showing a message line over a read-only, unwrapped monospace box with the full
 * exception text; OK, or Enter through AcceptButton, just closes the form.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Shows an exception: a message and the details (types, messages, stack traces). It has no
    /// owner and touches no other form, so it can be shown from any thread, which then runs its
    /// own modal loop.
    /// </summary>
    public class ExceptionReporterDialog : Form
    {
        // controls
        private IContainer components;
        private Label labelMessage;
        private TextBox textBoxDetails;
        private Button okButton;
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        public ExceptionReporterDialog(Exception exc)
            : this(exc.Message, exc)
        {
        }
        /// <summary>
        /// The public constructor passes exc.Message here, so a null exc throws before any control
        /// is created; this overload lets callers in the assembly show their own message above the
        /// same details.
        /// </summary>
        internal ExceptionReporterDialog(string message, Exception exc)
        {
            InitializeComponent();
            labelMessage.Text = message;
            // Exception.ToString gives type, message, stack trace and any inner exceptions, which
            // is why the box scrolls both ways without word wrap.
            textBoxDetails.Text = exc.ToString();
        }
        // ---------------------------------------------------------------------
        // Ereignisse
        // ---------------------------------------------------------------------
        private void okButton_Click(object sender, EventArgs e)
        {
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
            labelMessage = new Label();
            textBoxDetails = new TextBox();
            okButton = new Button();
            SuspendLayout();
            // labelMessage
            labelMessage.Location = new Point(16, 16);
            labelMessage.Name = "labelMessage";
            labelMessage.Size = new Size(568, 64);
            labelMessage.TabIndex = 0;
            // textBoxDetails
            textBoxDetails.Font = new Font("Courier New", 8.25F);
            textBoxDetails.Location = new Point(16, 88);
            textBoxDetails.Multiline = true;
            textBoxDetails.Name = "textBoxDetails";
            textBoxDetails.ReadOnly = true;
            textBoxDetails.ScrollBars = ScrollBars.Both;
            textBoxDetails.Size = new Size(568, 240);
            textBoxDetails.TabIndex = 1;
            textBoxDetails.WordWrap = false;
            // okButton
            okButton.Location = new Point(464, 344);
            okButton.Name = "okButton";
            okButton.Size = new Size(120, 32);
            okButton.TabIndex = 2;
            okButton.Text = "OK";
            okButton.Click += new EventHandler(okButton_Click);
            // ExceptionReporterDialog
            AcceptButton = okButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(600, 392);
            Controls.Add(labelMessage);
            Controls.Add(textBoxDetails);
            Controls.Add(okButton);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "ExceptionReporterDialog";
            ShowIcon = false;
            StartPosition = FormStartPosition.CenterScreen;
            Text = "Fehler";
            TopMost = true;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
