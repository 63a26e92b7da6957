using System;
using System.Collections.Generic;
using System.Deployment.Application;
using System.Linq;
using System.Reflection;
using System.Threading;

using SyviRen;


namespace SAM
{
    /// <summary>
    /// Application specific services as static singleton 
    /// Overall gestion of global app data and functions
    /// </summary>
    public class AppServices
    {
        /// <summary>
        /// User changed event arguments
        /// </summary>
        public class UserChangedEventArgs : EventArgs
        {
            private IUser _user;

            internal UserChangedEventArgs(IUser loginUser) 
            {
                _user = loginUser;
            }

            /// <summary>
            /// Current login user if any; null otherwise
            /// </summary>
            public IUser LoginUser
            { 
                get { return _user; }
            }
        }

        /// <summary>
        /// User tries to logout event arguments
        /// </summary>
        public class UserTriesLogoutEventArgs : EventArgs
        {
            private bool _cancelLogout;

            internal UserTriesLogoutEventArgs() 
            { 
            }

            /// <summary>
            /// true: cancel logout attempt; false: allow
            /// </summary>
            public bool CancelLogout
            {
                get { return _cancelLogout; }
                set { _cancelLogout = value; } 
            }
        }

        /// <summary>
        /// Registered to raise changes of login user
        /// </summary>
        public static event EventHandler<UserChangedEventArgs> UserChanged;

        /// <summary>
        /// Registered to ask for permission to logout login user
        /// </summary>
        public static event EventHandler<UserTriesLogoutEventArgs> UserTriesLogout;


        /// <summary>
        /// The GUI, config and user manager fields are set by Startup; calling most members before
        /// a successful Startup dereferences null.
        /// </summary>
        private static IAppServicesGUI _appGUI; // services that provide access to the GUI to show error messages (dependency injection)
        private static uint _autoLogoutTimeout; // after these seconds without user interaction an automatic logout happens
        private static ConfigurationService _config; // configuration service to serve configuration data
        private static string _helpURL; // URL of help documents
        /// <summary>
        /// Filled lazily on first read of LoginCandidates and kept for the process lifetime, so
        /// later changes to user rights are not seen.
        /// </summary>
        private static IUser[] _loginCandidates; // potential login users
        private static IUser _loginUser; // null if no one logged in; otherwise currently logged in user
        /// <summary>
        /// Kept in a static field so the owned mutex stays referenced for the whole run of the
        /// process.
        /// </summary>
        private static Mutex _mutex; // mutex to ensure multiple instances
        private static string _nameLoginRight; // name of login right; null if no such specified parameter
        private static string _portRFIDReader; // port for RFID reader; null if no such specified parameter
        private static string _portScanner; // name of the Scanner port; null if no such specified parameter
        private static bool _started; // has startup been called yet / for the first time?
        private static UserManager _userMgr; // provides user management functions


        /// <summary>
        /// Ask all registered objects if someone does not want to logout
        /// </summary>
        /// <returns>true: logout not wanted</returns>
        private static bool CancelLogout()
        {
            UserTriesLogoutEventArgs args = new UserTriesLogoutEventArgs();

            if (UserTriesLogout != null) 
            { 
                UserTriesLogout(null, args); 
            }

            return args.CancelLogout;
        }

        /// <summary>
        /// Display users any kind of exception
        /// </summary>
        /// <param name="exc">exception object</param>
        public static void DisplayException(Exception exc)
        {
            if (exc is PridatraException) // visualize user-relevant errors
            {
                ShowError(exc);
            }
            else // visualize unexpected software-exceptions
            {
                ShowError("Unerwarteter Software-Fehler (s.Details). Bitte benachrichtigen Sie den Entwickler des Systems!", exc); 
            }
        }

        /// <summary>
        /// Handlers receive the value of _loginUser at call time: the new user after a login, null
        /// after a logout. The sender is always null.
        /// </summary>
        private static void FireUserChanged()
        {
            UserChangedEventArgs args = new UserChangedEventArgs(_loginUser);

            if (UserChanged != null) 
            { 
                UserChanged(null, args); 
            }
        }

        /// <summary>
        /// Read out the client's application version
        /// </summary>
        /// <returns>version string</returns>
        public static string GetApplicationVersion()
        {
            Version version;

            try
            {
                version = DeploymentVersion(); // Deployment version
            }
            catch (Exception)
            {
                version = Assembly.GetEntryAssembly().GetName().Version; // use 'standard' version
            }

            return version.ToString();
        }

        // A method of its own, so a runtime without System.Deployment (Mono) fails inside the try above
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static Version DeploymentVersion()
        {
            return ApplicationDeployment.CurrentDeployment.CurrentVersion;
        }

        //  prepare user admin: create association of users and logins - read out name of login right from configuration, if specified
        private static void InitUserAdmin(string parameterLoginRight)
        {
            _userMgr = new UserManager(); // singleton: started by the SAM-Application-Server

            if (parameterLoginRight != null)
            {
                _nameLoginRight = _config.ReadStringOrException(parameterLoginRight);
            }
        }

        /// <summary>
        /// Alternative login a candidate user using encoded Id (EID)
        /// </summary>
        /// <param name="encrypedId">encoded Id (EID)</param>
        /// <returns></returns>
        public static bool Login(string encrypedId)
        {
            IUser authenticatedUser = _userMgr.AuthenticateByEID(encrypedId); // may throw a dedicated exception if authentication fails
            if (authenticatedUser == null)
            {
                return false; // user doesn't exist or isn't active
            }
            if (!UserHasLoginRight(authenticatedUser))
            {
                return false; // user doesn't provide right for login
            }
            // Logout(true) raises UserTriesLogout, so a handler can block switching to a different
            // user.
            if ((_loginUser != null) && ! Logout(true)) // try to logout, if needed
            {
                return false; // current user (e.g. UI) refused to logout
            }

            _loginUser = authenticatedUser; // ok – set new user

            FireUserChanged();

            return true;
        }

        /// <summary>
        /// Alternative login a candidate user using username and password
        /// </summary>
        /// <param name="user">user</param>
        /// <param name="password">password</param>
        /// <returns></returns>
        public static bool Login(IUser user, string password)
        {
            IUser authenticatedUser = _userMgr.AuthenticateByPW(user, password); // may throw a dedicated exception if authentication fails
            if (authenticatedUser == null)
            {
                return false; // user doesn't exist or isn't active
            }
            if (!UserHasLoginRight(authenticatedUser))
            {
                return false; // user doesn't provide right for login
            }
            if ((_loginUser != null) && !Logout(true)) // try to logout, if needed
            {
                return false; // current user (e.g. UI) refused to logout
            }

            _loginUser = authenticatedUser; // ok – set new user

            FireUserChanged();

            return true;
        }

        /// <summary>
        /// Alternative login a candidate user using an RFID code
        /// </summary>
        /// <param name="rfid">RFID code of a card</param>
        /// <returns></returns>
        public static bool LoginByRFID(string rfid)
        {
            IUser authenticatedUser = _userMgr.AuthenticateByRFID(rfid); // may throw a dedicated exception if authentication fails
            if (authenticatedUser == null)
            {
                return false; // user doesn't exist or isn't active
            }
            if (!UserHasLoginRight(authenticatedUser))
            {
                return false; // user doesn't provide right for login
            }
            if ((_loginUser != null) && !Logout(true)) // try to logout, if needed
            {
                return false; // current user (e.g. UI) refused to logout
            }

            _loginUser = authenticatedUser; // ok – set new user

            FireUserChanged();

            return true;
        }

        /// <summary>
        /// Does the currently logged-in user have an empty password?
        /// </summary>
        /// <returns></returns>
        public static bool LoginUserHasEmptyPassword()
        {
            if(_loginUser == null)
            {
                throw new InvalidOperationException();
            }

            return _userMgr.AuthenticateByPW(_loginUser, "") != null;
        }

        /// <summary>
        /// Do we have login user with right? 
        /// </summary>
        /// <param name="rightName">right to check</param>
        /// <returns>has user the right?</returns>
        public static bool LoginUserHasRight(string rightName)
        {
            if (rightName == null)
            {
                throw new ArgumentNullException();
            }

            if (_loginUser == null)
            {
                return false;
            }

            return _loginUser.HasRight(rightName);
        }

        /// <summary>
        /// Logout current login user
        /// </summary>
        /// <param name="fireUserTriesLogout">Check whether someone has no objections to logout (and maybe save data?)</param>
        /// <returns>Logout successful? User might have cancelled logout</returns>
        public static bool Logout(bool fireUserTriesLogout)
        {
            if (_loginUser == null)
            {
                throw new System.InvalidOperationException(); // logout only allowed if logged in
            }

            if (fireUserTriesLogout && CancelLogout())
            {
                return false;
            }

            _loginUser = null;

            FireUserChanged();

            return true;
        }

        /// <summary>
        /// Change password of current login user
        /// </summary>
        /// <param name="oldPassword">current password</param>
        /// <param name="newPassword">new password</param>
        public static void PasswordChange(string oldPassword, string newPassword)
        {
            if (_loginUser == null)
            {
                throw new System.InvalidOperationException(); // password change only allowed if logged in
            }

            _userMgr.PasswordChange(_loginUser, oldPassword, newPassword);
        }

        /// <summary>
        /// prevent multiple processes of the same program beginning with this start?
        /// </summary>
        private static void PreventMultipleInstances()
        {
            bool createdNew; // true if the mutex has been newly created
            String mutexName = Assembly.GetEntryAssembly().GetName().Name; // executable's file name
            _mutex = new Mutex(true, @"Local\" + mutexName, out createdNew); // ini external mutex, check whether successful

            if (!createdNew)
            {
                throw new UserException(String.Format("Das Programm '{0}' ist bereits gestartet und kann nicht nochmal gestartet werden", mutexName));
            }
        }

        /// <summary>
        /// Display errors to GUI. May be custom display function of subsystems or defined in the class GUI
        /// </summary>
        /// <param name="exc">exception of error</param>
        public static void ShowError(Exception exc)
        {
            if (exc == null)
            {
                ShowError("exception=(null)");
                return;
            }

            _appGUI.ShowError(exc);
        }

        /// <summary>
        /// Display an error message to GUI.
        /// </summary>
        /// <param name="errMessage">message</param>
        public static void ShowError(string errMessage)
        {
            if (errMessage == null)
            {
                errMessage = "errMessage=(null)";
            }

            _appGUI.ShowError(errMessage, null);
        }

        /// <summary>
        /// Display an error message to GUI.
        /// </summary>
        /// <param name="errMessage">message</param>
        /// <param name="details">error details/exception</param>
        public static void ShowError(string errMessage, Exception details)
        {
            if (errMessage == null)
            {
                errMessage = "errMessage=(null)";
            }

            _appGUI.ShowError(errMessage, details);
        }

        /// <summary>
        /// Init all services (configuration, user admin etc.)
        /// </summary>
        /// <param name="allowMultipleInstances">If disallowed application execution stops if a second instance gets started</param>
        /// <param name="configuration">All interesting configurations</param>
        /// <param name="additionalConfigurations">List of additional configuration files to be loaded</param>
        /// <param name="parameterLoginRight">name of configuration parameter; null = no configuration</param>
        /// <param name="parameterScannerPort">name of configuration port; null = no configuration</param>
        /// <param name="parameterRFIDReaderPort">name of configuration port; null = no configuration</param>
        /// <param name="parameterHelpURL">name of help URL; possibly null</param>
        /// <param name="parameterAutoLogoutTimeout">name of timeout parameter; possibly null</param>
        /// <param name="zAppSupporter">provides support to the application such as access to GUI to show error messages</param>
        /// <param name="useApplicationConfiguration">if configuration files can be found in the default dirs load this application's main configuration
        /// this is true per default; for some applications with no GUI (such as SAM-App-Server etc.) this has to be set to false</param>
        /// <returns>startup ok?</returns>
        public static bool Startup(bool allowMultipleInstances, ConfigurationService configuration, string[] additionalConfigurations, string parameterLoginRight,
            string parameterScannerPort, string parameterRFIDReaderPort, string parameterHelpURL, string parameterAutoLogoutTimeout, IAppServicesGUI zAppSupporter,
            bool useApplicationConfiguration = true)
        {
            try
            {
                if (_started)
                {
                    throw new InvalidOperationException("multiple startups not allowed");
                }
                if (configuration == null)
                {
                    throw new ArgumentException("configuration=null not allowed");
                }
                if (zAppSupporter == null)
                {
                    throw new ArgumentException("zAppSupporter=null not allowed");
                }

                _config = configuration; // singleton
                _appGUI = zAppSupporter;

                if (!allowMultipleInstances)
                {
                    PreventMultipleInstances(); // if not allowed check for multiple instances
                }

                SAMServices.SAMServerFactory.Init(_config);

                ConfigurationLoader configLoader = new ConfigurationLoader(_config); // load application configuration
                List<string> configNamesToLoad = null;
                if (useApplicationConfiguration)
                {
                    // Config.ApplicationName is read from _config, so this line depends on _config
                    // being assigned first.
                    configNamesToLoad = new List<string>(new string[] { "dPlatform", Config.ApplicationName });
                }
                else
                {
                    configNamesToLoad = new List<string>(new string[] { "dPlatform" });
                }
                if (additionalConfigurations != null)
                {
                    foreach (string file in additionalConfigurations)
                    {
                        configNamesToLoad.Add(file);
                    }
                }
                // Names are loaded in list order: the platform, then the application, then the
                // extra files.
                configLoader.MultiLoad(configNamesToLoad, _appGUI.GetDomainResolver());

                InitUserAdmin(parameterLoginRight); // create and configure user-login-association

                if (parameterScannerPort == null) // port for an optional scanner
                {
                    _portScanner = null;
                }
                else
                {
                    _portScanner = _config.ReadStringOrException(parameterScannerPort);
                }

                if (parameterRFIDReaderPort == null) // port for an RFID reader
                {
                    _portRFIDReader = null;
                }
                else
                {
                    _portRFIDReader = _config.ReadStringOrException(parameterRFIDReaderPort);
                }

                if (parameterHelpURL == null) // URL for help documents
                {
                    _helpURL = null;
                }
                else
                {
                    _helpURL = _config.ReadStringOrException(parameterHelpURL);
                }

                if (parameterAutoLogoutTimeout == null)
                {
                    _autoLogoutTimeout = 0; // disabled
                }
                else
                {
                    // A negative timeout is clamped to 0, which means auto logout is disabled. For
                    // example, -5 gives 0 and 300 gives 300 seconds.
                    int timeout = _config.ReadInt32OrException(parameterAutoLogoutTimeout); 

                    _autoLogoutTimeout = (uint)(timeout < 0 ? 0 : timeout);
                }
            }
            catch (Exception exc)
            {
                DisplayException(exc);
                return false;
            }

            _started = true;

            return true;
        }

        /// <summary>
        /// Is user in list of login candidates?
        /// </summary>
        /// <param name="user">user</param>
        /// <returns>has right</returns>
        private static bool UserHasLoginRight(IUser user)
        {
            foreach (IUser cand in LoginCandidates)
            {
                if (cand.Id == user.Id)
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Timeout interval for automatic logout
        /// </summary>
        public static uint AutoLogoutTimeout
        {
            get { return _autoLogoutTimeout; }
            set { _autoLogoutTimeout = value; }
        }

        /// <summary>
        /// Service to access configuration parameters
        /// </summary>
        public static ConfigurationService Config
        {
            get { return _config; }
        }

        /// <summary>
        /// URL to the help files
        /// </summary>
        public static string HelpURL
        {
            get { return _helpURL; }
            set { _helpURL = value; }
        }

        /// <summary>
        /// List of login candidates – usually all users of all groups. Throws exception if no login candidate exists
        /// </summary>
        public static IUser[] LoginCandidates
        {
            get
            {
                if (_loginCandidates == null)
                {
                    if (_nameLoginRight == null)
                    {
                        throw new InvalidOperationException("name of login right is not defined");
                    }

                    _loginCandidates = _userMgr.GetUsers(_nameLoginRight); // load data
                }

                return _loginCandidates.ToArray(); // give copy
            }
        }

        /// <summary>
        /// Right for login to GUI
        /// </summary>
        public static string LoginRightName
        {
            get { return _nameLoginRight; }
            set { _nameLoginRight = value; }
        }

        /// <summary>
        /// User currently logged-in to GUI
        /// </summary>
        public static IUser LoginUser
        {
            get { return _loginUser; }
        }

        /// <summary>
        /// Port name for RFID reader 
        /// </summary>
        public static string RFIDReaderPort
        {
            get { return _portRFIDReader; }
            set { _portRFIDReader = value; }
        }

        /// <summary>
        /// Port name of scanner
        /// </summary>
        public static string ScannerPort
        {
            get { return _portScanner; }
            set { _portScanner = value; }
        }
    }
}
