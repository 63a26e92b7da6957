/*
 * Confirms a sign-out with the user and then calls AppServices.Logout. The constructor is private,
 * so Display is the only way in. It returns early when LoginUser is null, shows the modal dialog
 * only when asked to, reads DoLogout once ShowDialog returns, and passes the outcome on to Logout.
 * The Yes handler sets the flag before Close, so the value is in place by the time ShowDialog
 * unblocks.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Sign-out confirmation. DoLogout becomes true only through the Yes button; No and the
    /// title-bar close leave it false.
    /// </summary>
    internal class FormLogout : Form
    {
        // fields
        private bool _doLogout;
        // controls
        private IContainer components;
        private Label label1;
        private Button noButton;
        private Button yesButton;
        // ---------------------------------------------------------------------
        // Properties
        // ---------------------------------------------------------------------
        public bool DoLogout
        {
            get { return _doLogout; }
        }
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        private FormLogout()
        {
            InitializeComponent();
        }
        // ---------------------------------------------------------------------
        // Display
        // ---------------------------------------------------------------------
        public static bool Display(bool showLogoutWindow)
        {
            // nur logout, wenn eingeloggt
            if (AppServices.LoginUser == null) 
                return true;
            // When nobody is signed in, Display returns true without asking. With showLogoutWindow
            // false, sign-out happens without confirmation.
            bool doLogout = true;
            if (showLogoutWindow)
            {
                // TopMost keeps the question above other windows.
                FormLogout _this = new FormLogout { TopMost = true };
                _this.ShowDialog();
                // Read after ShowDialog returns and before Dispose. It is true only if
                // yesButton_Click ran.
                doLogout = _this.DoLogout;
                // Closing a form shown with ShowDialog does not dispose it, so it is disposed
                // here.
                _this.Dispose();
            }
            bool success = false;
            if (doLogout)
                success = AppServices.Logout(true);
            else
                // bei Abbruch auch mit false returnen
                success = false;
            // False means either the user declined or Logout returned false, and callers cannot
            // tell which.
            return success;
        }
        // ---------------------------------------------------------------------
        // Ereignisse
        // ---------------------------------------------------------------------
        private void noButton_Click(object sender, EventArgs e)
        {
            // Leaves _doLogout false, so Display returns false without calling Logout.
            Close();
        }
        private void yesButton_Click(object sender, EventArgs e)
        {
            // Set before Close so Display sees it once the modal loop ends. No other code in this
            // class sets the field.
            _doLogout = true;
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
        /// <summary>
        /// AcceptButton is yesButton, so pressing Enter confirms the sign-out just as a click on
        /// Yes does.
        /// </summary>
        private void InitializeComponent()
        {
            label1 = new Label();
            yesButton = new Button();
            noButton = new Button();
            SuspendLayout();
            // label1
            label1.ImeMode = ImeMode.NoControl;
            label1.Location = new Point(40, 24);
            label1.Name = "label1";
            label1.Size = new Size(344, 24);
            label1.TabIndex = 0;
            label1.Text = "Möchten Sie sich wirklich abmelden?";
            // yesButton
            yesButton.ImeMode = ImeMode.NoControl;
            yesButton.Location = new Point(176, 64);
            yesButton.Name = "yesButton";
            yesButton.Size = new Size(75, 32);
            yesButton.TabIndex = 2;
            yesButton.Text = "Ja";
            yesButton.Click += new EventHandler(yesButton_Click);
            // noButton
            noButton.ImeMode = ImeMode.NoControl;
            noButton.Location = new Point(78, 64);
            noButton.Name = "noButton";
            noButton.Size = new Size(75, 32);
            noButton.TabIndex = 3;
            noButton.Text = "Nein";
            noButton.Click += new EventHandler(noButton_Click);
            // FormLogout
            AcceptButton = yesButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(351, 110);
            Controls.Add(noButton);
            Controls.Add(yesButton);
            Controls.Add(label1);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormLogout";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Abmeldung?";
            ResumeLayout(false);
        }
    }
}
