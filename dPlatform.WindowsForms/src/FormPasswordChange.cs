/*
 * Lets the signed-in user replace the password by typing the old one and the new one twice.
 * Display throws InvalidOperationException when LoginUser is null; otherwise it shows the dialog
 * modally and disposes it afterwards. On load, the read-only box shows the user's name. Save
 * compares the two new entries and only then hands the old and new password to
 * AppServices.PasswordChange under a wait cursor. A mismatch or an exception keeps the dialog
 * open. It closes on Cancel, on the title-bar close, or after a change call that returned
 * normally.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Resources;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// Changes the password of the signed-in user. Display refuses to open without one, so Load
    /// reads LoginUser without a null check.
    /// </summary>
    internal class FormPasswordChange : Form
    {
        // controls
        private IContainer components;
        private Button cancelButton;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private Button saveButton;
        /// <summary>
        /// textBox1 shows the user's name read-only and is left out of the tab order. textBox2,
        /// textBox3 and textBox4 take the old, new and repeated new password, all masked with '*'.
        /// </summary>
        private TextBox textBox1;
        private TextBox textBox2;
        private TextBox textBox3;
        private TextBox textBox4;
        // ---------------------------------------------------------------------
        // Resource Manager
        // ---------------------------------------------------------------------
        private static readonly ResourceManager rm = new ResourceManager(
            "dPlatform.WindowsForms.Strings", Assembly.GetExecutingAssembly());
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        private FormPasswordChange()
        {
            // This call is required by the Windows Form Designer.
            InitializeComponent();
        }

        // ---------------------------------------------------------------------
        // Ereignishandler
        // ---------------------------------------------------------------------
        private void cancelButton_Click(object sender, EventArgs e)
        {
            Close();
        }
        private void FormPasswordChange_Load(object sender, EventArgs e)
        {
            textBox1.Text = AppServices.LoginUser.CompleteName;
            // With an empty current password, the old-password box is cleared and disabled, so ""
            // is passed as the old password.
            if (AppServices.LoginUserHasEmptyPassword())
            {
                textBox2.Text = "";
                textBox2.Enabled = false;
            }
        }
        private void saveButton_Click(object sender, EventArgs e)
        {
            // Read once, so the value compared against textBox4 is the same one passed to
            // PasswordChange.
            string newPassword = textBox3.Text;
            // The comparison is exact and case-sensitive. On a mismatch the dialog stays open with
            // the entries kept. Two empty entries pass as a match.
            if (newPassword != textBox4.Text)
            {
                AppServices.ShowError(rm.GetString("Err100"));
                return;
            }
            // Saved outside the try so that finally restores it on every path, including the
            // return from the catch block.
            var savedCursor = Cursor.Current;
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // The dialog closes only after PasswordChange returns. On an exception the error
                // is shown and the dialog stays open for another try.
                AppServices.PasswordChange(textBox2.Text, newPassword);
            }
            catch (Exception err)
            {
                AppServices.DisplayException(err);
                return;
            }
            finally
            {
                Cursor.Current = savedCursor;
            }
            // Reached only when PasswordChange returned without throwing.
            Close();
        }

        // ---------------------------------------------------------------------
        // Procedures
        // ---------------------------------------------------------------------
        public static void Display()
        {
            // Display returns nothing, so the caller cannot tell a saved change from a cancel.
            if (AppServices.LoginUser == null)
                throw new InvalidOperationException();
            FormPasswordChange _this = new FormPasswordChange();
            _this.ShowDialog();
            // Closing a dialog shown with ShowDialog does not dispose it, so this does.
            _this.Dispose();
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
        /// AcceptButton is saveButton, so pressing Enter runs the same mismatch check and change
        /// call as a click on Save.
        /// </summary>
        private void InitializeComponent()
        {
            label1 = new Label();
            textBox1 = new TextBox();
            label2 = new Label();
            label3 = new Label();
            label4 = new Label();
            textBox2 = new TextBox();
            textBox3 = new TextBox();
            textBox4 = new TextBox();
            cancelButton = new Button();
            saveButton = new Button();
            SuspendLayout();
            // label1
            label1.ImeMode = ImeMode.NoControl;
            label1.Location = new Point(26, 33);
            label1.Name = "label1";
            label1.Size = new Size(224, 24);
            label1.TabIndex = 0;
            label1.Text = "Benutzer:";
            label1.TextAlign = ContentAlignment.MiddleRight;
            // textBox1
            textBox1.Location = new Point(256, 32);
            textBox1.Name = "textBox1";
            textBox1.ReadOnly = true;
            textBox1.Size = new Size(240, 26);
            textBox1.TabIndex = 1;
            textBox1.TabStop = false;
            // label2
            label2.ImeMode = ImeMode.NoControl;
            label2.Location = new Point(74, 97);
            label2.Name = "label2";
            label2.Size = new Size(176, 24);
            label2.TabIndex = 0;
            label2.Text = "Altes Passwort:";
            label2.TextAlign = ContentAlignment.MiddleRight;
            // label3
            label3.ImeMode = ImeMode.NoControl;
            label3.Location = new Point(64, 129);
            label3.Name = "label3";
            label3.Size = new Size(184, 24);
            label3.TabIndex = 0;
            label3.Text = "Neues Passwort:";
            label3.TextAlign = ContentAlignment.MiddleRight;
            // label4
            label4.ImeMode = ImeMode.NoControl;
            label4.Location = new Point(5, 161);
            label4.Name = "label4";
            label4.Size = new Size(243, 25);
            label4.TabIndex = 0;
            label4.Text = "Neues Passwort bestätigen:";
            label4.TextAlign = ContentAlignment.MiddleRight;
            // textBox2
            textBox2.ImeMode = ImeMode.NoControl;
            textBox2.Location = new Point(256, 96);
            textBox2.Name = "textBox2";
            textBox2.PasswordChar = '*';
            textBox2.Size = new Size(240, 26);
            textBox2.TabIndex = 2;
            // textBox3
            textBox3.ImeMode = ImeMode.NoControl;
            textBox3.Location = new Point(256, 128);
            textBox3.Name = "textBox3";
            textBox3.PasswordChar = '*';
            textBox3.Size = new Size(240, 26);
            textBox3.TabIndex = 2;
            // textBox4
            textBox4.ImeMode = ImeMode.NoControl;
            textBox4.Location = new Point(256, 160);
            textBox4.Name = "textBox4";
            textBox4.PasswordChar = '*';
            textBox4.Size = new Size(240, 26);
            textBox4.TabIndex = 2;
            // cancelButton
            cancelButton.ImeMode = ImeMode.NoControl;
            cancelButton.Location = new Point(122, 216);
            cancelButton.Name = "cancelButton";
            cancelButton.Size = new Size(126, 32);
            cancelButton.TabIndex = 3;
            cancelButton.Text = "Abbrechen";
            cancelButton.Click += new EventHandler(cancelButton_Click);
            // saveButton
            saveButton.ImeMode = ImeMode.NoControl;
            saveButton.Location = new Point(356, 216);
            saveButton.Name = "saveButton";
            saveButton.Size = new Size(140, 32);
            saveButton.TabIndex = 4;
            saveButton.Text = "Speichern";
            saveButton.Click += new EventHandler(saveButton_Click);
            // FormPasswordChange
            AcceptButton = saveButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(531, 282);
            Controls.Add(saveButton);
            Controls.Add(cancelButton);
            Controls.Add(textBox2);
            Controls.Add(textBox1);
            Controls.Add(label1);
            Controls.Add(label2);
            Controls.Add(label3);
            Controls.Add(label4);
            Controls.Add(textBox3);
            Controls.Add(textBox4);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            Margin = new Padding(4, 5, 4, 5);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormPasswordChange";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Passwortänderung";
            Load += new EventHandler(FormPasswordChange_Load);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
