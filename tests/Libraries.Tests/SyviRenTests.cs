/*
 * Checks that both kinds of server fault reach the caller as a TechException whose inner exception
 * is a UserException or a TechException, by fault type.
 */
using SAM;
using SyviRen;
using Xunit;

namespace Libraries.Tests
{
    public class SyviRenPridatraServiceTests
    {
        public SyviRenPridatraServiceTests() { SamStandIn.Ensure(); }

        [Fact]
        public void ServerFault_BecomesUserOrTechException()
        {
            // ET_User: unknown application
            var e = Assert.Throws<TechException>(() => new ConfigurationLoader(new ConfigurationService()).Load("dUnbekannt", null));
            // The user fault's message names the application and the unknown configuration.
            var user = Assert.IsType<UserException>(e.InnerException);
            Assert.Contains("'SAM'", user.Message);
            Assert.Contains("dUnbekannt", user.Message);

            // ET_Tech: the server fails on a missing password
            string salt, salted;
            // A null password makes the server fail with a technical fault.
            e = Assert.Throws<TechException>(() => UserManager.EncryptPassword(null, out salt, out salted));
            var tech = Assert.IsType<TechException>(e.InnerException);
            Assert.Contains("System.ArgumentNullException", tech.Message);
        }
    }
}
