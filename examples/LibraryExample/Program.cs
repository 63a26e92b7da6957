/*
 * Starts AppServices the way a host application does, prints the configuration, creates the
 * scanners and then opens a window whose toolbar steps through login, password change,
 * information, logout and a second login. Between these steps RunLibraryJobs calls library
 * functions once each through Job, which prints either the result or the exception, so one failing
 * call doesn't stop the rest. The statics _form, _toolbar and _waitForAutoLogout connect ShowForms
 * with the UserChanged handler. After the second login, the first change to no user closes the
 * window, which ends Application.Run.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using dPlatform.WindowsForms;
using IxteNix.Business;
using IxteNix.Serials;
using SAM;
using SAM.Hardware;
using SAMServices.SAMClient;
using SyviRen;
using SyviRen.Tools;

[assembly: System.Reflection.AssemblyVersion("1.0.0.0")]

namespace LibraryExample
{
    /// <summary>
    /// Does the host application's part (AppServices.Startup with dAppGUI, the scanners), then runs
    /// once each library job the OperatorV3 main window doesn't reach and prints the results.
    /// </summary>
    static class Program
    {
        const string Serial = "DA1234567";
        const int Order = 4711;

        static Form _form;
        static dFormToolStrip _toolbar;
        /// <summary>
        /// This is set only at the end of ShowForms, so the explicit logout earlier in the sequence
        /// doesn't close the window through Toolbar_UserChanged.
        /// </summary>
        static bool _waitForAutoLogout;

        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            // Mono: a WCF call made while the WinForms SynchronizationContext is current can wait
            // for its reply until the send timeout, so the UI thread keeps none.
            WindowsFormsSynchronizationContext.AutoInstall = false;

            // The configuration of the application "dEndmontage" is kept per domain: the server asks
            // for the domain and dAppGUI's resolver offers the domain list.
            var config = new ConfigurationService();
            config.ApplicationName = "dEndmontage";
            if (!AppServices.Startup(false, config, null, "dPlatform.LoginRight", "dPlatform.ScannerPort", "dPlatform.RFIDReaderPort",
                "dPlatform.HelpURL", "dPlatform.AutoLogoutTimeout", new dAppGUI()))
            {
                // If Startup fails, Main returns before any scanner or window exists.
                return;
            }
            Console.WriteLine("configuration of {0} (logical host {1}):", config.ApplicationName, config.HostName);
            foreach (var p in config.GetParameters())
            {
                Console.WriteLine("  {0} = {1}", p.Name, p.Value);
            }

            // The scanners as a host creates them; an empty port means none.
            Scanner.Create("RFIDReader", AppServices.RFIDReaderPort);
            Scanner.DefCreate(AppServices.ScannerPort);
            Console.WriteLine("scanners: RFIDReader port '{0}', {1} port '{2}'", AppServices.RFIDReaderPort, Scanner.DefName, AppServices.ScannerPort);

            var users = new UserManager();
            // Job runs once per right, so a failing lookup for one right is printed and the next
            // right is still queried.
            foreach (string right in new[] { "dPlatform.Login", "dTopfprüfung.Manufacturing" })
            {
                Job("users with right " + right, () => string.Join("; ", users.GetUsers(right).Select(u => u.CompleteName + " (" + u.Id + ")")));
            }

            // So that the auto logout can be watched, one minute instead of the configured timeout.
            Console.WriteLine("auto logout configured after {0} min; the example uses 1 min", AppServices.AutoLogoutTimeout);
            AppServices.AutoLogoutTimeout = 1;

            _form = new Form { Text = "LibraryExample", Width = 720, Height = 200 };
            _toolbar = new dFormToolStrip();
            _form.Controls.Add(_toolbar);
            _toolbar.UserChanged += Toolbar_UserChanged;
            // BeginInvoke queues ShowForms on the message loop, so it runs after the Shown handler
            // returns and the form is already on screen when the dialogs open.
            _form.Shown += (sender, e) => _form.BeginInvoke(new MethodInvoker(ShowForms));
            Application.Run(_form);
        }

        /// <summary>
        /// The dPlatform forms in sequence, as the toolbar shows them.
        /// </summary>
        static void ShowForms()
        {
            // The toolbar arms its RFID scanner at its first paint, which a user's click follows.
            _toolbar.Refresh();
            Console.WriteLine("FormLogin: sign in with a password");
            _toolbar.StartLogin();
            // LoginUser stays null when the login is cancelled. Closing the form then ends
            // Application.Run and with it Main.
            if (AppServices.LoginUser == null)
            {
                _form.Close();
                return;
            }
            Console.WriteLine("FormPasswordChange (toolbar button)");
            // PerformClick runs the toolbar button's Click handler as a user's click would. The
            // buttons are found by the item names the toolbar gives them.
            _toolbar.Items["buttonPassword"].PerformClick();
            Console.WriteLine("FormInformation (toolbar info button)");
            _toolbar.Items["buttonInfo"].PerformClick();

            // The jobs run synchronously on the UI thread, so the window doesn't repaint until all
            // of them are done.
            RunLibraryJobs(AppServices.LoginUser.IfaxLogin);

            Console.WriteLine("FormLogout (toolbar)");
            _toolbar.StartLogout(true);
            // The second login is offered only if the logout really left nobody logged in. If
            // there is still no user after it, the form closes.
            if (AppServices.LoginUser == null)
            {
                Console.WriteLine("FormLogin: sign in with an ID code (button E-ID)");
                _toolbar.StartLogin();
            }
            if (AppServices.LoginUser == null)
            {
                _form.Close();
                return;
            }
            Console.WriteLine("waiting for the auto logout ({0} min without activity)", _toolbar.AutoLogoutTimeout);
            _waitForAutoLogout = true;
        }

        static void Toolbar_UserChanged(object sender, dFormToolStrip.UserChangedEventArgs e)
        {
            Console.WriteLine("user changed: {0}", e.LoginUser == null ? "(nobody)" : e.LoginUser.CompleteName + " (" + e.LoginUser.IfaxLogin + ")");
            // A change to no user closes the window only after ShowForms has finished, that is,
            // when the auto logout fires.
            if (e.LoginUser == null && _waitForAutoLogout)
            {
                _form.Close();
            }
        }

        static void RunLibraryJobs(string username)
        {
            // Each lambda runs only inside Job. The lazy Select chains are turned into text by
            // string.Join inside the lambda, so errors raised while enumerating are also caught
            // and printed.
            Job("devices of order " + Order, () => string.Join(", ", Device.DeviceReadAllFromOrderNumber(Order)
                .Select(d => d.SerialNumber + " " + d.Article + " '" + d.CTN + "'")));
            Job("order attributes " + Order + "/1", () => Format(Device.GetIfxOrderAttributesFromOrderNumber(Order, 1)));
            int order;
            NVPDictionary nameplate = null;
            // The label job further down uses nameplate. If this job fails, nameplate stays null,
            // and the label job then fails with a NullReferenceException, which Job prints.
            Job("nameplate data " + Serial, () => Format(nameplate = Device.GetNPDeviceAttributesFromSerialNumber(Serial, out order)));
            Job("motor data of article VD 00371", () => Format(IfxMotorData.GetIfxMotorData("VD 00371")));
            Job("write action 30 after 10 by " + username, () =>
            {
                IxteNix.Serials.Action.ActionCanWrite(Serial, ActionType.None, 10, 30, username);
                IxteNix.Serials.Action.ActionWrite(Serial, ActionType.None, 10, 30, username, new int[0],
                    new[] { new KeyValuePair<string, string>("TORQUE", "61") }, new KeyValuePair<string, string>[0]);
                return "done";
            });
            // ActionDone asks about action 30, the number the write job above used.
            Job("actions of " + Serial, () => string.Join(", ", IxteNix.Serials.Action.ActionsRead(Serial)
                .Select(a => a.ActionNumber + (a.Deleted ? " (deleted)" : ""))) + "; action 30 done: " + IxteNix.Serials.Action.ActionDone(Serial, 30));
            Job("process parameters of " + Serial, () => string.Join(", ", IxteNix.Serials.Action.ProcessRead(Serial, ActionType.None).Parameters
                .Select(p => p.Name + "=" + p.Value)));
            Job("part list of order " + Order, () => string.Join(", ", IxteNix.PartList.PartList.GetPartList(STL_Source.Order, Order, "SA 07.2-F10", 0).Parts
                .Select(p => p.Quantity + " x " + p.Article + " " + p.Description)));
            // a date the order system plans orders for
            var date = new DateTime(2026, 12, 15);
            Job("planned orders " + date.ToString("yyyy-MM-dd"), () => string.Join(", ", IxteNix.PPSSystem.PPSSystem.GetPlannedOrders(date)));

            // A nameplate label to the label printer configured for the domain.
            string printer = AppServices.Config.ReadStringOrException("dEndmontage.LabelPrinter");
            // printer is read before this job, outside Job's try. If the key is missing, the
            // exception leaves RunLibraryJobs and ShowForms, so the logout and second login don't
            // run.
            Job("label to printer " + printer, () =>
            {
                string label = "^XA^FO40,40^FD" + Serial + " " + nameplate.GetValue("TYPT") + "^FS^FO40,90^FD" + nameplate.GetValue("NAMEPLATECUSTOMERTEXT")
                    + " / " + nameplate.GetValue("tOrder") + "^FS^XZ\n";
                RawPrinterHelper.SendStringToPrinter(printer, label);
                return label.Length + " bytes sent";
            });
        }

        static void Job(string title, Func<string> job)
        {
            try
            {
                // job() is evaluated before WriteLine prints anything, so a failing job prints
                // only the FAILED line. That line shows the full exception text, including the
                // stack trace.
                Console.WriteLine("{0}: {1}", title, job());
            }
            catch (Exception exc)
            {
                Console.WriteLine("{0}: FAILED {1}", title, exc);
            }
        }

        static string Format(NVPDictionary values)
        {
            // Walks the entries by position with GetKey and GetValue. For example, entries A=1 and
            // B=2 give "A=1; B=2", and no entries give an empty string.
            return string.Join("; ", Enumerable.Range(0, values.Count()).Select(i => values.GetKey(i) + "=" + values.GetValue(i)));
        }
    }
}
