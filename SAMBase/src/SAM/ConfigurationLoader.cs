using System;
using System.Collections.Generic;
using System.ServiceModel;

using SyviRen;
using SAMServices.SAMClient;

namespace SAM
{
    /// <summary>
    /// Der ConfigurationLoader-Klasse lädt
    /// Parameter aus der Datenbank und legt
    /// sie im ConfigurationService-Muster-Objekt
    /// ab.
    /// </summary>
    public class ConfigurationLoader
    {
        /// <summary>
        /// Struktur der Domain-Informationen
        /// </summary>
        private class Domain : IDomain
        {
            /// <summary>
            /// Eindeutige Kennung der Domäne in der Datenbank.
            /// </summary>
            public int _id;

            /// <summary>
            /// Menschen-lesbarer Name der Domäne.
            /// </summary>
            public string _name;

            /// <summary>
            /// Menschen-lesbare Beschreibung der Domäne.
            /// </summary>
            public string _description;

            /// <summary>
            /// Menschen-lesbare Beschreibung der Domäne.
            /// </summary>
            public string Description
            {
                get { return _description; }
            }

            /// <summary>
            /// Eindeutige Kennung der Domäne in der Datenbank.
            /// </summary>
            public int Id
            {
                get { return _id; }
            }

            /// <summary>
            /// Menschen-lesbarer Name der Domäne.
            /// </summary>
            public string Name
            {
                get { return _name; }
            }
        }

        /// <summary>
        /// Definiert ein Domain-Objekt, das in die Funktionsschnittstelle
        /// <see cref="O:SAM.ConfigurationLoader.IDomainResolver.Determine" />
        /// gereicht wird.
        /// </summary>
        public interface IDomain
        {
            /// <summary>
            /// Menschen-lesbare Beschreibung der Domäne.
            /// </summary>
            string Description { get; }

            /// <summary>
            /// Menschen-lesbarer Name der Domäne.
            /// </summary>
            string Name { get; }
        }

        /// <summary>
        /// Definiert die Schnittstelle, die genutzt wird, wenn Parameterdaten
        /// in einer Domain geladen werden sollen. Dazu sollte das implementierende 
        /// Objekt aus der übergebenen Domain-Liste die gewünschte Domain auswählen.
        /// Die Liste der Domains kann Leer sein.
        /// </summary>
        public interface IDomainResolver
        {
            /// <summary>
            /// Die Methode trifft die Beschlußfassung, welcher
            /// Konfigurationsbereich von einer bestimmten Anzahl
            /// von zur Wahl stehenden Domänen gelten soll. 
            /// </summary>
            /// <param name="domains">Feststehende Parameter einer Domäne (kann keine Elemente enthalten) </param>
            /// <returns>Die ausgewählte Domain (wenn null geliefert wird, bricht der Laderprozess mit einer Systemausnahme ab)</returns>
            IDomain Determine(IEnumerable<IDomain> domains);
        }

        // --------------
        // CONFIGURATIONS
        // --------------

        private ConfigurationService _config;
        private int _domainId;

        /// <summary>
        /// Der ConfigurationLoader-Klasse lädt Konfigurationsparameter
        /// aus der Datenbank und legt sie im ConfigurationService-Muster-Objekt
        /// ab. Die Klasse muß nach dem 'Laden' nicht verworfen werden, wird aber
        /// nicht mehr benötigt.
        /// </summary>
        public ConfigurationLoader()
        {
            // Without a ConfigurationService, Load and MultiLoad throw until the Config property
            // is set.
            _domainId = 0;
            _config = null;
        }

        /// <summary>
        /// Der ConfigurationLoader-Klasse lädt Konfigurationsparameter
        /// aus der Datenbank und legt sie im übergebenen ConfigurationService-Muster-Objekt
        /// ab. Die Klasse muß nach dem 'Laden' nicht verworfen werden, wird aber
        /// nicht mehr benötigt.
        /// </summary>
        public ConfigurationLoader(ConfigurationService config)
        {
            _domainId = 0;
            _config = config;
        }

        /// <summary>
        /// Benutze diese Schnittstelle zum Laden der Konfigurationen für Applikationen die
        /// nicht nach Domains aufgeteilt sind.
        /// </summary>
        /// <param name="applicationName">Applikationskennung, die zum Laden angegeben werden soll (von SAM aufgebene Login-Applikationselement-Name).</param>
        /// <param name="domainResolver">Wenn die Applikation Domänen unterstützt, so wird ein Objekt benötigt, das
        /// eine Domäne bestimmt in der man sich befindet (erkennt).</param>
        public void Load(string applicationName, IDomainResolver domainResolver)
        {
            // Checking initialization
            if (_config == null)
            {
                throw new InvalidOperationException("cannot load parameters because of missing ConfigurationService object");
            }

            // Call the multi-loader function
            List<string> applicationNames = new List<string>() { applicationName };
            ProcessLoading(applicationNames, domainResolver);
        }

        /// <summary>
        /// Benutze diese Schnittstelle zum Laden der Konfigurationen für 
        /// Applikationen die gemeinsam genutzt werden sollen. Dazu
        /// wird eine Applikationsliste mit den SAM-Login-Applikationsinstanz-Namen zusammengestellt
        /// und diese Liste dann an die Laderoutine übergeben. Die geladenen 
        /// Parameter werden dann bei gleich benannten Parametern ersetzt, wobei
        /// die letzte Applikation in der Liste Vorrang hat.
        /// </summary>
        /// <param name="applicationNames">Applikationsliste – im Prinzip eine Baumhierarchie die
        /// nacheinander geladen werden soll. Die Applikationskennungen sind die von SAM aufgegebenen Login-Applikationselement-Namen.</param>
        /// <param name="domainResolver">Wenn die Applikation Domänen unterstützt, so wird ein Objekt benötigt, das
        /// eine Domäne bestimmt in der man sich befindet (erkennt).</param>
        public void MultiLoad(List<string> applicationNames, IDomainResolver domainResolver)
        {
            if (_config == null)
            {
                throw new InvalidOperationException("cannot load parameters because of missing ConfigurationService object");
            }
            ProcessLoading(applicationNames, domainResolver);
        }

        /// <summary>
        /// Shared by Load and MultiLoad, which both check _config first. Throws ArgumentException
        /// for a null, empty or blank name list before any service connection is opened.
        /// </summary>
        private void ProcessLoading(List<string> applicationNames, IDomainResolver domainResolver)
        {
            // Überprüfen, ob die Applikationsbezeichnung gültig ist
            if (applicationNames == null || applicationNames.Count == 0)
            {
                throw new ArgumentException("applicationNames");
            }

            // Bereinigung und Validierung der Parameterdaten (IN)
            List<string> inAppNames = new List<string>();
            foreach (string appName in applicationNames)
            {
                // A null or whitespace-only name is rejected rather than skipped, so the list
                // keeps its order and length. For example, " App " becomes "App".
                string appNameTrimmed = appName == null ? "" : appName.Trim();
                if (appNameTrimmed == "")
                {
                    throw new ArgumentException("empty applicationName");
                }
                inAppNames.Add(appNameTrimmed);
            }

            // Die Service-Instanz und die Ausnahme
            PridatraService<SAMClient> proxy = null;
            Exception etmp = null;

            // Als erstes versuchen, die Parameter aus der Applikationshierarchie-Ebene zu lesen
            try
            {
                // Die Proxy-Instanz öffnen/erstellen
                proxy = new PridatraService<SAMClient>();
                proxy.Proxy.Open();

                // Load application parameters form Database
                ACO_ApplicationConfiguration appConfig;
                try
                {
                    // First attempt resolves the configuration by the physical host name.
                    // ErrorDomainMissing on the result signals that a domain must be chosen and
                    // the load retried.
                    appConfig = proxy.Proxy.ACO_LoadApplicationConfigurationsByHost(null, inAppNames.ToArray(), _config.PhysicalName);

                    // Setting the logical hostname to the config facility
                    if (appConfig.LogicalHostName != null)
                    {
                        // A null logical host name leaves the existing HostName untouched rather
                        // than clearing it.
                        _config.HostName = appConfig.LogicalHostName;
                    }
                }
                catch (Exception ex)
                {
                    etmp = ex;
                    throw proxy.ConvertProxyException(etmp);
                }

                // Falls eine Domänenkennung gefordert wird, diesen Schritt nachholen
                if (appConfig.ErrorDomainMissing)
                {
                    // Wenn die Domäne noch nicht eingestellt wurde, dann jetzt eine Liste
                    // der verfügbaren Domänen laden und auswerten
                    if (_domainId == 0)
                    {
                        // Ohne vernünftige Domänen-Scanner-Klasse ist hier Schluß
                        if (domainResolver == null)
                        {
                            throw new UserException("configuration cannot be loaded: application does not support domain resolving");
                        }

                        // Die Domänenliste laden
                        ACO_DomainInformation[] domainList = null;
                        try
                        {
                            domainList = proxy.Proxy.ACO_GetDomainList(null);
                        }
                        catch (Exception ex)
                        {
                            etmp = ex;
                            throw proxy.ConvertProxyException(etmp);
                        }

                        // Konvertierung der empfangenen Domain-Informationen in die SAM-lokale Struktur
                        List<Domain> tmpDomainList = new List<Domain>();
                        // The remote list is copied into private Domain objects so the resolver
                        // sees only Name and Description, while Id stays readable here after the
                        // choice. Description is always empty because the remote record supplies
                        // no description.
                        foreach (ACO_DomainInformation domainInfoRemote in domainList)
                        {
                            // Daten des Datensatzes übertragen
                            Domain localDomainInfo = new Domain()
                            {
                                _id = domainInfoRemote.DomainId,
                                _name = domainInfoRemote.DomainName,
                                _description = ""
                            };

                            // zur SAM-lokalen Liste hinzufügen
                            tmpDomainList.Add(localDomainInfo);
                        }

                        // Die Domäne auswerten
                        Domain selectDomain = null;
                        try
                        {
                            // The cast assumes the resolver returns one of the passed Domain
                            // instances. Any other IDomain implementation makes the cast throw,
                            // which is wrapped in the resolver exception below.
                            selectDomain = (Domain)domainResolver.Determine(tmpDomainList);
                        }
                        catch (Exception ex)
                        {
                            etmp = ex;
                            throw new Exception("exception while running 'Domain Resolving' in application code", etmp);
                        }

                        // Logischen Fehler aufgetreten - Kein Domänenselektor genutzt d.h. die
                        // Konfiguration kann nicht geladen werden...
                        if (selectDomain == null)
                        {
                            throw new Exception("configuration cannot be loaded without domain");
                        }

                        // Ansonsten Domäne übernehmen
                        _domainId = selectDomain.Id;
                    }

                    // Nun nocheinmal versuchen, die Konfiguration
                    // aus der Datenbank zu laden.
                    try
                    {
                        // The second load is keyed by domain instead of host. Both calls receive
                        // the trimmed list in the same order, so a later application still
                        // overrides earlier ones with the same parameter name.
                        appConfig = proxy.Proxy.ACO_LoadApplicationConfigurationsByDomain(null, inAppNames.ToArray(), _domainId);
                    }
                    catch (Exception ex)
                    {
                        etmp = ex;
                        throw proxy.ConvertProxyException(etmp);
                    }
                }

                // Close proxy connection
                proxy.Proxy.Close();

                // Store all loaded parameters
                foreach (ACO_ApplicationParameter ap in appConfig.ParameterList)
                {
                    // Parameters are written into the shared ConfigurationService one at a time.
                    // An exception partway through leaves the earlier ones applied.
                    _config.SetParameter(ap.Name, ap.Value);
                }
            }
            catch (Exception ex)
            {
                etmp = ex;
                if (proxy != null)
                {
                    // Abort rather than Close on failure, because closing a faulted WCF channel
                    // throws and would hide the original error.
                    proxy.Proxy.Abort();
                }
                // Every failure in the block, including UserException and ArgumentException from
                // the resolver steps, ends up wrapped in TechException, so callers see only this
                // type.
                throw new TechException("Error while reading configuration database (see details). Please contact your IT department.", etmp);
            }
        }

        /// <summary>
        /// Konfigurationsverwaltungsobjekt, in das
        /// die Parameter geladen werden sollen.
        /// </summary>
        public ConfigurationService Config
        {
            get { return _config; }
            set { _config = value; }
        }
    }
}
