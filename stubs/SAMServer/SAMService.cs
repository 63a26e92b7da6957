// Stand-in for the SAM application server's service: users and rights (AUR_*) and application
// configurations (ACO_*) answered from SAMData.xml. Password changes are kept in memory.
// Unknown items and refused changes give a ServiceError fault of type ET_User, every other
// failure one of type ET_Tech.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.ServiceModel;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

using Pridatra.ServiceInterface;
using SAMServices.SAMClient;
using SyviRen;

namespace SAMServer
{
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Single)]
    public partial class SAMService : ISAMService
    {
        /// <summary>Folder of the data files (beside this assembly; CodeBase, as test runners shadow-copy it).</summary>
        internal static readonly string DataFolder = Path.GetDirectoryName(new Uri(typeof(SAMService).Assembly.CodeBase).LocalPath);

        readonly XElement _data = XDocument.Load(Path.Combine(DataFolder, "SAMData.xml")).Root;

        /// <summary>Runs an operation and turns its exceptions into the service's typed fault.</summary>
        internal static T Call<T>(Func<T> operation)
        {
            try
            {
                return operation();
            }
            catch (Exception ex)
            {
                var typ = ex is UserException ? ServiceErrorDetail.ExceptionTyp.ET_User : ServiceErrorDetail.ExceptionTyp.ET_Tech;
                var err = new ServiceError() { ServiceName = "SAM", ErrorDetails = new List<ServiceErrorDetail>() };
                for (Exception e = ex; e != null; e = e.InnerException)
                    err.ErrorDetails.Add(new ServiceErrorDetail() { ExClass = e.GetType().FullName, ExMessage = e.Message, ExSource = e.Source, ExStacktrace = e.StackTrace, Typ = typ });
                throw new FaultException<ServiceError>(err, ex.Message);
            }
        }

        // ---------------------------------------------------------------------
        // AUR: users and rights
        // ---------------------------------------------------------------------

        IEnumerable<XElement> Users
        {
            get { return _data.Element("Users").Elements("User"); }
        }

        IEnumerable<XElement> ActiveUsers
        {
            get { return Users.Where(u => (bool?)u.Attribute("Active") ?? true); }
        }

        static string Hash(string salt, string password)
        {
            if (password == null)
                throw new ArgumentNullException("password");
            using (var sha = SHA256.Create())
                return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(salt + password)));
        }

        static string NewSalt()
        {
            var salt = new byte[9];
            using (var rng = RandomNumberGenerator.Create())
                rng.GetBytes(salt);
            return Convert.ToBase64String(salt);
        }

        static AUR_User ToUser(XElement u)
        {
            if (u == null)
                return null;
            return new AUR_User()
            {
                Id = (int)u.Attribute("Id"),
                LastName = (string)u.Attribute("LastName"),
                FirstName = (string)u.Attribute("FirstName"),
                IfaxLogin = (string)u.Attribute("IfaxLogin"),
                WindowsLogin = (string)u.Attribute("WindowsLogin"),
                Rights = u.Elements("Right").Select(r => new AUR_Right() { Name = (string)r.Attribute("Name") }).ToArray(),
            };
        }

        public AUR_User AUR_AuthenticateByEID(string context, string encryptedID)
        {
            return Call(() => ToUser(ActiveUsers.FirstOrDefault(u => (string)u.Attribute("IdCode") == encryptedID)));
        }

        public AUR_User AUR_AuthenticateByPW(string context, int userId, string password)
        {
            return Call(() =>
            {
                var u = ActiveUsers.FirstOrDefault(x => (int)x.Attribute("Id") == userId);
                if (u == null || Hash((string)u.Attribute("Salt"), password) != (string)u.Attribute("PasswordHash"))
                    return null;
                return ToUser(u);
            });
        }

        public AUR_User AUR_AuthenticateByRFID(string context, string rfid)
        {
            return Call(() => ToUser(ActiveUsers.FirstOrDefault(u => string.Equals((string)u.Attribute("Badge"), rfid, StringComparison.OrdinalIgnoreCase))));
        }

        public AUR_User AUR_GetUserById(string context, int userId)
        {
            return Call(() => ToUser(Users.FirstOrDefault(u => (int)u.Attribute("Id") == userId)));
        }

        public AUR_User AUR_GetUserByWinLogin(string context, string winLogin)
        {
            return Call(() => ToUser(Users.FirstOrDefault(u => string.Equals((string)u.Attribute("WindowsLogin"), winLogin, StringComparison.OrdinalIgnoreCase))));
        }

        public AUR_User[] AUR_GetUserListByRight(string context, string rightName)
        {
            return Call(() => ActiveUsers.Where(u => u.Elements("Right").Any(r => (string)r.Attribute("Name") == rightName)).Select(ToUser).ToArray());
        }

        public void AUR_PasswordChange(string context, int userId, string oldPassword, string newPassword)
        {
            Call(() =>
            {
                var u = ActiveUsers.FirstOrDefault(x => (int)x.Attribute("Id") == userId);
                if (u == null)
                    throw new UserException(string.Format("Benutzer {0} ist unbekannt oder nicht aktiv", userId));
                if (Hash((string)u.Attribute("Salt"), oldPassword) != (string)u.Attribute("PasswordHash"))
                    throw new UserException("Das bisherige Kennwort ist falsch");
                string salt = NewSalt();
                string hash = Hash(salt, newPassword);
                u.SetAttributeValue("Salt", salt);
                u.SetAttributeValue("PasswordHash", hash);
                return true;
            });
        }

        public AUR_EncryptionResult AUR_EncryptPassword(string context, string password)
        {
            return Call(() =>
            {
                string salt = NewSalt();
                return new AUR_EncryptionResult() { Salt = salt, SaltedPassword = Hash(salt, password) };
            });
        }

        // ---------------------------------------------------------------------
        // ACO: application configurations
        // ---------------------------------------------------------------------

        List<XElement> Applications(string[] applicationNames)
        {
            var ret = new List<XElement>();
            foreach (string name in applicationNames)
            {
                var app = _data.Element("Applications").Elements("Application")
                    .FirstOrDefault(a => string.Equals((string)a.Attribute("Name"), name, StringComparison.OrdinalIgnoreCase));
                if (app == null)
                    throw new UserException(string.Format("Die Applikation '{0}' ist nicht konfiguriert", name));
                ret.Add(app);
            }
            return ret;
        }

        // each application's general values, then those of the domain, then those of the logical host
        static ACO_ApplicationParameter[] Collect(List<XElement> apps, string logicalHost, int? domainId)
        {
            var ret = new List<ACO_ApplicationParameter>();
            foreach (var app in apps)
            {
                var pars = app.Elements("Parameter").ToList();
                var ordered = pars.Where(p => p.Attribute("Host") == null && p.Attribute("Domain") == null)
                    .Concat(pars.Where(p => domainId != null && (int?)p.Attribute("Domain") == domainId))
                    .Concat(pars.Where(p => logicalHost != null && string.Equals((string)p.Attribute("Host"), logicalHost, StringComparison.OrdinalIgnoreCase)));
                ret.AddRange(ordered.Select(p => new ACO_ApplicationParameter() { Name = (string)p.Attribute("Name"), Value = (string)p.Attribute("Value") }));
            }
            return ret.ToArray();
        }

        public ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByHost(string context, string[] applicationNames, string hostName)
        {
            return Call(() =>
            {
                var apps = Applications(applicationNames);
                var host = _data.Element("Hosts").Elements("Host").FirstOrDefault(h =>
                    Regex.IsMatch(hostName, "^" + Regex.Escape((string)h.Attribute("Name")).Replace("\\*", ".*") + "$", RegexOptions.IgnoreCase));
                var ret = new ACO_ApplicationConfiguration() { ParameterList = new ACO_ApplicationParameter[0] };
                if (host == null)
                {
                    ret.ErrorDomainMissing = true;  // unknown host: the caller has to name the domain
                    return ret;
                }
                ret.LogicalHostName = (string)host.Attribute("LogicalName");
                int? domainId = (int?)host.Attribute("Domain");
                if (domainId == null && apps.Any(a => a.Elements("Parameter").Any(p => p.Attribute("Domain") != null)))
                {
                    ret.ErrorDomainMissing = true;  // configured per domain, host has none
                    return ret;
                }
                ret.ParameterList = Collect(apps, ret.LogicalHostName, domainId);
                return ret;
            });
        }

        public ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByDomain(string context, string[] applicationNames, int domainId)
        {
            return Call(() =>
            {
                var apps = Applications(applicationNames);
                if (!_data.Element("Domains").Elements("Domain").Any(d => (int)d.Attribute("Id") == domainId))
                    throw new UserException(string.Format("Die Domäne {0} ist unbekannt", domainId));
                return new ACO_ApplicationConfiguration() { ParameterList = Collect(apps, null, domainId) };
            });
        }

        public ACO_DomainInformation[] ACO_GetDomainList(string context)
        {
            return Call(() => _data.Element("Domains").Elements("Domain")
                .Select(d => new ACO_DomainInformation() { DomainId = (int)d.Attribute("Id"), DomainName = (string)d.Attribute("Name") }).ToArray());
        }
    }
}
