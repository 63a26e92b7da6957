/*
 * A modal login dialog with three ways to sign in: pick a user from a sorted list and type a
 * password, enter or scan an EID, or scan an RFID tag. Display shows the form modally and returns
 * Success once it closes. On Shown the form loads the candidates, preselects the current Windows
 * user, switches to password mode and starts the scanners. Each login path calls AppServices and
 * restores the wait cursor afterwards. On failure it shows an error, restarts the scanners and
 * keeps the form open; on success it sets _success and closes. The _modusEID flag decides which
 * inputs are visible and which path the login button takes.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Resources;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    internal class FormLogin : Form
    {
        // fields
        private bool _modusEID;
        /// <summary>
        /// Set to true only after a successful login; it stays false on cancel, on errors, or when
        /// the window is closed without logging in.
        /// </summary>
        private bool _success;
        // controls
        private IContainer components;
        private BindingSource bindingSourceUser;
        private Button buttonModus;
        private Button cancelButton;
        private ComboBox comboBoxUser;
        private Label labelEID;
        private Label labelPasswort;
        private Label labelUser;
        private Button loginButton;
        private TextBox textBoxEID;
        private TextBox textBoxPassword;
        private dScanner dScanner1;
        private dScanner dScannerRFID;
        // ---------------------------------------------------------------------
        // Resource Manager
        // ---------------------------------------------------------------------
        private static readonly ResourceManager rm = new ResourceManager(
            "dPlatform.WindowsForms.Strings", Assembly.GetExecutingAssembly());
        // ---------------------------------------------------------------------
        // Properties
        // ---------------------------------------------------------------------
        public bool Success
        {
            get { return _success; }
        }
        // ---------------------------------------------------------------------
        // Constructor
        // ---------------------------------------------------------------------
        private FormLogin()
        {
            InitializeComponent();
        }
        // ---------------------------------------------------------------------
        // Display
        // ---------------------------------------------------------------------
        public static bool Display()
        {
            var _this = new FormLogin();
            _this.ShowDialog();
            // Success reads a plain field, so reading it after Dispose still returns the value set
            // before the form closed.
            _this.Dispose();
            return _this.Success;
        }
        // ---------------------------------------------------------------------
        // Ereignisse
        // ---------------------------------------------------------------------
        private void FormLogin_Load(object sender, EventArgs e)
        {
        }
        private void cancelButton_Click(object sender, EventArgs e)
        {
            // Closes without setting _success, so Display returns false.
            Close();
        }
        private void loginButton_Click(object sender, EventArgs e)
        {
            // In EID mode the scanners are stopped before the typed EID, trimmed of surrounding
            // whitespace, is checked; LoginByEID restarts them on failure.
            if (_modusEID)
            {
                ScannerStop();
                LoginByEID(textBoxEID.Text.Trim());
            }
            else
            {
                LoginByPassword();
            }
        }
        private void FormLogin_Shown(object sender, EventArgs e)
        {
            try
            {
                // The query is deferred. The binding (as a list: Mono's BindingSource resets the
                // enumerator, which a query refuses) and the foreach below enumerate it in the
                // same LastName order, so the counted index matches the combo box position.
                var items = from p in AppServices.LoginCandidates
                            orderby p.LastName
                            select p;
                // The source array is checked directly rather than the deferred query. When it is
                // empty, items becomes null, so the binding gets null and the preselect loop is
                // skipped; the form stays open after Err002.
                if (AppServices.LoginCandidates.Length == 0)
                {
                    items = null;
                    AppServices.ShowError(rm.GetString("Err002"));
                }
                bindingSourceUser.DataSource = items?.ToList();
                // Aktuellen Windows-Benutzer ermitteln:
                if (items != null)
                {
                    bool found = false;
                    int index = 0;
                    // The index counts positions in the same sorted order the combo box shows.
                    // With sorted users [A, B, C] and B as the Windows user, the loop breaks at
                    // index 1 and Position 1 selects B. With no match, the position is left
                    // unchanged.
                    foreach (var user in items)
                    {
                        if (user.IsCurrentWindowsUser)
                        {
                            found = true;
                            break;
                        }
                        index++;
                    }
                    if (found)
                    {
                        bindingSourceUser.Position = index;
                        textBoxPassword.Focus();
                    }
                }
                // The form always opens in password mode, whatever mode was used last.
                _modusEID = false;
                SetupModus();
                // Scanner konfigurieren:
                dScannerRFID.ScannerName = "RFIDReader";
                ScannerStart();
            }
            catch (Exception err)
            {
                // Any failure during setup ends the dialog with Success still false.
                AppServices.DisplayException(err);
                Close();
            }
        }
        private void buttonModus_Click(object sender, EventArgs e)
        {
            // SetupModus clears and focuses the input of the mode being switched to, so text typed
            // in the other mode is not carried over.
            _modusEID = !_modusEID;
            SetupModus();
        }
        // ---------------------------------------------------------------------
        // Proceduren
        // ---------------------------------------------------------------------
        private void LoginByEID(string eID)
        {
            bool success = false;
            var savedCursor = Cursor.Current;
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                success = AppServices.Login(eID);
            }
            catch (Exception err)
            {
                // On an exception the form stays open with the scanners running again. The finally
                // block still restores the cursor before the return takes effect.
                AppServices.DisplayException(err);
                ScannerStart();
                return;
            }
            finally
            {
                Cursor.Current = savedCursor;
            }
            if (!success)
            {
                // A rejected EID leaves the text selected, so the next typed or scanned value
                // replaces it.
                AppServices.ShowError(rm.GetString("Err102"));
                ScannerStart();
                textBoxEID.SelectAll();
            }
            else
            {
                _success = true;
                Close();
            }
        }
        private void LoginByPassword()
        {
            // Current is the user selected in the combo box through bindingSourceUser.
            IUser user = (IUser)bindingSourceUser.Current;
            bool success = false;
            var savedCursor = Cursor.Current;
            string password = null;
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                ScannerStop();
                password = textBoxPassword.Text;
                // The null guard turns a null password into "", so the empty-password branch below
                // also catches it.
                if (password == null) password = "";
                success = AppServices.Login(user, password);
            }
            catch (Exception err)
            {
                AppServices.DisplayException(err);
                ScannerStart();
                return;
            }
            finally
            {
                Cursor.Current = savedCursor;
            }
            if (!success)
            {
                AppServices.ShowError(rm.GetString("Err101"));
                textBoxPassword.SelectAll();
                ScannerStart();
            }
            else if (password == "")
            {
                // Auffordern das leere Passwort zu ändern
                try
                {
                    // A login with an empty password counts as successful. The user is sent to the
                    // password-change dialog first, and an error thrown there is only displayed;
                    // it does not undo the login.
                    AppServices.ShowError(rm.GetString("Err020"));
                    FormPasswordChange.Display();
                }
                catch (Exception err)
                {
                    AppServices.DisplayException(err);
                }
                _success = true;
                Close();
            }
            else
            {
                _success = true;
                Close();
            }
        }
        private void LoginByRFID(string rfid)
        {
            bool success = false;
            var savedCursor = Cursor.Current;
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // Refresh repaints the form at once, before the blocking login call.
                Refresh();
                success = AppServices.LoginByRFID(rfid);
            }
            catch (Exception err)
            {
                AppServices.DisplayException(err);
                ScannerStart();
                return;
            }
            finally
            {
                Cursor.Current = savedCursor;
            }
            if (!success)
            {
                // RFID failures show the same Err102 message as EID failures, but nothing is
                // selected because there is no text box for the tag.
                AppServices.ShowError(rm.GetString("Err102"));
                ScannerStart();
            }
            else
            {
                _success = true;
                Close();
            }
        }
        private void ScannerStart()
        {
            dScannerRFID.Start();
            // The RFID scanner is always started; dScanner1 is started only when
            // AppServices.ScannerPort is set. ScannerStop stops both scanners either way.
            if (AppServices.ScannerPort != null)
            {
                dScanner1.Start();
            }
        }
        private void ScannerStop()
        {
            dScannerRFID.Stop();
            dScanner1.Stop();
        }
        private void SetupModus()
        {
            // The password and EID inputs share screen space, so each mode hides the other mode's
            // label and input.
            if (_modusEID)
            {
                buttonModus.Text = rm.GetString("ButtonModusPasswort");
                labelUser.Visible = false;
                comboBoxUser.Visible = false;
                labelPasswort.Visible = false;
                textBoxPassword.Visible = false;
                labelEID.Visible = true;
                textBoxEID.Visible = true;
                textBoxEID.Text = "";
                textBoxEID.Focus();
            }
            else
            {
                buttonModus.Text = rm.GetString("ButtonModusEID");
                labelUser.Visible = true;
                comboBoxUser.Visible = true;
                labelPasswort.Visible = true;
                textBoxPassword.Visible = true;
                textBoxPassword.Text = "";
                labelEID.Visible = false;
                textBoxEID.Visible = false;
                textBoxPassword.Focus();
            }
        }

        /// <summary>
        /// The scan result is copied into the EID box so LoginByEID can select it on failure. The
        /// login runs directly, whichever mode is showing.
        /// </summary>
        private void dScanner1_Scan(object sender, dScanner.ScanEventArgs e)
        {
            string result = e.ScanResult;
            textBoxEID.Text = result;
            LoginByEID(result);
        }


        /// <summary>
        /// RFID scans log in whichever mode is showing.
        /// </summary>
        private void dScannerRFID_Scan(object sender, dScanner.ScanEventArgs e)
        {
            LoginByRFID(e.ScanResult);
        }
        // ---------------------------------------------------------------------
        // Designer
        // ---------------------------------------------------------------------
        protected override void Dispose(bool disposing)
        {
            // components owns the binding source, so disposing it releases bindingSourceUser
            // together with the form.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// The binding source starts typed as IUser, so the combo box knows CompleteName and Id
        /// before the real list arrives in FormLogin_Shown. AcceptButton makes Enter trigger
        /// loginButton in both modes. Both scanner controls are hidden and receive events only
        /// through their Scan handlers.
        /// </summary>
        private void InitializeComponent()
        {
            components = new Container();
            comboBoxUser = new ComboBox();
            bindingSourceUser = new BindingSource(components);
            labelUser = new Label();
            labelPasswort = new Label();
            textBoxPassword = new TextBox();
            loginButton = new Button();
            cancelButton = new Button();
            textBoxEID = new TextBox();
            buttonModus = new Button();
            labelEID = new Label();
            dScanner1 = new dScanner();
            dScannerRFID = new dScanner();
            ((ISupportInitialize)bindingSourceUser).BeginInit();
            SuspendLayout();
            // comboBoxUser
            comboBoxUser.DataSource = bindingSourceUser;
            comboBoxUser.DisplayMember = "CompleteName";
            comboBoxUser.DropDownStyle = ComboBoxStyle.DropDownList;
            comboBoxUser.ItemHeight = 18;
            comboBoxUser.Location = new Point(192, 89);
            comboBoxUser.Name = "comboBoxUser";
            comboBoxUser.Size = new Size(312, 26);
            comboBoxUser.TabIndex = 0;
            comboBoxUser.ValueMember = "Id";
            // bindingSourceUser
            bindingSourceUser.AllowNew = false;
            bindingSourceUser.DataSource = typeof(IUser);
            // labelUser
            labelUser.ImeMode = ImeMode.NoControl;
            labelUser.Location = new Point(32, 90);
            labelUser.Name = "labelUser";
            labelUser.Size = new Size(128, 24);
            labelUser.TabIndex = 1;
            labelUser.Text = "Benutzername:";
            labelUser.TextAlign = ContentAlignment.MiddleRight;
            // labelPasswort
            labelPasswort.ImeMode = ImeMode.NoControl;
            labelPasswort.Location = new Point(32, 138);
            labelPasswort.Name = "labelPasswort";
            labelPasswort.Size = new Size(128, 24);
            labelPasswort.TabIndex = 1;
            labelPasswort.Text = "Passwort:";
            labelPasswort.TextAlign = ContentAlignment.MiddleRight;
            // textBoxPassword
            textBoxPassword.Location = new Point(192, 137);
            textBoxPassword.Name = "textBoxPassword";
            textBoxPassword.PasswordChar = '*';
            textBoxPassword.Size = new Size(100, 26);
            textBoxPassword.TabIndex = 2;
            // loginButton
            loginButton.ImeMode = ImeMode.NoControl;
            loginButton.Location = new Point(365, 208);
            loginButton.Name = "loginButton";
            loginButton.Size = new Size(139, 32);
            loginButton.TabIndex = 3;
            loginButton.Text = "Anmelden";
            loginButton.Click += new EventHandler(loginButton_Click);
            // cancelButton
            cancelButton.ImeMode = ImeMode.NoControl;
            cancelButton.Location = new Point(192, 208);
            cancelButton.Name = "cancelButton";
            cancelButton.Size = new Size(139, 32);
            cancelButton.TabIndex = 4;
            cancelButton.Text = "Abbrechen";
            cancelButton.Click += new EventHandler(cancelButton_Click);
            // textBoxEID
            textBoxEID.Location = new Point(192, 114);
            textBoxEID.Name = "textBoxEID";
            textBoxEID.PasswordChar = '*';
            textBoxEID.Size = new Size(312, 26);
            textBoxEID.TabIndex = 2;
            // buttonModus
            buttonModus.ImeMode = ImeMode.NoControl;
            buttonModus.Location = new Point(21, 208);
            buttonModus.Name = "buttonModus";
            buttonModus.Size = new Size(139, 32);
            buttonModus.TabIndex = 4;
            buttonModus.Text = "EID / Passwort";
            buttonModus.Click += new EventHandler(buttonModus_Click);
            // labelEID
            labelEID.ImeMode = ImeMode.NoControl;
            labelEID.Location = new Point(32, 114);
            labelEID.Name = "labelEID";
            labelEID.Size = new Size(128, 24);
            labelEID.TabIndex = 1;
            labelEID.Text = "E-ID:";
            labelEID.TextAlign = ContentAlignment.MiddleRight;
            // dScanner1
            dScanner1.BackColor = Color.Pink;
            dScanner1.Location = new Point(192, 41);
            dScanner1.Name = "dScanner1";
            dScanner1.ScannerName = "SCAN_1";
            dScanner1.Size = new Size(214, 25);
            dScanner1.TabIndex = 5;
            dScanner1.Visible = false;
            dScanner1.Scan += new dScanner.ScanEventHandler(dScanner1_Scan);
            // dScannerRFID
            dScannerRFID.BackColor = Color.Pink;
            dScannerRFID.Location = new Point(290, 10);
            dScannerRFID.Name = "dScannerRFID";
            dScannerRFID.ScannerName = "rfid";
            dScannerRFID.Size = new Size(214, 25);
            dScannerRFID.TabIndex = 6;
            dScannerRFID.Visible = false;
            dScannerRFID.Scan += new dScanner.ScanEventHandler(dScannerRFID_Scan);
            // FormLogin
            AcceptButton = loginButton;
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(536, 270);
            Controls.Add(dScannerRFID);
            Controls.Add(dScanner1);
            Controls.Add(buttonModus);
            Controls.Add(cancelButton);
            Controls.Add(loginButton);
            Controls.Add(textBoxEID);
            Controls.Add(textBoxPassword);
            Controls.Add(labelUser);
            Controls.Add(comboBoxUser);
            Controls.Add(labelEID);
            Controls.Add(labelPasswort);
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Margin = new Padding(4, 5, 4, 5);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FormLogin";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Anmeldung";
            Load += new EventHandler(FormLogin_Load);
            Shown += new EventHandler(FormLogin_Shown);
            ((ISupportInitialize)bindingSourceUser).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
