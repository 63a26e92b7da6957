using System;
using System.Collections.Generic;
using System.Windows.Forms;
using SAM;

namespace dPlatform.WindowsForms
{
    /// <summary>
    /// The GUI services SAM.AppServices is started with: error display and the domain choice when
    /// the configuration server asks for a domain.
    /// </summary>
    public class dAppGUI : IAppServicesGUI
    {
        /// <summary>
        /// Lets the user pick one of the offered domains; Cancel gives null.
        /// </summary>
        private class DomainResolver : ConfigurationLoader.IDomainResolver
        {
            public ConfigurationLoader.IDomain Determine(IEnumerable<ConfigurationLoader.IDomain> domains)
            {
                return FormDomain.Display(domains);
            }
        }
        // ---------------------------------------------------------------------
        // IAppServicesGUI
        // ---------------------------------------------------------------------
        public ConfigurationLoader.IDomainResolver GetDomainResolver()
        {
            return new DomainResolver();
        }
        public void ShowError(Exception exc)
        {
            // User-relevant errors: the message is enough.
            ShowError(exc.Message, null);
        }
        public void ShowError(string errMessage, Exception exc)
        {
            if (exc == null)
            {
                MessageBox.Show(errMessage, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            using (var dialog = new ExceptionReporterDialog(errMessage, exc))
                dialog.ShowDialog();
        }
    }
}
