/*
 * Wraps a named SAM.Hardware scanner in a visible control and turns its results into Scan or
 * PrioScan events on the control's UI thread. Start looks the scanner up by name, attaches to the
 * containing form's FormClosed and this control's HandleDestroyed once, and starts the hardware
 * with result and error callbacks. Both callbacks are queued with BeginInvoke. After each
 * delivered result the proxy marks itself stopped, so the next scan needs another Start. The label
 * shows the scanner name, state and scan count.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using SAM.Hardware;


namespace dPlatform.WindowsForms {
    [DefaultProperty("ScannerName")]
    [DefaultEvent("Scan")]
    public class dScanner : UserControl {

        /// <summary>
        /// Set by Dispose; afterwards Start and Stop do nothing and queued callbacks are ignored.
        /// </summary>
        private bool _disposed;
        /// <summary>
        /// Non-null while the close and handle-destroyed hooks are attached, so Start attaches them
        /// only once.
        /// </summary>
        private FormClosedEventHandler _formClosedHandler;
        private int _numberScans;
        private State _proxyState;
        /// <summary>
        /// The hardware scanner while started; null once stopped.
        /// </summary>
        private Scanner _scanner;
        private string _scannerName;

        private IContainer components;
        private Label label1;

        public dScanner() {
            InitializeComponent();

            _scannerName = SAM.Hardware.Scanner.DefName;
            _proxyState = State.Stopped;
            _numberScans = 0;

            BuildLabel();
        }

        /// <summary>
        /// Example: name RFIDReader, started, after two scans gives SCANNER=RFIDReader (Started,
        /// 2).
        /// </summary>
        private void BuildLabel() {
            label1.Text = "SCANNER=" + _scannerName + " (" + _proxyState.ToString() + ", " + _numberScans.ToString() + ")";
        }

        /// <summary>
        /// The _disposed flag makes the hardware stop and field reset run only once, even across
        /// repeated Dispose calls.
        /// </summary>
        protected override void Dispose(bool disposing) {
            if (!_disposed) {
                if (_proxyState == State.Started)
                    _scanner.Stop();
                _scanner = null;
                _formClosedHandler = null;
                _proxyState = State.Stopped;

                _disposed = true;
            }

            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Runs when the form closes or the handle is destroyed: stops scanning and removes both
        /// hooks, so a later Start attaches them anew.
        /// </summary>
        private void Exit() {
            Stop();

            if (_formClosedHandler != null) {
                GetRoot().FormClosed -= _formClosedHandler;
                _formClosedHandler = null;

                HandleDestroyed -= new EventHandler(dScanner_HandleDestroyed);
            }
        }

        private void form_FormClosed(object sender, FormClosedEventArgs e) {
            Exit();
        }

        /// <summary>
        /// Walks up to the topmost parent and throws unless the control sits inside a Form.
        /// </summary>
        private Form GetRoot() {
            Control form = Parent;
            if (form == null)
                throw new Exception("Scanner Control not embedded inside Windows.Form");
            while (form.Parent != null)
                form = form.Parent;
            if ((form is Form) == false)
                throw new Exception("Scanner Control not embedded inside Windows.Form");
            return (Form)form;
        }

        /// <summary>
        /// Resets only the proxy's own state without touching the hardware; Stop calls it after
        /// stopping the hardware, and a result calls it directly.
        /// </summary>
        private void LocalStop() {
            _proxyState = State.Stopped;
            _scanner = null;

            BuildLabel();
        }

        /// <summary>
        /// When PrioScan has subscribers, it receives the result exclusively and Scan is not
        /// raised; because PrioScan is internal, only this assembly can take precedence.
        /// </summary>
        protected void OnScan(string scanResult) {
            ScanEventArgs evt = new ScanEventArgs();
            evt.ScanResult = scanResult;

            if (PrioScan != null)
                PrioScan(this, evt);
            else if (Scan != null)
                Scan(this, evt);
        }

        /// <summary>
        /// BeginInvoke queues the call to the thread that owns the control's handle and returns
        /// without waiting.
        /// </summary>
        private void ScannerErrorCallback(Exception exc) {
            object[] parms = new object[] { exc };
            BeginInvoke(new Scanner.ScanError(ScanErrorOnUIThread), parms);
        }

        private void ScanErrorOnUIThread(Exception exc) {
            if (!_disposed) {
                SAM.AppServices.DisplayException(exc);
            }
        }

        private void ScannerResultCallback(string result) {
            object[] parms = new object[] { result };
            BeginInvoke(new Scanner.ScanResult(ScanResultOnUIThread), parms);
        }

        /// <summary>
        /// The proxy is marked stopped before the event is raised, so a handler can call Start
        /// again at once.
        /// </summary>
        private void ScanResultOnUIThread(string result) {
            if (!_disposed) {
                LocalStop();
                _numberScans++;
                BuildLabel();

                OnScan(result);
            }
        }

        /// <summary>
        /// Throws if no scanner has the current name, or through GetRoot if the control is not
        /// inside a form; calling Start while already started does nothing.
        /// </summary>
        public void Start() {
            if (!_disposed && _proxyState != State.Started) {
                Scanner scanner = Scanner.GetByName(_scannerName);
                if (scanner == null)
                    throw new Exception("No scanner found with name=" + _scannerName);

                Form form = GetRoot();
                if (_formClosedHandler == null) {
                    _formClosedHandler = new FormClosedEventHandler(this.form_FormClosed);
                    form.FormClosed += _formClosedHandler;

                    HandleDestroyed += new EventHandler(dScanner_HandleDestroyed);
                }
                scanner.Start(new Scanner.ScanResult(ScannerResultCallback), new Scanner.ScanError(ScannerErrorCallback));

                _scanner = scanner;
                _proxyState = State.Started;
                BuildLabel();
            }
        }

        public void Stop() {
            if (!_disposed && _proxyState == State.Started) {
                _scanner.Stop();
                LocalStop();
            }
        }

        private void dScanner_HandleDestroyed(object sender, EventArgs e) {
            Exit();
        }


        #region designer

        private void InitializeComponent() {
            label1 = new Label();
            SuspendLayout();

            label1.Font = new Font("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            label1.ForeColor = Color.White;
            label1.Location = new Point(5, 5);
            label1.Name = "label1";
            label1.Size = new Size(200, 15);
            label1.TabIndex = 1;
            label1.Text = "label1";

            AutoScaleMode = AutoScaleMode.None;
            BackColor = Color.Pink;
            Controls.Add(label1);
            Name = "dScanner";
            Size = new Size(214, 25);
            ResumeLayout(false);
        }

        #endregion


        #region events

        internal event ScanEventHandler PrioScan;

        public event ScanEventHandler Scan;

        public delegate void ScanEventHandler(object sender, ScanEventArgs e);

        public class ScanEventArgs : EventArgs {
            private string _scanResult;

            public string ScanResult {
                get { return _scanResult; }
                set { _scanResult = value; }
            }

            public ScanEventArgs() { }
        }

        #endregion


        #region props

        public enum State {
            Stopped = 0,
            Started = 1
        }

        public State ProxyState {
            get { return _proxyState; }
        }

        /// <summary>
        /// A new name takes effect at the next Start; a running scanner is not switched.
        /// </summary>
        public string ScannerName {
            get { return _scannerName; }
            set {
                _scannerName = value;
                BuildLabel();
            }
        }

        #endregion
    }
}
