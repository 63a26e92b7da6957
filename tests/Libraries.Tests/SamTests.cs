using System;
using System.Linq;
using SAM;
using SyviRen;
using Xunit;

namespace Libraries.Tests
{
    // AppServices keeps the login user in static state: its tests run in one class, one after the other.
    public class SamAppServicesTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, and Ensure returns at once after the first
        /// start.
        /// </summary>
        public SamAppServicesTests() { SamStandIn.Ensure(); }

        [Fact]
        public void LoginAndLogout_RaiseUserChanged_LogoutCanBeRefused()
        {
            var seen = new System.Collections.Generic.List<IUser>();
            // Records the user passed with each UserChanged, with null marking a logout, so the
            // final assertion can check the exact sequence.
            EventHandler<AppServices.UserChangedEventArgs> h = (s, e) => seen.Add(e.LoginUser);
            EventHandler<AppServices.UserTriesLogoutEventArgs> refuse = (s, e) => e.CancelLogout = true;
            AppServices.UserChanged += h;
            try
            {
                IUser anna = AppServices.LoginCandidates.Single(u => u.Id == 101);
                Assert.False(AppServices.Login(anna, "falsch"));
                Assert.True(AppServices.Login(anna, "anna-2026"));
                Assert.True(AppServices.LoginUserHasRight("dTopfprüfung.Manufacturing"));

                AppServices.UserTriesLogout += refuse;
                // The handler sets CancelLogout, so Logout returns false, the user stays logged in
                // and no event is recorded.
                Assert.False(AppServices.Logout(true));
                AppServices.UserTriesLogout -= refuse;
                Assert.True(AppServices.Logout(true));

                Assert.True(AppServices.LoginByRFID("04A1B2C3D5"));
                Assert.False(AppServices.Login("H5J1N7V3B103"));   // Clara lacks the login right: Bernd stays
                Assert.True(AppServices.Logout(false));

                // Only the four successful changes appear: login of 101, logout, badge login of
                // 102, logout. The wrong password, the refused logout and the rejected code login
                // leave no entry.
                Assert.Equal(new int?[] { 101, null, 102, null }, seen.Select(u => u == null ? (int?)null : u.Id).ToArray());
            }
            finally
            {
                AppServices.UserChanged -= h;
                // Removes the refusing handler again in case an assertion fails between
                // subscribing and the explicit removal; removing a handler that is not subscribed
                // does nothing.
                AppServices.UserTriesLogout -= refuse;
            }
        }
    }

    public class SamUserManagerTests
    {
        public SamUserManagerTests() { SamStandIn.Ensure(); }

        [Fact]
        public void Authenticate_ByPasswordIdCodeAndBadge()
        {
            var um = new UserManager();
            IUser anna = um.AuthenticateByPW(um.GetUserById(101), "anna-2026");
            Assert.Equal("Meier, Anna", anna.CompleteName);
            Assert.True(anna.HasRight("dPlatform.Login"));
            Assert.Equal(102, um.AuthenticateByEID("P2L8W4R6T102").Id);
            // The badge is given in lower case and still resolves to user 105.
            Assert.Equal(105, um.AuthenticateByRFID("04a1b2c3d8").Id);
        }

        [Fact]
        public void GetUsers_ListsActiveUsersWithRight()
        {
            Assert.Equal(new[] { 101, 102, 105 }, new UserManager().GetUsers("dPlatform.Login").Select(u => u.Id).ToArray());
        }

        [Fact]
        public void PasswordChange_IsKept_WrongOldPasswordIsUserError()
        {
            var um = new UserManager();
            IUser emil = um.GetUserById(105);
            Assert.Throws<UserException>(() => um.PasswordChange(emil, "falsch", "emil-neu"));
            // The new password stays in the shared server for the rest of the run.
            um.PasswordChange(emil, "emil-alt", "emil-neu");
            Assert.NotNull(um.AuthenticateByPW(emil, "emil-neu"));
            Assert.Null(um.AuthenticateByPW(emil, "emil-alt"));
        }
    }

    public class SamConfigurationLoaderTests
    {
        public SamConfigurationLoaderTests() { SamStandIn.Ensure(); }

        [Fact]
        public void Load_ByDomain_WhenServerAsksForDomain()
        {
            var config = new ConfigurationService();
            var gui = new SamStandIn.TestGUI();
            new ConfigurationLoader(config).Load("dEndmontage", gui);
            // Determine records every offered domain name before it picks the one matching
            // DomainName, here the default.
            Assert.Equal(new[] { "Werk Nord", "Werk Süd" }, gui.OfferedDomains);
            Assert.Equal("ZEBRA-SUED-07", config.ReadString("dEndmontage.LabelPrinter"));
            Assert.Equal("Linie 3", config.ReadString("dEndmontage.Line"));
        }

        [Fact]
        public void Load_FailsWithoutDomainResolverOrChosenDomain()
        {
            // With no domain resolver the load fails, and the user-level error is wrapped in a
            // TechException.
            var e = Assert.Throws<TechException>(() => new ConfigurationLoader(new ConfigurationService()).Load("dEndmontage", null));
            Assert.IsType<UserException>(e.InnerException);
            // A name matching no offered domain makes Determine return null, which also ends in a
            // TechException.
            var gui = new SamStandIn.TestGUI() { DomainName = "Werk West" };
            Assert.Throws<TechException>(() => new ConfigurationLoader(new ConfigurationService()).Load("dEndmontage", gui));
        }
    }
}
