/*
 * Defines the WCF service contract, a ClientBase proxy and the data contracts its operations
 * exchange. A caller builds SAMClient from a binding and an endpoint address, and every proxy
 * method passes its arguments unchanged to the operation of the same name on base.Channel and
 * returns the reply as is, so nothing is checked locally. All operations take a context string
 * first and declare ServiceError as their fault type, which WCF surfaces on the client as a
 * FaultException of ServiceError.
 */
using System.Runtime.Serialization;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace SAMServices.SAMClient
{
    // WCF client of the SAM application service (service reference "SAMClient"): the contract,
    // the data types and the ClientBase client with the operations the SAM libraries call.
    // The IxteNix operations and types are further parts of the same partial types (SAMClient.IxteNix.cs).

    [ServiceContract(Namespace = "http://sam.pridatra/", ConfigurationName = "SAMClient.ISAMService")]
    public partial interface ISAMService
    {
        /// <summary>
        /// No operation sets a Name, so WCF uses each method name as the operation name on the
        /// wire; renaming a method here breaks the match with the server, while reordering the
        /// methods changes nothing.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User AUR_AuthenticateByEID(string context, string encryptedID);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User AUR_AuthenticateByPW(string context, int userId, string password);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User AUR_AuthenticateByRFID(string context, string rfid);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User AUR_GetUserById(string context, int userId);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User AUR_GetUserByWinLogin(string context, string winLogin);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_User[] AUR_GetUserListByRight(string context, string rightName);

        /// <summary>
        /// Although it returns void, the operation is not marked one-way, so the call waits for the
        /// server's reply and a server-side failure still arrives as a fault.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        void AUR_PasswordChange(string context, int userId, string oldPassword, string newPassword);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        AUR_EncryptionResult AUR_EncryptPassword(string context, string password);

        /// <summary>
        /// The host and domain variants take the same application name array and return the same
        /// configuration type; only the selector differs, a host name string here and an int domain
        /// id in the next operation.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByHost(string context, string[] applicationNames, string hostName);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByDomain(string context, string[] applicationNames, int domainId);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ACO_DomainInformation[] ACO_GetDomainList(string context);
    }

    public partial class SAMClient : ClientBase<ISAMService>, ISAMService
    {
        /// <summary>
        /// This constructor takes binding and address from the caller, so no endpoint is read from
        /// the application configuration file; the channel is opened on the first call through
        /// base.Channel.
        /// </summary>
        public SAMClient(Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        public AUR_User AUR_AuthenticateByEID(string context, string encryptedID)
        {
            // If a call fails with a communication error the channel faults and later calls
            // through this instance fail as well, so a faulted client has to be replaced by a new
            // SAMClient.
            return base.Channel.AUR_AuthenticateByEID(context, encryptedID);
        }

        public AUR_User AUR_AuthenticateByPW(string context, int userId, string password)
        {
            return base.Channel.AUR_AuthenticateByPW(context, userId, password);
        }

        public AUR_User AUR_AuthenticateByRFID(string context, string rfid)
        {
            return base.Channel.AUR_AuthenticateByRFID(context, rfid);
        }

        public AUR_User AUR_GetUserById(string context, int userId)
        {
            return base.Channel.AUR_GetUserById(context, userId);
        }

        public AUR_User AUR_GetUserByWinLogin(string context, string winLogin)
        {
            return base.Channel.AUR_GetUserByWinLogin(context, winLogin);
        }

        public AUR_User[] AUR_GetUserListByRight(string context, string rightName)
        {
            return base.Channel.AUR_GetUserListByRight(context, rightName);
        }

        public void AUR_PasswordChange(string context, int userId, string oldPassword, string newPassword)
        {
            base.Channel.AUR_PasswordChange(context, userId, oldPassword, newPassword);
        }

        public AUR_EncryptionResult AUR_EncryptPassword(string context, string password)
        {
            return base.Channel.AUR_EncryptPassword(context, password);
        }

        public ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByHost(string context, string[] applicationNames, string hostName)
        {
            return base.Channel.ACO_LoadApplicationConfigurationsByHost(context, applicationNames, hostName);
        }

        public ACO_ApplicationConfiguration ACO_LoadApplicationConfigurationsByDomain(string context, string[] applicationNames, int domainId)
        {
            return base.Channel.ACO_LoadApplicationConfigurationsByDomain(context, applicationNames, domainId);
        }

        public ACO_DomainInformation[] ACO_GetDomainList(string context)
        {
            return base.Channel.ACO_GetDomainList(context);
        }
    }

    [DataContract]
    public partial class AUR_User
    {
        /// <summary>
        /// Data members have no explicit Name, so the property names are the wire names; a member
        /// the server does not send keeps its default, for example Id stays 0 and Rights stays
        /// null.
        /// </summary>
        [DataMember] public int Id { get; set; }
        [DataMember] public string LastName { get; set; }
        [DataMember] public string FirstName { get; set; }
        [DataMember] public string IfaxLogin { get; set; }
        [DataMember] public string WindowsLogin { get; set; }
        [DataMember] public AUR_Right[] Rights { get; set; }
    }

    [DataContract]
    public partial class AUR_Right
    {
        [DataMember] public string Name { get; set; }
    }

    [DataContract]
    public partial class AUR_EncryptionResult
    {
        [DataMember] public string Salt { get; set; }
        [DataMember] public string SaltedPassword { get; set; }
    }

    [DataContract]
    public partial class ACO_ApplicationConfiguration
    {
        [DataMember] public string LogicalHostName { get; set; }
        /// <summary>
        /// A value the server leaves out arrives as false, so callers cannot tell an absent flag
        /// from a false one.
        /// </summary>
        [DataMember] public bool ErrorDomainMissing { get; set; }
        [DataMember] public ACO_ApplicationParameter[] ParameterList { get; set; }
    }

    [DataContract]
    public partial class ACO_ApplicationParameter
    {
        [DataMember] public string Name { get; set; }
        [DataMember] public string Value { get; set; }
    }

    [DataContract]
    public partial class ACO_DomainInformation
    {
        [DataMember] public int DomainId { get; set; }
        [DataMember] public string DomainName { get; set; }
    }
}
