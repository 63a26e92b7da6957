/*
 * Shows a top-most window with a message while the caller keeps working on the same thread. The
 * constructor shows and paints it at once. ControlBox is false, so the window has no close button,
 * and only Dispose removes it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Shows a text while the caller's work runs; it opens when created and closes on Dispose.
    /// The caller keeps the window painted (e.g. with Application.DoEvents) while it waits.
    /// </summary>
    public class WaitDialogWorker : Form
    {
        // controls
        private IContainer components;
        private Label labelText;
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        public WaitDialogWorker(string text)
        {
            InitializeComponent();
            labelText.Text = text;
            Show();
            // Refresh paints the window at once. Without it, the text would appear only when the
            // caller next lets window messages run.
            Refresh();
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
            labelText = new Label();
            SuspendLayout();
            // labelText
            labelText.Dock = DockStyle.Fill;
            labelText.Name = "labelText";
            labelText.TabIndex = 0;
            labelText.TextAlign = ContentAlignment.MiddleCenter;
            // WaitDialogWorker
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(400, 100);
            ControlBox = false;
            Controls.Add(labelText);
            Cursor = Cursors.WaitCursor;
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Name = "WaitDialogWorker";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            Text = "Bitte warten";
            TopMost = true;
            ResumeLayout(false);
        }
    }
}
