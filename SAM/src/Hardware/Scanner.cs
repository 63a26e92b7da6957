using System;
using System.Collections.Generic;
using System.IO.Ports;


namespace SAM.Hardware
{
    /// <summary>
    /// SAM-Scanner class - generic device driver for barcode scanners
    /// </summary>
    public class Scanner
    {
        /// <summary>
        /// Callback for scanned data
        /// </summary>
        /// <param name="line">scanned line</param>
        public delegate void ScanResult(string line);

        /// <summary>
        /// Callback if error occurs during scan
        /// </summary>
        /// <param name="exc">exception info</param>
        public delegate void ScanError(ScannerException exc);

        /// <summary>
        /// Scanner state
        /// </summary>
        public enum State
        {
            Stopped,
            Started,
            Shutdown,
        }


        private ScanResult _callback; // scan callback function to call
        private ScanError _callbackError; // scan error callback function to call
        private string _comPortName; // name of attached serial port
        private static Scanner _defaultScanner; // Scanner created with default name
        private string _name; // name of the scanner
        /// <summary>
        /// Built up only while the state is Started. It is not cleared on Stop, so a partial line
        /// can be continued after a restart.
        /// </summary>
        private string _rxString; // string built up during characters of read newline-terminated data are collected
        private SerialPort _serialPort; // attached serial port; null = no port
        /// <summary>
        /// The special scanner gets the port before Open so it can change the port settings; it
        /// also converts every finished line.
        /// </summary>
        private ISpecialScanner _specialScanner; // null = no special scanner; otherwise a scanner instance with specific char conversions for a unique scanner model
        private static List<Scanner> _scannerList = new List<Scanner>(); // list of all scanners; used to unbind scanners that are shutdown
        private State _state; // current scanner state

        /// <summary>
        /// A scanner object does not know anything about its "physical implementation". It manages a port/channel and is started and stopped and awaits component 
        /// scans and calls a callback for each scan. Scanners are instantiated using a factory method. They have names
        /// </summary>
        /// <param name="name">Scanner's name</param>
        /// <param name="comPortName">name of port where scanner is attached; "" = none</param>
        /// <param name="specialScannerName">name of special scanner-class to handle additional character conversions for a special scanner model. If empty no conversion takes place</param>
        private Scanner(string name, string comPortName, string specialScannerName)
        {
            _rxString = "";
            _specialScanner = null; // init to no special scanner

            _name = name;
            _comPortName = comPortName;
            if (specialScannerName != "")
            {
                try
                {
                    // The special scanner class must live in the SAM.Hardware namespace in an
                    // assembly Type.GetType can see. An unknown name gives a null type, and the
                    // resulting failure is wrapped below.
                    Type type = Type.GetType("SAM.Hardware." + specialScannerName); // namespace qualified class name
                    _specialScanner = (ISpecialScanner)Activator.CreateInstance(type);
                }
                catch (Exception exc)
                {
                    throw new Exception(String.Format("cannot create special scanner with classname '{0}'", specialScannerName), exc);
                }
            }

            if (_comPortName != "") // port specified?
            {
                try
                {
                    // The line settings are fixed at 9600 baud 8N1 with no handshake; a special
                    // scanner can override them in its Startup.
                    _serialPort = new SerialPort(comPortName, 9600, Parity.None, 8, StopBits.One); // create serial port manager object
                    _serialPort.Handshake = Handshake.None; // disable Xon/Xoff
                    _serialPort.ReadBufferSize = 128;
                    _serialPort.WriteBufferSize = 128;

                    if (_specialScanner != null)
                    {
                        _specialScanner.Startup(_serialPort);
                    }

                    _serialPort.Open(); // open port

                    // Handlers are attached only after a successful Open, so a failed open leaves
                    // no handlers behind.
                    _serialPort.DataReceived += new SerialDataReceivedEventHandler(_serialPort_DataReceived); // react on new serial input data
                    _serialPort.ErrorReceived += new SerialErrorReceivedEventHandler(_serialPort_ErrorReceived); // react on error state on the serial line
                }
                catch (Exception exc)
                {
                    throw new ScannerException("Scanner COM-Port kann nicht geöffnet werden", exc);
                }
            }
            else
            {
                _serialPort = null; // running scanner without port
            }

            _state = State.Stopped; // init to stopped state
        }

        //  even if disabled callback may be still called
        private void _serialPort_DataReceived(object sender, SerialDataReceivedEventArgs e)
        {
            foreach (char rxChar in _serialPort.ReadExisting().ToCharArray()) // read all available chars one after the other
            {
                ScanResult tmpCallback = null; // to call outside of mutex-locked section
                string tmpLine = null; // dito

                // The lock keeps this handler and Start/Stop from seeing a half-changed state. The
                // callback is invoked outside the lock, so it can call Start again without
                // deadlocking.
                lock (this)
                {
                    if (_state != State.Started || rxChar == '\0')
                    {
                        continue;
                    }

                    if (rxChar == '\n' || rxChar == '\r') // end of received line? → finish line and call button-press function
                    {
                        // An empty line is skipped and the rest of this read is still handled. For
                        // example, "\r\nABC" read in one chunk keeps "ABC".
                        if (_rxString == "")
                        {
                            continue; // ignore empty lines (e.g. CR after LF as line end)
                        }

                        tmpCallback = _callback;

                        // Stop clears _callback, so the callback is captured into a local before
                        // stopping.
                        Stop(); // stop scanner

                        tmpLine = _rxString;
                        _rxString = "";

                    }
                    else // char is part of received line → collect all chars of a line
                    {
                        _rxString += rxChar; // concat to string
                    }
                }

                if (tmpLine != null)
                {
                    string convertedString = null;
                    if (_specialScanner != null)
                    {
                        convertedString = _specialScanner.ConvertScanString(tmpLine);
                    }
                    else
                    {
                        convertedString = tmpLine;
                    }
                    tmpCallback(convertedString);
                }
            }
        }

        private void _serialPort_ErrorReceived(object sender, SerialErrorReceivedEventArgs e)
        {
            // Errors are reported only while Started. They arrive on the port's event thread, and
            // the check is made without the lock.
            if (_state == State.Started)
            {
                ScannerException exc = null;
                try
                {
                    // The exception is thrown and caught once so that it carries a stack trace
                    // before it goes to the callback.
                    throw new ScannerException("Fehler auf dem COM-Port des Scanners => " + e.EventType); // wrapp exception 
                }
                catch (ScannerException e2)
                {
                    exc = e2;
                }
                _callbackError(exc);
            }
        }

        /// <summary>
        /// Factory method: create new instance
        /// Scanners are registered in static lists and can be identified by their name
        /// </summary>
        /// <param name="name">scanner's name</param>
        /// <param name="comPortName">port name and optional specific scanner-class for the scanner's manufacturer separated by ":", no other characters are allowed</param>
        /// <returns>instance</returns>
        public static Scanner Create(string name, string comPortName)
        {
            string trimmedName = "";
            if (name != null)
            {
                trimmedName = name.Trim();
            }
            if (trimmedName == "")
            {
                throw new ArgumentException();
            }

            // check name being unique
            foreach (Scanner dev in _scannerList)
            {
                if (dev.Name == trimmedName)
                {
                    throw new ScannerException("can't create scanner twice with same name");
                }
            }

            // split comPortName in com-port and special scanner class
            string[] split = (comPortName == null ? "" : comPortName).Split(new char[] { ':' });
            string comPort = split[0].Trim();
            string specScan = "";
            if (split.Length > 1)
            {
                specScan = split[1].Trim();
            }


            Scanner device = new Scanner(trimmedName, comPort, specScan); // create new device
            _scannerList.Add(device); // add new device

            return device; // give new device
        }

        /// <summary>
        /// create scanner with default name
        /// </summary>
        /// <param name="comPortName">name of attached COM-Port; null=not attached; no ":" for special scanners allowed here!</param>
        /// <returns>scanner instance</returns>
        public static Scanner DefCreate(string comPortName)
        {
            // A scanner created here only becomes the default after Create succeeds; if Create
            // throws, the previous default is kept.
            return _defaultScanner = Create(DefName, comPortName);
        }

        /// <summary>
        /// shutdown default scanner
        /// </summary>
        public static void DefShutdown()
        {
            if (_defaultScanner != null)
            {
                _defaultScanner.Shutdown();
            }
        }

        /// <summary>
        /// start new default scanner instance
        /// </summary>
        /// <param name="callback">callback function for scan results</param>
        /// <param name="callbackError">callback function for error results</param>
        public static void DefStart(ScanResult callback, ScanError callbackError)
        {
            if (_defaultScanner == null) // not created yet?
            {
                throw new InvalidOperationException();
            }

            _defaultScanner.Start(callback, callbackError); // start
        }

        /// <summary>
        /// stop default scanner. Raises exception if default scanner not created yet
        /// </summary>
        public static void DefStop()
        {
            if (_defaultScanner == null) // not created yet?
            {
                throw new InvalidOperationException();
            }

            _defaultScanner.Stop(); // stop
        }

        /// <summary>
        /// find scanner by name
        /// </summary>
        /// <param name="scannerName">scanner's name</param>
        /// <returns>null = no scanner with such a name found</returns>
        public static Scanner GetByName(string scannerName)
        {
            foreach (Scanner dev in _scannerList)
            {
                if (dev.Name == scannerName)
                {
                    return dev;
                }
            }

            return null; // not found
        }

        /// <summary>
        /// shutdown scanner
        /// No further calls of Start or Stop allowed afterwards
        /// </summary>
        public void Shutdown()
        {
            if (_state != State.Shutdown)
            {
                if (_serialPort != null) // attached to serial port?
                {
                    if (_serialPort.IsOpen) // currently open?
                    {
                        _serialPort.Close(); // close port
                    }

                    _serialPort.Dispose(); // free resources
                    _serialPort = null; // do not use anymore
                }

                _scannerList.Remove(this); // remove from scanner list

                if (_defaultScanner == this) // self is default scanner
                {
                    _defaultScanner = null;
                }
            }
            _state = State.Shutdown; // switch to shutdown state
        }

        /// <summary>
        /// Start scanner; only if stopped
        /// </summary>
        /// <param name="callback">function to call with button press command</param>
        /// <param name="callbackError">function to react if an error occurs</param>
        public void Start(ScanResult callback, ScanError callbackError)
        {
            if (callback == null || callbackError == null)
            {
                throw new ArgumentNullException(); // must be defined
            }

            lock(this)
            {
                if (_state != State.Stopped)
                {
                    throw new ScannerException("Can't start Scanner because it is already started or shutdown");
                }

                _callback = callback;
                _callbackError = callbackError;
                _state = State.Started;
            }
        }

        /// <summary>
        /// Stop scanner after getting a scan
        /// </summary>
        public void Stop()
        {
            lock (this)
            {
                if (_state != State.Shutdown) // in the meantime shutdown?
                {
                    _state = State.Stopped;

                    _callback = null;
                    _callbackError = null;
                }
            }
        }

        /// <summary>
        /// Name of DefaultScanner
        /// </summary>
        public static string DefName
        {
            get { return "SCAN_1"; }
        }

        /// <summary>
        /// Name of scanner
        /// </summary>
        public string Name
        {
            get { return _name; }
        }

        /// <summary>
        /// Name of port where scanner is attached to
        /// </summary>
        public string PortName
        {
            get { return _comPortName; }
        }

        /// <summary>
        /// Current scanner state
        /// </summary>
        public State ScannerState
        {
            get { return _state; }
        }
    }
}
