/*
 * Declares part of a WCF client for the SAM service: the ISAMService operation contracts for
 * serial numbers, companies, actions, processes, ERP order data and part lists, the SAMClient
 * methods that call them, and the data contracts they exchange. Each SAMClient method passes its
 * arguments unchanged to base.Channel and returns what the channel returns, with no caching, retry
 * or error handling of its own. Every operation declares ServiceError as its fault contract, and
 * results come back as the DataContract classes at the end, filled by DataContractSerializer.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ServiceModel;

namespace SAMServices.SAMClient
{
    // Part of the SAM client (service reference "SAMClient") with the operations and data types
    // the IxteNix library calls: serials, companies, actions, processes, order data and part lists.

    public partial interface ISAMService
    {
        /// <summary>
        /// Declaring ServiceError as the fault detail means a service fault reaches the caller as
        /// FaultException&lt;ServiceError&gt; rather than as an untyped fault. Like the other SNR_
        /// operations, this one takes context and host first.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        SerialDO SNR_SerialsReadSingle(string context, string host, string serialNumber);

        /// <summary>
        /// Takes the order number as an int, not a serial number string, and returns an array of
        /// SerialDO.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        SerialDO[] SNR_SerialsReadFromOrder(string context, string host, int orderNumber);

        /// <summary>
        /// Takes only context and host; each returned CompanyDescriptionDO pairs a company Number
        /// with an IfaxServer string.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        CompanyDescriptionDO[] SNR_CompanyCatalogRead(string context, string host);

        /// <summary>
        /// An action is addressed by serial number, ActionType and actionOrder; the same three
        /// values lead the arguments of SNR_ActionCanWrite, SNR_ActionWrite and SNR_ProcessRead.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        DataPoolDO SNR_DataPoolRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder);

        /// <summary>
        /// Takes the same leading arguments as SNR_ActionWrite but no errors, measured values or
        /// configuration parameters, and its result carries ErrCode and ErrMessage.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ActionResultDO SNR_ActionCanWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, string ifaxServer, string actionParam);

        /// <summary>
        /// errors is an int array, and measureValues and configParams are arrays of string
        /// KeyValuePair, which the serializer sends as key/value elements in array order.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ActionResultDO SNR_ActionWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, int[] errors, KeyValuePair<string, string>[] measureValues,
            KeyValuePair<string, string>[] configParams, string ifaxServer, string actionParam);

        /// <summary>
        /// The client does not filter on ActionDO.Deleted, so a caller that wants only live actions
        /// has to check that flag itself.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ActionDO[] SNR_ActionsRead(string context, string host, string serialNumber);

        /// <summary>
        /// Takes ifaxServer and actionParam in addition to the action triple; the returned
        /// ProcessDO holds its Parameters as SerialPropDO name/value entries.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ProcessDO SNR_ProcessRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder, string ifaxServer, string actionParam);

        /// <summary>
        /// The ORD_ERP_ operations take ifaxServer where the SNR_ operations take host.
        /// readFromCache and storeInCache go to the service unchanged, because this client keeps no
        /// cache of its own.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_PositionCharsTransformed ORD_ERP_PositionCharsTransformed(string context, string ifaxServer, int orderNumber, int positionNumber,
            string transformationName, bool readFromCache, bool storeInCache);

        /// <summary>
        /// Takes the same order, position and cache arguments as ORD_ERP_PositionChars, but without
        /// a transformation name.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_PositionMotorData ORD_ERP_PositionMotorData(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache);

        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_PositionChars ORD_ERP_PositionChars(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache);

        /// <summary>
        /// Addresses the whole order without a position number, and the result holds both the
        /// Positions and the header fields.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_Order ORD_ERP_Order(string context, string ifaxServer, int orderNumber, bool readFromCache, bool storeInCache);

        /// <summary>
        /// Unlike the ORD_ERP_ operations, this one takes host rather than ifaxServer, while
        /// keeping the two cache flags.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_Info ORD_GetOrderInfo(string context, string host, int orderNumber, bool readFromCache, bool storeInCache);

        /// <summary>
        /// Keys on an article number string instead of an order and position, and returns the
        /// ORD_Char array directly rather than wrapped in a result class.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        ORD_Char[] ORD_ERP_ArticleMotorData(string context, string host, string articleNumber);

        /// <summary>
        /// The eleven arguments are sent in this order; source is an STL_Source, whose only
        /// declared member is Order.
        /// </summary>
        [OperationContract]
        [FaultContract(typeof(Pridatra.ServiceInterface.ServiceError))]
        STL_PartList STL_GetPartList(string context, string host, STL_Source source, int orderNumber, int positionNumber, string component,
            int level, int viewNumber, string language, string filter, string options);
    }

    public partial class SAMClient
    {
        /// <summary>
        /// Like every method below, this one forwards to base.Channel and catches nothing, so
        /// FaultException&lt;ServiceError&gt; and any communication exception from the channel pass
        /// straight to the caller.
        /// </summary>
        public SerialDO SNR_SerialsReadSingle(string context, string host, string serialNumber)
        {
            return base.Channel.SNR_SerialsReadSingle(context, host, serialNumber);
        }

        public SerialDO[] SNR_SerialsReadFromOrder(string context, string host, int orderNumber)
        {
            return base.Channel.SNR_SerialsReadFromOrder(context, host, orderNumber);
        }

        public CompanyDescriptionDO[] SNR_CompanyCatalogRead(string context, string host)
        {
            return base.Channel.SNR_CompanyCatalogRead(context, host);
        }

        public DataPoolDO SNR_DataPoolRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder)
        {
            return base.Channel.SNR_DataPoolRead(context, host, serialNumber, actionType, actionOrder);
        }

        public ActionResultDO SNR_ActionCanWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, string ifaxServer, string actionParam)
        {
            return base.Channel.SNR_ActionCanWrite(context, host, serialNumber, actionType, actionOrder, actionNumber, companyCode, username, workstation, ifaxServer, actionParam);
        }

        /// <summary>
        /// The three arrays are handed to the channel as given; the client neither copies nor
        /// checks them for null.
        /// </summary>
        public ActionResultDO SNR_ActionWrite(string context, string host, string serialNumber, ActionType actionType, int actionOrder, int actionNumber,
            int companyCode, string username, string workstation, int[] errors, KeyValuePair<string, string>[] measureValues,
            KeyValuePair<string, string>[] configParams, string ifaxServer, string actionParam)
        {
            return base.Channel.SNR_ActionWrite(context, host, serialNumber, actionType, actionOrder, actionNumber, companyCode, username, workstation,
                errors, measureValues, configParams, ifaxServer, actionParam);
        }

        public ActionDO[] SNR_ActionsRead(string context, string host, string serialNumber)
        {
            return base.Channel.SNR_ActionsRead(context, host, serialNumber);
        }

        public ProcessDO SNR_ProcessRead(string context, string host, string serialNumber, ActionType actionType, int actionOrder, string ifaxServer, string actionParam)
        {
            return base.Channel.SNR_ProcessRead(context, host, serialNumber, actionType, actionOrder, ifaxServer, actionParam);
        }

        public ORD_PositionCharsTransformed ORD_ERP_PositionCharsTransformed(string context, string ifaxServer, int orderNumber, int positionNumber,
            string transformationName, bool readFromCache, bool storeInCache)
        {
            return base.Channel.ORD_ERP_PositionCharsTransformed(context, ifaxServer, orderNumber, positionNumber, transformationName, readFromCache, storeInCache);
        }

        public ORD_PositionMotorData ORD_ERP_PositionMotorData(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache)
        {
            return base.Channel.ORD_ERP_PositionMotorData(context, ifaxServer, orderNumber, positionNumber, readFromCache, storeInCache);
        }

        public ORD_PositionChars ORD_ERP_PositionChars(string context, string ifaxServer, int orderNumber, int positionNumber, bool readFromCache, bool storeInCache)
        {
            return base.Channel.ORD_ERP_PositionChars(context, ifaxServer, orderNumber, positionNumber, readFromCache, storeInCache);
        }

        public ORD_Order ORD_ERP_Order(string context, string ifaxServer, int orderNumber, bool readFromCache, bool storeInCache)
        {
            return base.Channel.ORD_ERP_Order(context, ifaxServer, orderNumber, readFromCache, storeInCache);
        }

        public ORD_Info ORD_GetOrderInfo(string context, string host, int orderNumber, bool readFromCache, bool storeInCache)
        {
            return base.Channel.ORD_GetOrderInfo(context, host, orderNumber, readFromCache, storeInCache);
        }

        public ORD_Char[] ORD_ERP_ArticleMotorData(string context, string host, string articleNumber)
        {
            return base.Channel.ORD_ERP_ArticleMotorData(context, host, articleNumber);
        }

        public STL_PartList STL_GetPartList(string context, string host, STL_Source source, int orderNumber, int positionNumber, string component,
            int level, int viewNumber, string language, string filter, string options)
        {
            return base.Channel.STL_GetPartList(context, host, source, orderNumber, positionNumber, component, level, viewNumber, language, filter, options);
        }
    }

    /// <summary>
    /// Only None is declared, so None (value 0) is the only named value a caller can pass.
    /// DataContractSerializer writes enum values by name, so a received value outside the declared
    /// members cannot be read into this type.
    /// </summary>
    public enum ActionType
    {
        None,
    }

    /// <summary>
    /// Order (value 0) is the only declared source for STL_GetPartList.
    /// </summary>
    public enum STL_Source
    {
        Order,
    }

    [DataContract]
    public partial class SerialDO
    {
        /// <summary>
        /// No DataMember in these classes sets Order or IsRequired. Members are therefore written
        /// alphabetically by name, whatever their order in the source, and a member missing from a
        /// message leaves its property at the default: null for strings and arrays, 0 for ints and
        /// false for bools.
        /// </summary>
        [DataMember] public string SerialNumber { get; set; }
        [DataMember] public string Article { get; set; }
        [DataMember] public string Type { get; set; }
        [DataMember] public int OrderNumber { get; set; }
        [DataMember] public int PositionNumber { get; set; }
        [DataMember] public int CP { get; set; }
        [DataMember] public int CM { get; set; }
        /// <summary>
        /// Null rather than empty when the message omits it, so callers that iterate it have to
        /// check for null first.
        /// </summary>
        [DataMember] public SerialPropDO[] Properties { get; set; }
    }

    [DataContract]
    public partial class SerialPropDO
    {
        /// <summary>
        /// SerialPropDO is the name/value pair reused by SerialDO.Properties, DataPoolDO.Values and
        /// ProcessDO.Parameters.
        /// </summary>
        [DataMember] public string Name { get; set; }
        [DataMember] public string Value { get; set; }
    }

    [DataContract]
    public partial class CompanyDescriptionDO
    {
        [DataMember] public int Number { get; set; }
        /// <summary>
        /// A plain string, the same type as the ifaxServer parameter of the ORD_ERP_ operations and
        /// of the action and process operations.
        /// </summary>
        [DataMember] public string IfaxServer { get; set; }
    }

    [DataContract]
    public partial class DataPoolDO
    {
        [DataMember] public SerialPropDO[] Values { get; set; }
    }

    [DataContract]
    public partial class ActionResultDO
    {
        /// <summary>
        /// ErrCode defaults to 0 if the service omits it, so an absent code and a code of 0 cannot
        /// be told apart here.
        /// </summary>
        [DataMember] public int ErrCode { get; set; }
        [DataMember] public string ErrMessage { get; set; }
    }

    [DataContract]
    public partial class ActionDO
    {
        [DataMember] public int ActionNumber { get; set; }
        /// <summary>
        /// Deleted is false when omitted, so an entry is seen as deleted only when the service
        /// sends true.
        /// </summary>
        [DataMember] public bool Deleted { get; set; }
    }

    [DataContract]
    public partial class ProcessDO
    {
        [DataMember] public SerialPropDO[] Parameters { get; set; }
    }

    [DataContract]
    public partial class ORD_Char
    {
        [DataMember] public string N { get; set; }
        [DataMember] public string V { get; set; }
        [DataMember] public string VT { get; set; }
    }

    [DataContract]
    public partial class ORD_PositionChars
    {
        /// <summary>
        /// ORD_PositionChars, ORD_PositionMotorData and ORD_PositionCharsTransformed each hold one
        /// Characteristics array of ORD_Char. They differ only in type name, which
        /// DataContractSerializer uses as the data contract name.
        /// </summary>
        [DataMember] public ORD_Char[] Characteristics { get; set; }
    }

    [DataContract]
    public partial class ORD_PositionMotorData
    {
        [DataMember] public ORD_Char[] Characteristics { get; set; }
    }

    [DataContract]
    public partial class ORD_PositionCharsTransformed
    {
        [DataMember] public ORD_Char[] Characteristics { get; set; }
    }

    [DataContract]
    public partial class ORD_Position
    {
        [DataMember] public string Article { get; set; }
        [DataMember] public string ArticleDescription { get; set; }
    }

    [DataContract]
    public partial class ORD_Order
    {
        /// <summary>
        /// Positions and HeaderFields are separate arrays; each ORD_Position carries only Article
        /// and ArticleDescription.
        /// </summary>
        [DataMember] public ORD_Position[] Positions { get; set; }
        [DataMember] public ORD_Char[] HeaderFields { get; set; }
    }

    [DataContract]
    public partial class ORD_Info
    {
        /// <summary>
        /// CompanyMaster and CompanyHome are plain ints that read as 0 when absent, and
        /// IsArchivedInPAS reads as false when absent.
        /// </summary>
        [DataMember] public int CompanyMaster { get; set; }
        [DataMember] public int CompanyHome { get; set; }
        [DataMember] public bool IsArchivedInPAS { get; set; }
    }

    [DataContract]
    public partial class STL_PartList
    {
        [DataMember] public STL_Part[] Parts { get; set; }
    }

    [DataContract]
    public partial class STL_Part
    {
        [DataMember] public string Article { get; set; }
        [DataMember] public string Description { get; set; }
        /// <summary>
        /// Quantity is an int, so it holds whole counts only.
        /// </summary>
        [DataMember] public int Quantity { get; set; }
    }
}
