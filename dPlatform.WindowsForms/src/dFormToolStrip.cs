/*
 * Provides a form toolbar that logs a user in and out through SAM.AppServices: by the login
 * dialog, by an RFID reader scan, or by an E-ID scan on an optional assigned scanner. It also logs
 * the user out automatically after a timeout. Scanners are connected only while nobody is logged
 * in: each login attempt disconnects them, and a failed login, a login that throws, or a logout
 * reconnects them. Scanner connection waits for the first paint, because the RFID scanner has to
 * be added to the top-level form. Logout by button first raises UserTriesLogout, which subscribers
 * can cancel, and the service's user changes are re-raised as UserChanged.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;


namespace dPlatform.WindowsForms {

    public class dFormToolStrip : ToolStrip {

        /// <summary>
        /// Timer ticks left until auto logout; TimerRestart loads it from _logoutTimeout and each
        /// one-minute tick decrements it.
        /// </summary>
        private uint _logoutCounter;
        /// <summary>
        /// Auto logout timeout counted in 60000 ms timer ticks, read once from the service in the
        /// constructor; 0 keeps the timer from starting, because every restart path checks for a
        /// value above 0. Example: 5 logs out about five minutes after the last restart.
        /// </summary>
        private uint _logoutTimeout;
        /// <summary>
        /// True while this strip is subscribed to PrioScan of _scanner; it prevents a second
        /// subscription and tells DisconnectScanner whether to unsubscribe.
        /// </summary>
        private bool _prioScanEstablished;
        private dScanner _scanner;
        /// <summary>
        /// Set on first paint; ConnectScanner does nothing before that.
        /// </summary>
        private bool _started;
        private string _helpURL = "";

        private IContainer components;
        private ToolStripButton buttonInfo;
        private ToolStripButton buttonLogin;
        private ToolStripButton buttonLogout;
        private ToolStripButton buttonPassword;
        private ToolStripLabel labelPC;
        private ToolStripLabel labelUser;
        /// <summary>
        /// Created lazily by ConnectScanner and then reused; its scans lead to an RFID login.
        /// </summary>
        private dScanner ScannerRFID;
        private Timer timerLogout;
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripSeparator toolStripSeparatorUser;

        public dFormToolStrip() {
            InitializeComponent();

            if (!DesignMode) {
                buttonLogin.Click += new EventHandler(buttonLogin_Click);
                buttonLogout.Click += new EventHandler(buttonLogout_Click);
                buttonPassword.Click += new EventHandler(buttonPassword_Click);
                buttonInfo.Click += new EventHandler(buttonInfo_Click);

                // Help URL and timeout are read once here, so later changes in the service do not
                // reach this strip.
                _helpURL = SAM.AppServices.HelpURL;
                _logoutTimeout = SAM.AppServices.AutoLogoutTimeout;

                // Removed again in Dispose.
                SAM.AppServices.UserChanged += new EventHandler<SAM.AppServices.UserChangedEventArgs>(zApp_UserChanged);

                UpdateGUI();
            }
        }

        /// <summary>
        /// An E-ID scan on the assigned scanner arrives here instead of at that scanner's Scan
        /// subscribers, because dScanner raises PrioScan in preference.
        /// </summary>
        private void _scanner_PrioScan(object sender, dScanner.ScanEventArgs e) {
            ProcessLoginEID(e.ScanResult);
        }

        private void buttonInfo_Click(object sender, EventArgs e) {
            // Restarting again after Display starts the timeout anew from the moment Display
            // returns.
            RestartLogoutTimeout();
            FormInformation.Display();
            RestartLogoutTimeout();
        }

        private void buttonLogin_Click(object sender, EventArgs e) {
            RestartLogoutTimeout();
            ProcessLoginButton();
        }

        private void buttonLogout_Click(object sender, EventArgs e) {
            ProcessLogoutButton(true);
        }

        private void buttonPassword_Click(object sender, EventArgs e) {
            RestartLogoutTimeout();

            FormPasswordChange.Display();

            RestartLogoutTimeout();
        }

        /// <summary>
        /// Acts only after the first paint and outside design mode. While nobody is logged in, it
        /// creates the RFID scanner on first use and adds it to the top-level form, which
        /// dScanner.Start requires, then starts it. dScanner stops itself after every scan, so each
        /// reconnect must call Start again. The assigned scanner gets the PrioScan handler at most
        /// once, tracked by _prioScanEstablished.
        /// </summary>
        private void ConnectScanner() {
            if (_started && !DesignMode) {
                if (SAM.AppServices.LoginUser == null) {
                    if (ScannerRFID == null) {
                        ScannerRFID = new dScanner();
                        ScannerRFID.ScannerName = "RFIDReader";
                        ScannerRFID.Scan += new dScanner.ScanEventHandler(ScannerRFID_Scan);

                        // Walks up to the topmost parent; the cast throws if that parent is not a
                        // Form.
                        Control parent = this;
                        while (parent.Parent != null)
                            parent = parent.Parent;
                        Form form = (Form)parent;

                        form.Controls.Add(ScannerRFID);
                    }

                    ScannerRFID.Start();
                }

                if (!_prioScanEstablished && _scanner != null && SAM.AppServices.LoginUser == null) {
                    _scanner.PrioScan += new dScanner.ScanEventHandler(_scanner_PrioScan);   
                    _scanner.Start();

                   _prioScanEstablished = true;
                }
            }
        }

        /// <summary>
        /// Stops both scanners and removes the PrioScan handler, so the assigned scanner's scans go
        /// back to its Scan subscribers. A new delegate instance unsubscribes correctly because
        /// delegates compare equal by target and method.
        /// </summary>
        private void DisconnectScanner() {
            if (!DesignMode) {
                if (ScannerRFID != null)
                    ScannerRFID.Stop();

                if (_prioScanEstablished) {
                    _scanner.Stop();
                    _scanner.PrioScan -= new dScanner.ScanEventHandler(_scanner_PrioScan);

                    _prioScanEstablished = false;
                }
            }
        }

        /// <summary>
        /// Unsubscribing keeps the service from holding a reference to this strip and calling into
        /// it after disposal.
        /// </summary>
        protected override void Dispose(bool disposing) {
            if (disposing)
                SAM.AppServices.UserChanged -= new EventHandler<SAM.AppServices.UserChangedEventArgs>(zApp_UserChanged);
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Raises UserTriesLogout with one args object shared by all handlers; logout is allowed
        /// when there are no handlers or when CancelLogout ends up false.
        /// </summary>
        private bool IsLogoutAllowed() {
            UserTriesLogoutEventArgs evt = new UserTriesLogoutEventArgs();
            OnUserTriesLogout(evt);

            if (evt.CancelLogout)
                return false;
            else
                return true;
        }

        /// <summary>
        /// Starts the auto logout timer when a timeout is set and reconnects the scanners only
        /// after a failed login, because a logged-in user needs none; then refreshes buttons and
        /// labels.
        /// </summary>
        private void LoginPostProcessing(bool success) {
            if (_logoutTimeout > 0)
                TimerRestart();
            if (!success)
                ConnectScanner();

            UpdateGUI();
        }

        /// <summary>
        /// Throws on a null name and returns false while nobody is logged in.
        /// </summary>
        public bool LoginUserHasRight(string rightName) {
            if (rightName == null)
                throw new ArgumentNullException();

            if (SAM.AppServices.LoginUser == null)
                return false;

            return SAM.AppServices.LoginUser.HasRight(rightName);
        }

        /// <summary>
        /// Runs after every completed logout: stops the timer, reconnects the scanners so the next
        /// login can come by scan, and refreshes the GUI.
        /// </summary>
        private void LogoutPostProcessing() {
            TimerStop();
            ConnectScanner();

            UpdateGUI();
        }

        /// <summary>
        /// ConnectScanner needs the strip to be inside its form, which is not yet the case in the
        /// constructor; the first paint is taken as the point where it is.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);

            if (!_started) {
                _started = true;
                ConnectScanner();
            }
        }

        protected virtual void OnUserChanged(UserChangedEventArgs evt) {
            if (UserChanged != null)
                UserChanged(this, evt);
        }

        protected virtual void OnUserTriesLogout(UserTriesLogoutEventArgs evt) {
            if (UserTriesLogout != null)
                UserTriesLogout(this, evt);
        }

        /// <summary>
        /// Throws if a user is already logged in. The scanners are disconnected while the login
        /// form is shown, and the finally block restores the cursor on every path. On an exception
        /// the scanners are reconnected, the error is shown, and LoginPostProcessing is skipped.
        /// </summary>
        private void ProcessLoginButton() {
            if (SAM.AppServices.LoginUser != null)
                throw new InvalidOperationException();

            if (SAM.AppServices.LoginUser == null || IsLogoutAllowed()) {
                Cursor cursor = Cursor.Current;
                bool result = false;
                try {
                    Cursor.Current = Cursors.WaitCursor;
                    DisconnectScanner();

                    result = FormLogin.Display();
                } catch (Exception exc) {
                    ConnectScanner();

                    SAM.AppServices.DisplayException(exc);
                    return;
                } finally {
                    Cursor.Current = cursor;
                }

                LoginPostProcessing(result);
            }
        }

        /// <summary>
        /// Follows the same sequence as the login button but logs in with the scanned E-ID string.
        /// Refresh repaints at once, so the wait cursor and toolbar show before the login call
        /// runs. A false result shows an error, and LoginPostProcessing then reconnects the
        /// scanners.
        /// </summary>
        private void ProcessLoginEID(string stringEID) {
            if (SAM.AppServices.LoginUser != null)
                throw new InvalidOperationException();

            DisconnectScanner();

            Cursor cursor = Cursor.Current;
            bool result = false;
            try {
                Cursor.Current = Cursors.WaitCursor;

                Refresh();

                result = SAM.AppServices.Login(stringEID);
            } catch (Exception exc) {
                ConnectScanner();

                SAM.AppServices.DisplayException(exc);
                return;
            } finally {
                Cursor.Current = cursor;
            }

            if (!result)
                SAM.AppServices.ShowError("kein Login möglich mit dieser E-ID");

            LoginPostProcessing(result);
        }

        /// <summary>
        /// RFID counterpart of ProcessLoginEID, logging in through LoginByRFID.
        /// </summary>
        private void ProcessLoginRFID(string rfid) {
            if (SAM.AppServices.LoginUser != null)
                throw new InvalidOperationException();

            DisconnectScanner();

            bool success = false;

            Cursor cursor = Cursor.Current;
            try {
                Cursor.Current = Cursors.WaitCursor;

                Refresh();

                success = SAM.AppServices.LoginByRFID(rfid);
            } catch (Exception exc) {
                ConnectScanner();

                SAM.AppServices.DisplayException(exc);
                return;
            } finally {
                Cursor.Current = cursor;
            }

            if (!success)
                SAM.AppServices.ShowError("kein Login möglich mit dieser RFID");

            LoginPostProcessing(success);
        }

        /// <summary>
        /// Restarting first means a cancelled logout leaves the user with a fresh timeout.
        /// Post-processing runs only when FormLogout.Display reports a completed logout.
        /// </summary>
        private void ProcessLogoutButton(bool showLogoutWindow) {
            RestartLogoutTimeout();

            if (IsLogoutAllowed()) {
                if (FormLogout.Display(showLogoutWindow))
                    LogoutPostProcessing();
            }
        }

        /// <summary>
        /// Public so callers can report user activity and postpone auto logout; it has no effect
        /// while nobody is logged in or when the timeout is 0.
        /// </summary>
        public void RestartLogoutTimeout() {
            if (SAM.AppServices.LoginUser != null && _logoutTimeout > 0)
                TimerRestart();
        }

        private void ScannerRFID_Scan(object sender, dScanner.ScanEventArgs e) {
            ProcessLoginRFID(e.ScanResult);
        }

        public void StartLogin() {
            ProcessLoginButton();
        }

        public void StartLogout(bool showLogoutWindow) {
            ProcessLogoutButton(showLogoutWindow);
        }

        /// <summary>
        /// Counts down once per minute. At zero it logs out through the service directly, without
        /// raising UserTriesLogout or showing FormLogout. Example: a timeout of 3 logs out on the
        /// third tick after the last restart.
        /// </summary>
        private void timerLogout_Tick(object sender, EventArgs e) {
            _logoutCounter--;

            if (_logoutCounter == 0) {
                SAM.AppServices.Logout(false);
                LogoutPostProcessing();
            }
        }

        /// <summary>
        /// Stop followed by Start resets the interval, so the next tick is a full minute away; the
        /// counter is then reloaded.
        /// </summary>
        private void TimerRestart() {
            timerLogout.Stop();
            timerLogout.Start();

            _logoutCounter = _logoutTimeout;
        }

        private void TimerStop() {
            timerLogout.Stop();
        }

        /// <summary>
        /// Does nothing while the service has no Config. Otherwise it shows the PC name and shows
        /// the user label and its separator only while someone is logged in. It enables the info
        /// button only for a non-empty help URL and enables login, or logout and password,
        /// according to the login state.
        /// </summary>
        private void UpdateGUI() {
            if (SAM.AppServices.Config != null) {
                labelPC.Text = String.Format("PC = {0}", SAM.AppServices.Config.PhysicalName);

                if (SAM.AppServices.LoginUser == null) {
                    labelUser.Visible = false;
                    toolStripSeparatorUser.Visible = false;
                } else {
                    labelUser.Visible = true;
                    labelUser.Text = String.Format("{0}", SAM.AppServices.LoginUser.CompleteName);
                    toolStripSeparatorUser.Visible = true;
                }

                if (_helpURL != "")
                    buttonInfo.Enabled = true;
                else
                    buttonInfo.Enabled = false;

                if (SAM.AppServices.LoginUser != null) {
                    buttonLogin.Enabled = false;
                    buttonLogout.Enabled = true;
                    buttonPassword.Enabled = true;
                } else {
                    buttonLogin.Enabled = true;
                    buttonLogout.Enabled = false;
                    buttonPassword.Enabled = false;
                }
            }
        }

        /// <summary>
        /// Re-raises the service's user change as this strip's UserChanged, with this strip as
        /// sender.
        /// </summary>
        private void zApp_UserChanged(object obj, SAM.AppServices.UserChangedEventArgs evt) {
            OnUserChanged(new UserChangedEventArgs(evt.LoginUser));
        }


        #region designer

        /// <summary>
        /// The 60000 ms interval makes each unit of the logout timeout one minute. Items appear
        /// left to right as login, logout, password, info, PC label, user label and user separator.
        /// </summary>
        private void InitializeComponent() {
            components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(dFormToolStrip));
            buttonLogin = new ToolStripButton();
            buttonLogout = new ToolStripButton();
            buttonPassword = new ToolStripButton();
            buttonInfo = new ToolStripButton();
            timerLogout = new Timer(components);
            toolStripSeparator1 = new ToolStripSeparator();
            toolStripSeparator2 = new ToolStripSeparator();
            labelPC = new ToolStripLabel();
            labelUser = new ToolStripLabel();
            toolStripSeparatorUser = new ToolStripSeparator();
            SuspendLayout();

            buttonLogin.DisplayStyle = ToolStripItemDisplayStyle.Image;
            buttonLogin.Image = (Image)resources.GetObject("buttonLogin.Image");
            buttonLogin.ImageScaling = ToolStripItemImageScaling.None;
            buttonLogin.ImageTransparentColor = Color.Magenta;
            buttonLogin.Name = "buttonLogin";
            buttonLogin.Size = new Size(36, 22);
            buttonLogin.ToolTipText = "Anmelden";

            buttonLogout.DisplayStyle = ToolStripItemDisplayStyle.Image;
            buttonLogout.Image = (Image)resources.GetObject("buttonLogout.Image");
            buttonLogout.ImageScaling = ToolStripItemImageScaling.None;
            buttonLogout.ImageTransparentColor = Color.Magenta;
            buttonLogout.Name = "buttonLogout";
            buttonLogout.Padding = new Padding(0, 0, 5, 0);
            buttonLogout.Size = new Size(41, 36);
            buttonLogout.ToolTipText = "Abmelden";

            buttonPassword.DisplayStyle = ToolStripItemDisplayStyle.Image;
            buttonPassword.Image = (Image)resources.GetObject("buttonPassword.Image");
            buttonPassword.ImageScaling = ToolStripItemImageScaling.None;
            buttonPassword.ImageTransparentColor = Color.Magenta;
            buttonPassword.Name = "buttonPassword";
            buttonPassword.Padding = new Padding(0, 0, 5, 0);
            buttonPassword.Size = new Size(33, 28);
            buttonPassword.ToolTipText = "Passwort ändern";

            buttonInfo.DisplayStyle = ToolStripItemDisplayStyle.Image;
            buttonInfo.Image = (Image)resources.GetObject("buttonInfo.Image");
            buttonInfo.ImageScaling = ToolStripItemImageScaling.None;
            buttonInfo.ImageTransparentColor = Color.Magenta;
            buttonInfo.Name = "buttonInfo";
            buttonInfo.Padding = new Padding(0, 0, 5, 0);
            buttonInfo.Size = new Size(33, 28);
            buttonInfo.ToolTipText = "Informationen";

            timerLogout.Interval = 60000;
            timerLogout.Tick += new EventHandler(timerLogout_Tick);

            toolStripSeparator1.Name = "toolStripSeparator1";
            toolStripSeparator1.Size = new Size(6, 6);

            toolStripSeparator2.Name = "toolStripSeparator2";
            toolStripSeparator2.Size = new Size(6, 6);

            labelPC.Name = "labelPC";
            labelPC.Padding = new Padding(5, 0, 5, 0);
            labelPC.Size = new Size(59, 18);
            labelPC.Text = "<pc>";

            labelUser.ForeColor = Color.Crimson;
            labelUser.Name = "labelUser";
            labelUser.Padding = new Padding(5, 0, 5, 0);
            labelUser.Size = new Size(75, 18);
            labelUser.Text = "<user>";

            toolStripSeparatorUser.Name = "toolStripSeparatorUser";
            toolStripSeparatorUser.Size = new Size(6, 6);

            BackColor = Color.DarkGray;
            Font = new Font("Tahoma", 11.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            Items.AddRange(new ToolStripItem[] {
                buttonLogin,
                buttonLogout,
                buttonPassword,
                buttonInfo,
                toolStripSeparator1,
                labelPC,
                toolStripSeparator2,
                labelUser,
                toolStripSeparatorUser});
            ResumeLayout(false);
        }

        #endregion


        #region events

        public event EventHandler<UserChangedEventArgs> UserChanged;

        public class UserChangedEventArgs : EventArgs {
            private SAM.IUser _loginUser;

            /// <summary>
            /// Internal, so only this assembly creates these arguments.
            /// </summary>
            internal UserChangedEventArgs(SAM.IUser loginUser) {
                _loginUser = loginUser;
            }

            public SAM.IUser LoginUser {
                get { return _loginUser; }
            }
        }

        public event EventHandler<UserTriesLogoutEventArgs> UserTriesLogout;

        /// <summary>
        /// One instance is shared by all UserTriesLogout handlers; setting CancelLogout to true
        /// keeps the user logged in.
        /// </summary>
        public class UserTriesLogoutEventArgs : EventArgs {
            private bool _cancelLogout;

            internal UserTriesLogoutEventArgs() { }

            public bool CancelLogout {
                get { return _cancelLogout; }
                set { _cancelLogout = value; }
            }
        }

        #endregion


        #region props

        public uint AutoLogoutTimeout {
            get { return _logoutTimeout; }
        }

        public string HelpURL {
            get { return _helpURL; }
        }

        public SAM.IUser LoginUser {
            get { return SAM.AppServices.LoginUser; }
        }

        /// <summary>
        /// The old scanner is disconnected before the field changes, so its PrioScan handler is
        /// removed from the right instance. A non-null new scanner is then connected, which takes
        /// effect only after the first paint and while nobody is logged in.
        /// </summary>
        public dScanner Scanner {
            get { return _scanner; }
            set {
                DisconnectScanner();
                _scanner = value;

                if (value != null)
                    ConnectScanner();
            }
        }

        #endregion
    }
}
