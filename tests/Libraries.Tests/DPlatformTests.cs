using System;
using System.Linq;
using System.Windows.Forms;
using dPlatform.WindowsForms;
using SAM;
using Xunit;

// AppServices keeps the login user in static state and the forms below are modal on the test
// thread: no two tests of this assembly run at the same time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Libraries.Tests
{
    // dPlatform forms as a host form uses them: a dFormToolStrip on a form, its buttons open
    // FormLogin / FormLogout / FormPasswordChange, which work against the SAM stand-in.
    public class DPlatformFormsTests : IDisposable
    {
        Form _host;
        dFormToolStrip _toolStrip;

        public DPlatformFormsTests()
        {
            // As the host program: no WindowsFormsSynchronizationContext on the UI thread. Under Mono a
            // synchronous WCF call made on a thread with that context now and then waits for its
            // reply until the timeout (the reply is posted to the blocked thread).
            WindowsFormsSynchronizationContext.AutoInstall = false;
            SamStandIn.Ensure();
            if (SAM.Hardware.Scanner.GetByName("RFIDReader") == null)
                SAM.Hardware.Scanner.Create("RFIDReader", "");   // a host creates its scanners; no port: none attached
            if (AppServices.LoginUser != null)
                AppServices.Logout(false);
            SamStandIn.Gui.Errors.Clear();
            _stepError = null;
        }

        /// <summary>The host form with the toolbar, which shows the user signed in when it is created.</summary>
        void ShowHost()
        {
            _host = new Form() { Width = 700, Height = 300 };
            _toolStrip = new dFormToolStrip();
            _host.Controls.Add(_toolStrip);
            _host.Show();
            Pump();
        }

        public void Dispose()
        {
            if (_host != null)
                _host.Close();
            if (AppServices.LoginUser != null)
                AppServices.Logout(false);
        }

        static void Pump()
        {
            for (int i = 0; i < 20; i++)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }
        }

        static Exception _stepError;

        static T Find<T>(Form f, string name) where T : Control
        {
            return (T)f.Controls.Find(name, true).Single();
        }

        /// <summary>
        /// Runs the steps one per timer tick on the modal form formName once it is open (the timer
        /// ticks in its modal loop); a form still open 10 s later is closed, so a stuck test fails
        /// instead of hanging.
        /// </summary>
        static void OnForm(string formName, Func<Form, bool> ready, params Action<Form>[] steps)
        {
            var timer = new Timer() { Interval = 200 };
            int step = 0, ticks = 0;
            Form seen = null;
            timer.Tick += (s, e) =>
            {
                Form f = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.Name == formName && x.Visible && (seen == null || x == seen));
                if (step < steps.Length && f != null && ready(f))
                {
                    seen = f;
                    try
                    {
                        steps[step++](f);
                    }
                    catch (Exception ex)
                    {
                        // an assertion inside the modal loop: end the dialog, Click reports it
                        _stepError = ex;
                        step = steps.Length;
                        f.Close();
                    }
                }
                else if (step == steps.Length && f == null)
                    timer.Stop();
                else if (++ticks > 50)
                {
                    timer.Stop();
                    if (f != null)
                        f.Close();
                }
            };
            timer.Start();
        }

        void Click(string button)
        {
            _stepError = null;
            _toolStrip.Items[button].PerformClick();
            Pump();
            if (_stepError != null)
                throw new Exception("step in dialog failed", _stepError);
        }

        [Fact]
        public void LoginButton_FormLoginPasswordMode_SignsInAndToolbarShowsUser()
        {
            ShowHost();
            OnForm("FormLogin", f => Find<ComboBox>(f, "comboBoxUser").Items.Count > 0,
                f =>
                {
                    var users = Find<ComboBox>(f, "comboBoxUser");
                    users.SelectedIndex = users.Items.Cast<IUser>().ToList().FindIndex(u => u.Id == 101);
                    Find<TextBox>(f, "textBoxPassword").Text = "falsch";
                    Find<Button>(f, "loginButton").PerformClick();
                },
                f =>
                {
                    // refused: the error from Strings.resources is shown, the dialog stays open
                    Assert.Equal(new[] { "Anmeldung fehlgeschlagen: Benutzer oder Passwort falsch. " }, SamStandIn.Gui.Errors);
                    Find<TextBox>(f, "textBoxPassword").Text = "anna-2026";
                    Find<Button>(f, "loginButton").PerformClick();
                });
            Click("buttonLogin");

            Assert.Equal(101, AppServices.LoginUser.Id);
            Assert.Single(SamStandIn.Gui.Errors);
            ToolStripItem label = _toolStrip.Items["labelUser"];
            Assert.True(label.Visible);
            Assert.Equal("Meier, Anna", label.Text);
            Assert.False(_toolStrip.Items["buttonLogin"].Enabled);
            Assert.True(_toolStrip.Items["buttonLogout"].Enabled);
        }

        [Fact]
        public void LogoutButton_FormLogoutYes_SignsOut()
        {
            Assert.True(AppServices.Login(AppServices.LoginCandidates.Single(u => u.Id == 101), "anna-2026"));
            ShowHost();
            Assert.Equal("Meier, Anna", _toolStrip.Items["labelUser"].Text);

            OnForm("FormLogout", f => true, f => Find<Button>(f, "noButton").PerformClick());
            Click("buttonLogout");
            Assert.Equal(101, AppServices.LoginUser.Id);

            OnForm("FormLogout", f => true, f => Find<Button>(f, "yesButton").PerformClick());
            Click("buttonLogout");

            Assert.Null(AppServices.LoginUser);
            Assert.False(_toolStrip.Items["labelUser"].Visible);
            Assert.True(_toolStrip.Items["buttonLogin"].Enabled);
            Assert.False(_toolStrip.Items["buttonLogout"].Enabled);
        }

        [Fact]
        public void PasswordButton_FormPasswordChange_StoresNewPassword()
        {
            // Bernd's password is empty: the old-password box is off and "" is passed as old password
            IUser bernd = AppServices.LoginCandidates.Single(u => u.Id == 102);
            Assert.True(AppServices.Login(bernd, ""));
            ShowHost();
            var um = new UserManager();
            try
            {
                OnForm("FormPasswordChange", f => true,
                    f =>
                    {
                        Assert.Equal("Schulz, Bernd", Find<TextBox>(f, "textBox1").Text);
                        Assert.False(Find<TextBox>(f, "textBox2").Enabled);
                        Find<TextBox>(f, "textBox3").Text = "bernd-neu";
                        Find<TextBox>(f, "textBox4").Text = "bernd-neo";
                        Find<Button>(f, "saveButton").PerformClick();
                    },
                    f =>
                    {
                        // the two new entries differ: error, dialog stays open, nothing stored
                        Assert.Equal(new[] { "Die beiden neuen Passwörter stimmen nicht überein. " }, SamStandIn.Gui.Errors);
                        Find<TextBox>(f, "textBox4").Text = "bernd-neu";
                        Find<Button>(f, "saveButton").PerformClick();
                    });
                Click("buttonPassword");

                Assert.Single(SamStandIn.Gui.Errors);
                Assert.NotNull(um.AuthenticateByPW(bernd, "bernd-neu"));
                Assert.Null(um.AuthenticateByPW(bernd, ""));
            }
            finally
            {
                if (um.AuthenticateByPW(bernd, "bernd-neu") != null)
                    um.PasswordChange(bernd, "bernd-neu", "");
            }
        }

        [Fact]
        public void ToolbarScanner_ReplacedOrCleared_LoginByScanMovesWithTheDevice()
        {
            ShowHost();   // shown, nobody signed in: the toolbar arms a scanner it is given
            var first = new dScanner() { ScannerName = "SCAN_A" };
            var second = new dScanner() { ScannerName = "SCAN_B" };
            foreach (var device in new[] { first, second })
            {
                if (SAM.Hardware.Scanner.GetByName(device.ScannerName) == null)
                    SAM.Hardware.Scanner.Create(device.ScannerName, "");
                _host.Controls.Add(device);
            }

            _toolStrip.Scanner = first;
            Assert.Equal(dScanner.State.Started, first.ProxyState);
            _toolStrip.Scanner = second;
            Assert.Equal(dScanner.State.Stopped, first.ProxyState);
            Assert.Equal(dScanner.State.Started, second.ProxyState);
            _toolStrip.Scanner = null;
            Assert.Equal(dScanner.State.Stopped, second.ProxyState);
        }

    }
}
