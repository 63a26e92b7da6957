using System;
using System.Collections.Generic;

using SyviRen;
using SAMServices.SAMClient;

namespace SAM
{
    /// <summary>
    /// Die Benutzerklasse verwaltet die Daten 
    /// eines eindeutigen SAM-Benutzers.
    /// </summary>
    public class UserManager
    {
        /// <summary>
        /// Datensatzklasse, die die Benutzerrechte enthält.
        /// </summary>
        private class Right : IRight
        {
            private string _rightName;

            /// <summary>
            /// Internal constructor ...
            /// </summary>
            /// <param name="rightName">name of right</param>
            public Right(string rightName)
            {
                _rightName = rightName;
            }

            /// <summary>
            /// Benutzerrecht-Name
            /// </summary>
            public string Name
            {
                get { return _rightName; }
            }
        }

        /// <summary>
        /// Datensatzklasse, die den Benutzer identifiziert.
        /// </summary>
        private class User : IUser
        {
            private string _completeName;
            private string _firstName;
            private int _id;
            private string _ifaxLogin;
            private string _lastName;
            private List<IRight> _rights;
            private string _windowsLogin;

            /// <summary>
            /// Internal constructor
            /// </summary>
            /// <param name="id">ID of current user</param>
            /// <param name="lastName">display name</param>
            /// <param name="firstName">first name</param>
            /// <param name="ifaxLogin">IFax Login</param>
            /// <param name="windowsLogin">Windows Login</param>
            public User(int id, string lastName, string firstName, string ifaxLogin, string windowsLogin)
            {
                // Felder übernehmen
                this._id = id;
                this._lastName = lastName;
                this._firstName = firstName;
                // CompleteName is "LastName, FirstName" when a first name exists, otherwise only
                // the last name. For example, "Meier" and "Anna" give "Meier, Anna".
                this._completeName = this._lastName;
                this._ifaxLogin = ifaxLogin == null ? "" : ifaxLogin.Trim();
                // Windows logins are stored trimmed and lower-cased so IsCurrentWindowsUser can
                // compare case-insensitively against the lower-cased current identity. A null
                // login becomes "" and never matches.
                this._windowsLogin = windowsLogin == null ? "" : windowsLogin.Trim().ToLower();

                // Namen zusammenstellen
                if (!string.IsNullOrEmpty(this._firstName))
                {
                    this._completeName = this._completeName + ", " + this._firstName;
                }

                // Rechteliste bilden
                this._rights = new List<IRight>();
            }

            /// <summary>
            /// Fügt dem User-Objekt ein neues Recht zu.
            /// </summary>
            /// <param name="rightName">Rechte-Name</param>
            internal void AddRight(string rightName)
            {
                this._rights.Add(new Right(rightName));
            }

            /// <summary>
            /// Prüft ob der Benutzer ein Recht 'rightName' besitzt. Ist
            /// der Parameter null oder enthält er den leeren String '',
            /// so wird implizit geprüft, ob es einen eindeutigen Benutzer
            /// gibt, der aber kein Recht besitzt. Dieser Fall wird über
            /// die Methode 'ConfirmRight' geklärt.<br/>
            /// Die Methode ist immer vorzuziehen, wenn geprüft werden soll,
            /// ob der Benutzer erkannt wurde aber keine Rechtedatensätze
            /// gebunden werden können bzw. sollen !
            /// </summary>
            /// <param name="rightName">Name des Benutzerrechts, das geprüft werden soll.</param>
            /// <returns>true falls das Recht besteht, false falls nicht</returns>
            public bool HasRight(string rightName)
            {
                // Only the argument is trimmed, not the stored names, and the comparison is
                // ordinal and case-sensitive. Null or blank asks for a right named "", which
                // matches only if the service sent such a right.
                string rightNameTrimmed = rightName == null ? "" : rightName.Trim();
                foreach (IRight r in this._rights)
                {
                    if (r.Name == rightNameTrimmed)
                    {
                        return true;
                    }
                }
                return false;
            }

            /// <summary>
            /// Nachname / voller Anzeigename des Benutzers (wenn vorhanden<br/>
            /// und ansonsten der entsprechende Login, vgl. <see cref="O:SAM.UserManager.User.FirstName" />)
            /// </summary>
            public string CompleteName
            {
                get { return _completeName; }
            }

            /// <summary>
            /// Vorname (kann leer sein, vgl. <see cref="O:SAM.UserManager.User.CompleteName" />)
            /// </summary>
            public string FirstName
            {
                get { return _firstName; }
            }

            /// <summary>
            /// Benutzerkennungsnummer
            /// </summary>
            public int Id
            {
                get { return _id; }
            }

            /// <summary>
            /// IFax-Benutzerkennung für Login (kann NULL sein?,
            /// ist eine eineindeutige Bezeichnung und enthält weder Sonderzeichen
            /// noch Leerzeichen).
            /// </summary>
            public string IfaxLogin
            {
                get { return _ifaxLogin; }
            }

            /// <summary>
            /// Gibt zurück, ob das durch das aktuell angemeldete Windows-Login
            /// definierte Benutzerkonto passt zu diesem Benutzer.
            /// Diese Property wird zur Anmeldung am SAM genutzt, wenn das angemeldete
            /// Windows-Login für die Anmeldung genutzt werden soll.
            /// </summary>
            public bool IsCurrentWindowsUser
            {
                get
                {
                    // ToLower uses the current culture on both sides, so the stored and current
                    // names are normalised in the same way.
                    string winName = System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToLower();
                    // The empty check keeps a user with no Windows login from matching.
                    return (this._windowsLogin != "" && winName == this._windowsLogin);
                }
            }

            /// <summary>
            /// Nachname des Benutzers
            /// </summary>
            public string LastName
            {
                get { return _lastName; }
            }

            /// <summary>
            /// Liste der dem Benutzer zugeordneten Rechte
            /// </summary>
            public IRight[] Rights
            {
                // Returns a new array each time, so callers cannot change the user's rights list
                // through it.
                get { return _rights.ToArray(); }
            }
        }

        // -------------
        // BENUTZERWAHL
        // -------------

        /// <summary>
        /// Wenn die EID erkannt wurde, wird versucht den Benutzer
        /// anzumelden. Wurde der Benutzer nicht gefunden, so ist das
        /// Resultat vom Typ NULL. Das Login-Kennwort wird im SAM verschlüsselt.
        /// </summary>
        /// <param name="encryptedID">Verschlüsselte EID</param>
        /// <returns>User-Objekt oder NULL</returns>
        public IUser AuthenticateByEID(string encryptedID)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            User inUser;

            // Versuchen eine EID-Authentifizierung durchzuführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Call proxy (no error checks)
                AUR_User userInfo;
                try
                {
                    // No input check is made here. A null or unknown encrypted ID is judged by the
                    // service, and a non-match comes back as null.
                    userInfo = proxy.Proxy.AUR_AuthenticateByEID(null, encryptedID);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Close proxy connection
                proxy.Proxy.Close();

                // Convert data into User-Object
                inUser = this.BuildUser(userInfo);
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return inUser;
        }

        /// <summary>
        /// Benutzeranmeldeverfahren per Kennwort (1. SAM-Dialog) mit
        /// Angabe des Benutzers als Benutzerobjekt.
        /// </summary>
        /// <param name="user">Zur Anmeldung genutzter Benutzer</param>
        /// <param name="password">Verschlüsselte Login-Kennung, die zur Anmeldung genutzt wird</param>
        /// <returns>Wird NULL geliefert, so konnte der Benutzer nicht angemeldet werden</returns>
        public IUser AuthenticateByPW(IUser user, string password)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            User inUser;

            // Versuchen eine PW-Authentifizierung durchzuführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Call proxy (no error checks)
                AUR_User userInfo;
                try
                {
                    // user must be non-null, since only its Id is sent. The password is forwarded
                    // exactly as given.
                    userInfo = proxy.Proxy.AUR_AuthenticateByPW(null, user.Id, password);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Close proxy connection
                proxy.Proxy.Close();

                // Convert data into User-Object
                inUser = this.BuildUser(userInfo);
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return inUser;
        }

        /// <summary>
        /// Wenn die ID-Nummer erkannt wurde, wird versucht den Benutzer
        /// anzumelden. Wurde der Benutzer nicht gefunden, so ist das
        /// Resultat vom Typ NULL.
        /// </summary>
        /// <param name="rfid">RF-ID (vom RFID-Leser geliefert)</param>
        /// <returns>User-Objekt oder NULL</returns>
        public IUser AuthenticateByRFID(string rfid)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            User inUser;

            // Versuchen eine RFID-Authentifizierung durchzuführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Call proxy (no error checks)
                AUR_User userInfo;
                try
                {
                    userInfo = proxy.Proxy.AUR_AuthenticateByRFID(null, rfid);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Close proxy connection
                proxy.Proxy.Close();

                // Convert data into User-Object
                inUser = this.BuildUser(userInfo);
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return inUser;
        }

        /// <summary>
        /// Zusammenstellen des IUser-Objektes.
        /// </summary>
        /// <param name="u">AUR_User-Objekt (Resultat eines SAM-AUR-Objektes)</param>
        /// <returns>IUser-Objekt oder NULL</returns>
        private User BuildUser(AUR_User u)
        {
            // Strukturprüfung
            if (u == null)
            {
                return null;
            }

            // Grundobjekt
            User rc = new User(u.Id, u.LastName, u.FirstName, u.IfaxLogin, u.WindowsLogin);

            // Rechteliste zusammenstellen
            if (u.Rights != null)
            {
                foreach (AUR_Right right in u.Rights)
                {
                    rc.AddRight(right.Name);
                }
            }

            // Rückgabe des Ergebnis-Datensatzes
            return rc;
        }

        // ----------------------
        // KENNWORTVERWALTUNGSZEUG
        // ----------------------

        /// <summary>
        /// Verschlüsselt ein Kennwort (<paramref name="password"/>) zudem
        /// vom SAM ein verschlüsselter Salt-Wert geliefert wird <paramref name="salt"/>.
        /// </summary>
        /// <param name="password">Eingabewert: Kennwort</param>
        /// <param name="salt">Ausgabewert: Verschlüsselte Salt-Wert</param>
        /// <param name="saltedPassword">Verschlüsseltes Passwort</param>
        /// <exception cref="T:SyviRen.TechException">Unerwarteter Ausnahmefehler</exception>
        public static void EncryptPassword(string password, out string salt, out string saltedPassword)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;

            // Versuchen die Kennwortverschlüsselung durchzuführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Call proxy (no error checks)
                AUR_EncryptionResult encr;
                try
                {
                    encr = proxy.Proxy.AUR_EncryptPassword(null, password);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Close proxy connection
                proxy.Proxy.Close();

                // Store outputs
                salt = encr.Salt;
                saltedPassword = encr.SaltedPassword;
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
        }

        /// <summary>
        /// Erzeugt ein Benutzerobjekt für eine bekannte Benutzer-ID,
        /// die in der SAM-Datenbank existieren muss. Das Objekt enthält
        /// auch die Rechtedaten des Benutzers. Kann der Datensatz nicht
        /// gefunden werden, so ist das Ergebnis null.
        /// </summary>
        /// <param name="userId">Benutzeridentifikationsnummer des Benutzers</param>
        /// <returns>NULL oder IUser-Objekt</returns>
        public IUser GetUserById(int userId)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            User inUser;

            // Versuchen eine ID-Authentifizierung durchzuführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Call proxy (no error checks)
                AUR_User userInfo;
                try
                {
                    userInfo = proxy.Proxy.AUR_GetUserById(null, userId);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Close proxy connection
                proxy.Proxy.Close();

                //Convert data into User-Object
                inUser = this.BuildUser(userInfo);
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return inUser;
        }

        /// <summary>
        /// Ermittelt den SAM-Benutzer zu einem Windows-Login.
        /// </summary>
        /// <param name="winLogin">Windows-Login inkl zugeordnetem
        /// Windows-Konto, z.B. DOMAIN\\Login, wie es z.B. im Attribut
        /// "WindowsLogin" genutzt wird (Groß-/Kleinschreibung wird ignoriert;
        /// darf aber nicht null sein).</param>
        /// <returns>Wird kein SAM-Benutzer zugeordnet, so ist das Resultat null.</returns>
        public IUser GetUserByWinLogin(string winLogin)
        {
            // Checked before opening a proxy, so a null login surfaces as ArgumentNullException
            // and not as TechException.
            if (winLogin == null) throw new ArgumentNullException("winLogin");

            // Variablen
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            User inUser;

            // Versuchen den Benutzerdatensatz zu laden
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Aufruf Service-Funktion
                AUR_User userInfo;
                try
                {
                    userInfo = proxy.Proxy.AUR_GetUserByWinLogin(null, winLogin);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Verbindung schließen
                proxy.Proxy.Close();

                //Ausgabewerte konvertieren
                inUser = this.BuildUser(userInfo);
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return inUser;
        }

        /// <summary>
        /// Liste der SAM-Benutzern, die ein bestimmtes Recht besitzen.
        /// </summary>
        /// <param name="rightName">Recht, das geprüft werden soll.</param>
        /// <returns>Liste mit SAM-Benutzerobjekten (kann leer sein)</returns>
        public IUser[] GetUsers(string rightName)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            IUser[] outUserList;

            // Authentifizierung über Recht durchführen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Aufruf Service-Funktion
                AUR_User[] inUserList;
                try
                {
                    inUserList = proxy.Proxy.AUR_GetUserListByRight(null, rightName);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Verbindung schließen
                proxy.Proxy.Close();

                //Ausgabewerte konvertieren
                List<IUser> tmpList = new List<IUser>();
                // A null user in the service list is passed on as a null entry. A null list throws
                // and is reported as TechException.
                foreach (AUR_User inUser in inUserList)
                {
                    tmpList.Add(this.BuildUser(inUser));
                }
                outUserList = tmpList.ToArray();
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
            return outUserList;
        }

        /// <summary>
        /// Kennwortwechsel für einen übergebenen Benutzer ausführen.
        /// Diese Prozedur sollte nicht in der Benutzer-Klasse als Funktion
        /// eingebettet sein, weil zwar der bislang genutzte Benutzer unsichtbar
        /// zu Abwicklung dieser Funktion an den Server übergeben werden muss,
        /// die Funktion jedoch nicht ausgeführt werden darf, wenn der Benutzer
        /// nicht angemeldet ist.
        /// </summary>
        /// <param name="user">aktuell angemeldeter Benutzer</param>
        /// <param name="oldPassword">aktuelles Kennwort</param>
        /// <param name="newPassword">neues Kennwort</param>
        /// <exception cref="T:SyviRen.UserException">Fachlicher Fehler beim Kennwortwechsel</exception>
        /// <exception cref="T:SyviRen.TechException">Ein unerwarteter technischer Fehler ist aufgetreten (meist ist die Datenbank nicht zugänglich)</exception>
        // ReSharper disable once MemberCanBeMadeStatic.Global
        public void PasswordChange(IUser user, string oldPassword, string newPassword)
        {
            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Aufruf Service-Funktion
                try
                {
                    // user must be non-null. A null user throws NullReferenceException here, which
                    // is caught and wrapped as TechException.
                    proxy.Proxy.AUR_PasswordChange(null, user.Id, oldPassword, newPassword);
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Verbindung schließen
                proxy.Proxy.Close();
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    proxy.Proxy.Abort();
                }
                // Only this method passes UserException through unwrapped, so callers can show a
                // domain error such as a wrong old password. Every other failure becomes
                // TechException.
                if (etmp is UserException)
                {
                    throw etmp;
                }
                throw new TechException("Error while reading user&rights database (see details). Please contact your IT department.", etmp);
            }
        }
    }
}
