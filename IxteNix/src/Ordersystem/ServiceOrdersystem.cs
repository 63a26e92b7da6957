namespace IxteNix.Ordersystem {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ServiceOrdersystemSoap", Namespace="http://emp.example/")]
    public class ServiceOrdersystem : System.Web.Services.Protocols.SoapHttpClientProtocol {
        private System.Threading.SendOrPostCallback ServerGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminReadOrderCacheOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminClearOrderCacheOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminRemoveFromOrderCacheOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminResetStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminReadStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminCloseAllHostConnectionsOperationCompleted;
        
        private System.Threading.SendOrPostCallback AdminRestartWebserviceOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetAcParametersFromOrderNo_2OperationCompleted;
        
        private System.Threading.SendOrPostCallback GetAcParametersFromOrderPositionNo_2OperationCompleted;
        
        private System.Threading.SendOrPostCallback GetAcParametersFromSerialNo_2OperationCompleted;
        
        private System.Threading.SendOrPostCallback GetOrderInfoOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetOrderInfoFromSerialNoOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetIfxOrderFromOrderNoOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetIfxOrderFromSerialNoOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetIfxMotorDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetIfxSchaltplanInfosOperationCompleted;
        
        private System.Threading.SendOrPostCallback WareneingangOperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsGetPlannedOrdersOperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsGetPlannedOrders2OperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsSetPaintingDateOperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsGetInfo2OperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsSetAssemblyDate2OperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsGetPlanEntriesOperationCompleted;
        
        private System.Threading.SendOrPostCallback PpsSetAssemblyDate3OperationCompleted;
        
        private System.Threading.SendOrPostCallback RufTemplatesFuerQuelleOperationCompleted;
        
        private System.Threading.SendOrPostCallback RufNeuOperationCompleted;
        
        private System.Threading.SendOrPostCallback RufQuittierenOperationCompleted;
        
        private System.Threading.SendOrPostCallback RufGetOffeneFuerQuelleOperationCompleted;
        
        private System.Threading.SendOrPostCallback RufGetOffeneFuerSenkeOperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasCompaniesWithoutMonitoringOperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasGetProcessStateOperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasIsProcessFinishedOperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasIsValid_DeviceAction_2OperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasRollbackSystemStopOperationCompleted;
        
        private System.Threading.SendOrPostCallback XXXPasRollbackProcessOperationCompleted;
        
        private System.Threading.SendOrPostCallback XPasAdminReadProcessMonitoringStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback XPasAdminClearProcessMonitoringStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback XPasAdminReadPasStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback XPasAdminClearPasStatisticsOperationCompleted;
        
        private System.Threading.SendOrPostCallback MontageplatzGetWorkplaceDataOperationCompleted;
        
        private System.Threading.SendOrPostCallback MontageplatzSerialNumberReservationOperationCompleted;
        
        private System.Threading.SendOrPostCallback MontageplatzSerialNumberReservation1OperationCompleted;
        
        private System.Threading.SendOrPostCallback MontageplatzGetDataForSerialNumberOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public ServiceOrdersystem() {
            this.Url = global::IxteNix.Properties.Settings.Default.IxteNix_Ordersystem_ServiceOrdersystem;
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public event ServerGetListCompletedEventHandler ServerGetListCompleted;
        
        public event AdminReadOrderCacheCompletedEventHandler AdminReadOrderCacheCompleted;
        
        public event AdminClearOrderCacheCompletedEventHandler AdminClearOrderCacheCompleted;
        
        public event AdminRemoveFromOrderCacheCompletedEventHandler AdminRemoveFromOrderCacheCompleted;
        
        public event AdminResetStatisticsCompletedEventHandler AdminResetStatisticsCompleted;
        
        public event AdminReadStatisticsCompletedEventHandler AdminReadStatisticsCompleted;
        
        public event AdminCloseAllHostConnectionsCompletedEventHandler AdminCloseAllHostConnectionsCompleted;
        
        public event AdminRestartWebserviceCompletedEventHandler AdminRestartWebserviceCompleted;
        
        public event GetAcParametersFromOrderNo_2CompletedEventHandler GetAcParametersFromOrderNo_2Completed;
        
        public event GetAcParametersFromOrderPositionNo_2CompletedEventHandler GetAcParametersFromOrderPositionNo_2Completed;
        
        public event GetAcParametersFromSerialNo_2CompletedEventHandler GetAcParametersFromSerialNo_2Completed;
        
        public event GetOrderInfoCompletedEventHandler GetOrderInfoCompleted;
        
        public event GetOrderInfoFromSerialNoCompletedEventHandler GetOrderInfoFromSerialNoCompleted;
        
        public event GetIfxOrderFromOrderNoCompletedEventHandler GetIfxOrderFromOrderNoCompleted;
        
        public event GetIfxOrderFromSerialNoCompletedEventHandler GetIfxOrderFromSerialNoCompleted;
        
        public event GetIfxMotorDataCompletedEventHandler GetIfxMotorDataCompleted;
        
        public event GetIfxSchaltplanInfosCompletedEventHandler GetIfxSchaltplanInfosCompleted;
        
        public event WareneingangCompletedEventHandler WareneingangCompleted;
        
        public event PpsGetPlannedOrdersCompletedEventHandler PpsGetPlannedOrdersCompleted;
        
        public event PpsGetPlannedOrders2CompletedEventHandler PpsGetPlannedOrders2Completed;
        
        public event PpsSetPaintingDateCompletedEventHandler PpsSetPaintingDateCompleted;
        
        public event PpsGetInfo2CompletedEventHandler PpsGetInfo2Completed;
        
        public event PpsSetAssemblyDate2CompletedEventHandler PpsSetAssemblyDate2Completed;
        
        public event PpsGetPlanEntriesCompletedEventHandler PpsGetPlanEntriesCompleted;
        
        public event PpsSetAssemblyDate3CompletedEventHandler PpsSetAssemblyDate3Completed;
        
        public event RufTemplatesFuerQuelleCompletedEventHandler RufTemplatesFuerQuelleCompleted;
        
        public event RufNeuCompletedEventHandler RufNeuCompleted;
        
        public event RufQuittierenCompletedEventHandler RufQuittierenCompleted;
        
        public event RufGetOffeneFuerQuelleCompletedEventHandler RufGetOffeneFuerQuelleCompleted;
        
        public event RufGetOffeneFuerSenkeCompletedEventHandler RufGetOffeneFuerSenkeCompleted;
        
        public event XXXPasCompaniesWithoutMonitoringCompletedEventHandler XXXPasCompaniesWithoutMonitoringCompleted;
        
        public event XXXPasGetProcessStateCompletedEventHandler XXXPasGetProcessStateCompleted;
        
        public event XXXPasIsProcessFinishedCompletedEventHandler XXXPasIsProcessFinishedCompleted;
        
        public event XXXPasIsValid_DeviceAction_2CompletedEventHandler XXXPasIsValid_DeviceAction_2Completed;
        
        public event XXXPasRollbackSystemStopCompletedEventHandler XXXPasRollbackSystemStopCompleted;
        
        public event XXXPasRollbackProcessCompletedEventHandler XXXPasRollbackProcessCompleted;
        
        public event XPasAdminReadProcessMonitoringStatisticsCompletedEventHandler XPasAdminReadProcessMonitoringStatisticsCompleted;
        
        public event XPasAdminClearProcessMonitoringStatisticsCompletedEventHandler XPasAdminClearProcessMonitoringStatisticsCompleted;
        
        public event XPasAdminReadPasStatisticsCompletedEventHandler XPasAdminReadPasStatisticsCompleted;
        
        public event XPasAdminClearPasStatisticsCompletedEventHandler XPasAdminClearPasStatisticsCompleted;
        
        public event MontageplatzGetWorkplaceDataCompletedEventHandler MontageplatzGetWorkplaceDataCompleted;
        
        public event MontageplatzSerialNumberReservationCompletedEventHandler MontageplatzSerialNumberReservationCompleted;
        
        public event MontageplatzSerialNumberReservation1CompletedEventHandler MontageplatzSerialNumberReservation1Completed;
        
        public event MontageplatzGetDataForSerialNumberCompletedEventHandler MontageplatzGetDataForSerialNumberCompleted;
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/ServerGetList", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public ServerDescription[] ServerGetList() {
            object[] results = this.Invoke("ServerGetList", new object[0]);
            return ((ServerDescription[])(results[0]));
        }
        
        public void ServerGetListAsync() {
            this.ServerGetListAsync(null);
        }
        
        public void ServerGetListAsync(object userState) {
            if ((this.ServerGetListOperationCompleted == null)) {
                this.ServerGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnServerGetListOperationCompleted);
            }
            this.InvokeAsync("ServerGetList", new object[0], this.ServerGetListOperationCompleted, userState);
        }
        
        private void OnServerGetListOperationCompleted(object arg) {
            if ((this.ServerGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ServerGetListCompleted(this, new ServerGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminReadOrderCache", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] AdminReadOrderCache() {
            object[] results = this.Invoke("AdminReadOrderCache", new object[0]);
            return ((string[])(results[0]));
        }
        
        public void AdminReadOrderCacheAsync() {
            this.AdminReadOrderCacheAsync(null);
        }
        
        public void AdminReadOrderCacheAsync(object userState) {
            if ((this.AdminReadOrderCacheOperationCompleted == null)) {
                this.AdminReadOrderCacheOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminReadOrderCacheOperationCompleted);
            }
            this.InvokeAsync("AdminReadOrderCache", new object[0], this.AdminReadOrderCacheOperationCompleted, userState);
        }
        
        private void OnAdminReadOrderCacheOperationCompleted(object arg) {
            if ((this.AdminReadOrderCacheCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminReadOrderCacheCompleted(this, new AdminReadOrderCacheCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminClearOrderCache", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AdminClearOrderCache() {
            this.Invoke("AdminClearOrderCache", new object[0]);
        }
        
        public void AdminClearOrderCacheAsync() {
            this.AdminClearOrderCacheAsync(null);
        }
        
        public void AdminClearOrderCacheAsync(object userState) {
            if ((this.AdminClearOrderCacheOperationCompleted == null)) {
                this.AdminClearOrderCacheOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminClearOrderCacheOperationCompleted);
            }
            this.InvokeAsync("AdminClearOrderCache", new object[0], this.AdminClearOrderCacheOperationCompleted, userState);
        }
        
        private void OnAdminClearOrderCacheOperationCompleted(object arg) {
            if ((this.AdminClearOrderCacheCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminClearOrderCacheCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminRemoveFromOrderCache", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AdminRemoveFromOrderCache(string item) {
            this.Invoke("AdminRemoveFromOrderCache", new object[] {
                        item});
        }
        
        public void AdminRemoveFromOrderCacheAsync(string item) {
            this.AdminRemoveFromOrderCacheAsync(item, null);
        }
        
        public void AdminRemoveFromOrderCacheAsync(string item, object userState) {
            if ((this.AdminRemoveFromOrderCacheOperationCompleted == null)) {
                this.AdminRemoveFromOrderCacheOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminRemoveFromOrderCacheOperationCompleted);
            }
            this.InvokeAsync("AdminRemoveFromOrderCache", new object[] {
                        item}, this.AdminRemoveFromOrderCacheOperationCompleted, userState);
        }
        
        private void OnAdminRemoveFromOrderCacheOperationCompleted(object arg) {
            if ((this.AdminRemoveFromOrderCacheCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminRemoveFromOrderCacheCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminResetStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AdminResetStatistics() {
            this.Invoke("AdminResetStatistics", new object[0]);
        }
        
        public void AdminResetStatisticsAsync() {
            this.AdminResetStatisticsAsync(null);
        }
        
        public void AdminResetStatisticsAsync(object userState) {
            if ((this.AdminResetStatisticsOperationCompleted == null)) {
                this.AdminResetStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminResetStatisticsOperationCompleted);
            }
            this.InvokeAsync("AdminResetStatistics", new object[0], this.AdminResetStatisticsOperationCompleted, userState);
        }
        
        private void OnAdminResetStatisticsOperationCompleted(object arg) {
            if ((this.AdminResetStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminResetStatisticsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminReadStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] AdminReadStatistics() {
            object[] results = this.Invoke("AdminReadStatistics", new object[0]);
            return ((string[])(results[0]));
        }
        
        public void AdminReadStatisticsAsync() {
            this.AdminReadStatisticsAsync(null);
        }
        
        public void AdminReadStatisticsAsync(object userState) {
            if ((this.AdminReadStatisticsOperationCompleted == null)) {
                this.AdminReadStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminReadStatisticsOperationCompleted);
            }
            this.InvokeAsync("AdminReadStatistics", new object[0], this.AdminReadStatisticsOperationCompleted, userState);
        }
        
        private void OnAdminReadStatisticsOperationCompleted(object arg) {
            if ((this.AdminReadStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminReadStatisticsCompleted(this, new AdminReadStatisticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminCloseAllHostConnections", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AdminCloseAllHostConnections() {
            this.Invoke("AdminCloseAllHostConnections", new object[0]);
        }
        
        public void AdminCloseAllHostConnectionsAsync() {
            this.AdminCloseAllHostConnectionsAsync(null);
        }
        
        public void AdminCloseAllHostConnectionsAsync(object userState) {
            if ((this.AdminCloseAllHostConnectionsOperationCompleted == null)) {
                this.AdminCloseAllHostConnectionsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminCloseAllHostConnectionsOperationCompleted);
            }
            this.InvokeAsync("AdminCloseAllHostConnections", new object[0], this.AdminCloseAllHostConnectionsOperationCompleted, userState);
        }
        
        private void OnAdminCloseAllHostConnectionsOperationCompleted(object arg) {
            if ((this.AdminCloseAllHostConnectionsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminCloseAllHostConnectionsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/AdminRestartWebservice", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AdminRestartWebservice() {
            this.Invoke("AdminRestartWebservice", new object[0]);
        }
        
        public void AdminRestartWebserviceAsync() {
            this.AdminRestartWebserviceAsync(null);
        }
        
        public void AdminRestartWebserviceAsync(object userState) {
            if ((this.AdminRestartWebserviceOperationCompleted == null)) {
                this.AdminRestartWebserviceOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAdminRestartWebserviceOperationCompleted);
            }
            this.InvokeAsync("AdminRestartWebservice", new object[0], this.AdminRestartWebserviceOperationCompleted, userState);
        }
        
        private void OnAdminRestartWebserviceOperationCompleted(object arg) {
            if ((this.AdminRestartWebserviceCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AdminRestartWebserviceCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetAcParametersFromOrderNo_2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public AcParameterList GetAcParametersFromOrderNo_2(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("GetAcParametersFromOrderNo_2", new object[] {
                        orderNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache});
            return ((AcParameterList)(results[0]));
        }
        
        public void GetAcParametersFromOrderNo_2Async(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            this.GetAcParametersFromOrderNo_2Async(orderNumber, ifaxhost, source, readFromCache, storeInCache, null);
        }
        
        public void GetAcParametersFromOrderNo_2Async(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache, object userState) {
            if ((this.GetAcParametersFromOrderNo_2OperationCompleted == null)) {
                this.GetAcParametersFromOrderNo_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetAcParametersFromOrderNo_2OperationCompleted);
            }
            this.InvokeAsync("GetAcParametersFromOrderNo_2", new object[] {
                        orderNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache}, this.GetAcParametersFromOrderNo_2OperationCompleted, userState);
        }
        
        private void OnGetAcParametersFromOrderNo_2OperationCompleted(object arg) {
            if ((this.GetAcParametersFromOrderNo_2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetAcParametersFromOrderNo_2Completed(this, new GetAcParametersFromOrderNo_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetAcParametersFromOrderPositionNo_2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public AcParameterList GetAcParametersFromOrderPositionNo_2(int orderNumber, int positionNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("GetAcParametersFromOrderPositionNo_2", new object[] {
                        orderNumber,
                        positionNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache});
            return ((AcParameterList)(results[0]));
        }
        
        public void GetAcParametersFromOrderPositionNo_2Async(int orderNumber, int positionNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            this.GetAcParametersFromOrderPositionNo_2Async(orderNumber, positionNumber, ifaxhost, source, readFromCache, storeInCache, null);
        }
        
        public void GetAcParametersFromOrderPositionNo_2Async(int orderNumber, int positionNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache, object userState) {
            if ((this.GetAcParametersFromOrderPositionNo_2OperationCompleted == null)) {
                this.GetAcParametersFromOrderPositionNo_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetAcParametersFromOrderPositionNo_2OperationCompleted);
            }
            this.InvokeAsync("GetAcParametersFromOrderPositionNo_2", new object[] {
                        orderNumber,
                        positionNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache}, this.GetAcParametersFromOrderPositionNo_2OperationCompleted, userState);
        }
        
        private void OnGetAcParametersFromOrderPositionNo_2OperationCompleted(object arg) {
            if ((this.GetAcParametersFromOrderPositionNo_2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetAcParametersFromOrderPositionNo_2Completed(this, new GetAcParametersFromOrderPositionNo_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetAcParametersFromSerialNo_2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public AcParameterList GetAcParametersFromSerialNo_2(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("GetAcParametersFromSerialNo_2", new object[] {
                        serialNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache});
            return ((AcParameterList)(results[0]));
        }
        
        public void GetAcParametersFromSerialNo_2Async(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            this.GetAcParametersFromSerialNo_2Async(serialNumber, ifaxhost, source, readFromCache, storeInCache, null);
        }
        
        public void GetAcParametersFromSerialNo_2Async(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache, object userState) {
            if ((this.GetAcParametersFromSerialNo_2OperationCompleted == null)) {
                this.GetAcParametersFromSerialNo_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetAcParametersFromSerialNo_2OperationCompleted);
            }
            this.InvokeAsync("GetAcParametersFromSerialNo_2", new object[] {
                        serialNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache}, this.GetAcParametersFromSerialNo_2OperationCompleted, userState);
        }
        
        private void OnGetAcParametersFromSerialNo_2OperationCompleted(object arg) {
            if ((this.GetAcParametersFromSerialNo_2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetAcParametersFromSerialNo_2Completed(this, new GetAcParametersFromSerialNo_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetOrderInfo", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public OrderInfo GetOrderInfo(string ifaxHost, int orderNumber) {
            object[] results = this.Invoke("GetOrderInfo", new object[] {
                        ifaxHost,
                        orderNumber});
            return ((OrderInfo)(results[0]));
        }
        
        public void GetOrderInfoAsync(string ifaxHost, int orderNumber) {
            this.GetOrderInfoAsync(ifaxHost, orderNumber, null);
        }
        
        public void GetOrderInfoAsync(string ifaxHost, int orderNumber, object userState) {
            if ((this.GetOrderInfoOperationCompleted == null)) {
                this.GetOrderInfoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetOrderInfoOperationCompleted);
            }
            this.InvokeAsync("GetOrderInfo", new object[] {
                        ifaxHost,
                        orderNumber}, this.GetOrderInfoOperationCompleted, userState);
        }
        
        private void OnGetOrderInfoOperationCompleted(object arg) {
            if ((this.GetOrderInfoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetOrderInfoCompleted(this, new GetOrderInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetOrderInfoFromSerialNo", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public OrderInfo GetOrderInfoFromSerialNo(string ifaxHost, string serialNumber) {
            object[] results = this.Invoke("GetOrderInfoFromSerialNo", new object[] {
                        ifaxHost,
                        serialNumber});
            return ((OrderInfo)(results[0]));
        }
        
        public void GetOrderInfoFromSerialNoAsync(string ifaxHost, string serialNumber) {
            this.GetOrderInfoFromSerialNoAsync(ifaxHost, serialNumber, null);
        }
        
        public void GetOrderInfoFromSerialNoAsync(string ifaxHost, string serialNumber, object userState) {
            if ((this.GetOrderInfoFromSerialNoOperationCompleted == null)) {
                this.GetOrderInfoFromSerialNoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetOrderInfoFromSerialNoOperationCompleted);
            }
            this.InvokeAsync("GetOrderInfoFromSerialNo", new object[] {
                        ifaxHost,
                        serialNumber}, this.GetOrderInfoFromSerialNoOperationCompleted, userState);
        }
        
        private void OnGetOrderInfoFromSerialNoOperationCompleted(object arg) {
            if ((this.GetOrderInfoFromSerialNoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetOrderInfoFromSerialNoCompleted(this, new GetOrderInfoFromSerialNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetIfxOrderFromOrderNo", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public IfxOrder GetIfxOrderFromOrderNo(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("GetIfxOrderFromOrderNo", new object[] {
                        orderNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache});
            return ((IfxOrder)(results[0]));
        }
        
        public void GetIfxOrderFromOrderNoAsync(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            this.GetIfxOrderFromOrderNoAsync(orderNumber, ifaxhost, source, readFromCache, storeInCache, null);
        }
        
        public void GetIfxOrderFromOrderNoAsync(int orderNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache, object userState) {
            if ((this.GetIfxOrderFromOrderNoOperationCompleted == null)) {
                this.GetIfxOrderFromOrderNoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetIfxOrderFromOrderNoOperationCompleted);
            }
            this.InvokeAsync("GetIfxOrderFromOrderNo", new object[] {
                        orderNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache}, this.GetIfxOrderFromOrderNoOperationCompleted, userState);
        }
        
        private void OnGetIfxOrderFromOrderNoOperationCompleted(object arg) {
            if ((this.GetIfxOrderFromOrderNoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetIfxOrderFromOrderNoCompleted(this, new GetIfxOrderFromOrderNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetIfxOrderFromSerialNo", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public IfxOrder GetIfxOrderFromSerialNo(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("GetIfxOrderFromSerialNo", new object[] {
                        serialNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache});
            return ((IfxOrder)(results[0]));
        }
        
        public void GetIfxOrderFromSerialNoAsync(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache) {
            this.GetIfxOrderFromSerialNoAsync(serialNumber, ifaxhost, source, readFromCache, storeInCache, null);
        }
        
        public void GetIfxOrderFromSerialNoAsync(string serialNumber, string ifaxhost, OrderSource source, bool readFromCache, bool storeInCache, object userState) {
            if ((this.GetIfxOrderFromSerialNoOperationCompleted == null)) {
                this.GetIfxOrderFromSerialNoOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetIfxOrderFromSerialNoOperationCompleted);
            }
            this.InvokeAsync("GetIfxOrderFromSerialNo", new object[] {
                        serialNumber,
                        ifaxhost,
                        source,
                        readFromCache,
                        storeInCache}, this.GetIfxOrderFromSerialNoOperationCompleted, userState);
        }
        
        private void OnGetIfxOrderFromSerialNoOperationCompleted(object arg) {
            if ((this.GetIfxOrderFromSerialNoCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetIfxOrderFromSerialNoCompleted(this, new GetIfxOrderFromSerialNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetIfxMotorData", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public IfxMerkmal[] GetIfxMotorData(string zNumber, string ifaxHost) {
            object[] results = this.Invoke("GetIfxMotorData", new object[] {
                        zNumber,
                        ifaxHost});
            return ((IfxMerkmal[])(results[0]));
        }
        
        public void GetIfxMotorDataAsync(string zNumber, string ifaxHost) {
            this.GetIfxMotorDataAsync(zNumber, ifaxHost, null);
        }
        
        public void GetIfxMotorDataAsync(string zNumber, string ifaxHost, object userState) {
            if ((this.GetIfxMotorDataOperationCompleted == null)) {
                this.GetIfxMotorDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetIfxMotorDataOperationCompleted);
            }
            this.InvokeAsync("GetIfxMotorData", new object[] {
                        zNumber,
                        ifaxHost}, this.GetIfxMotorDataOperationCompleted, userState);
        }
        
        private void OnGetIfxMotorDataOperationCompleted(object arg) {
            if ((this.GetIfxMotorDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetIfxMotorDataCompleted(this, new GetIfxMotorDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/GetIfxSchaltplanInfos", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public IfxMerkmal[] GetIfxSchaltplanInfos(int orderNumber, int positionNumber, string ifaxHost) {
            object[] results = this.Invoke("GetIfxSchaltplanInfos", new object[] {
                        orderNumber,
                        positionNumber,
                        ifaxHost});
            return ((IfxMerkmal[])(results[0]));
        }
        
        public void GetIfxSchaltplanInfosAsync(int orderNumber, int positionNumber, string ifaxHost) {
            this.GetIfxSchaltplanInfosAsync(orderNumber, positionNumber, ifaxHost, null);
        }
        
        public void GetIfxSchaltplanInfosAsync(int orderNumber, int positionNumber, string ifaxHost, object userState) {
            if ((this.GetIfxSchaltplanInfosOperationCompleted == null)) {
                this.GetIfxSchaltplanInfosOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetIfxSchaltplanInfosOperationCompleted);
            }
            this.InvokeAsync("GetIfxSchaltplanInfos", new object[] {
                        orderNumber,
                        positionNumber,
                        ifaxHost}, this.GetIfxSchaltplanInfosOperationCompleted, userState);
        }
        
        private void OnGetIfxSchaltplanInfosOperationCompleted(object arg) {
            if ((this.GetIfxSchaltplanInfosCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetIfxSchaltplanInfosCompleted(this, new GetIfxSchaltplanInfosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/Wareneingang", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public WareneingangData Wareneingang(string ifaxHost, int wareneingangsNr) {
            object[] results = this.Invoke("Wareneingang", new object[] {
                        ifaxHost,
                        wareneingangsNr});
            return ((WareneingangData)(results[0]));
        }
        
        public void WareneingangAsync(string ifaxHost, int wareneingangsNr) {
            this.WareneingangAsync(ifaxHost, wareneingangsNr, null);
        }
        
        public void WareneingangAsync(string ifaxHost, int wareneingangsNr, object userState) {
            if ((this.WareneingangOperationCompleted == null)) {
                this.WareneingangOperationCompleted = new System.Threading.SendOrPostCallback(this.OnWareneingangOperationCompleted);
            }
            this.InvokeAsync("Wareneingang", new object[] {
                        ifaxHost,
                        wareneingangsNr}, this.WareneingangOperationCompleted, userState);
        }
        
        private void OnWareneingangOperationCompleted(object arg) {
            if ((this.WareneingangCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.WareneingangCompleted(this, new WareneingangCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsGetPlannedOrders", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int[] PpsGetPlannedOrders(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType) {
            object[] results = this.Invoke("PpsGetPlannedOrders", new object[] {
                        ifaxHost,
                        date,
                        useLineNumber,
                        lineNumber,
                        useGroup,
                        groupStart,
                        groupArea,
                        positionType});
            return ((int[])(results[0]));
        }
        
        public void PpsGetPlannedOrdersAsync(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType) {
            this.PpsGetPlannedOrdersAsync(ifaxHost, date, useLineNumber, lineNumber, useGroup, groupStart, groupArea, positionType, null);
        }
        
        public void PpsGetPlannedOrdersAsync(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType, object userState) {
            if ((this.PpsGetPlannedOrdersOperationCompleted == null)) {
                this.PpsGetPlannedOrdersOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsGetPlannedOrdersOperationCompleted);
            }
            this.InvokeAsync("PpsGetPlannedOrders", new object[] {
                        ifaxHost,
                        date,
                        useLineNumber,
                        lineNumber,
                        useGroup,
                        groupStart,
                        groupArea,
                        positionType}, this.PpsGetPlannedOrdersOperationCompleted, userState);
        }
        
        private void OnPpsGetPlannedOrdersOperationCompleted(object arg) {
            if ((this.PpsGetPlannedOrdersCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsGetPlannedOrdersCompleted(this, new PpsGetPlannedOrdersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsGetPlannedOrders2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PpsPlannedOrder[] PpsGetPlannedOrders2(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType) {
            object[] results = this.Invoke("PpsGetPlannedOrders2", new object[] {
                        ifaxHost,
                        date,
                        useLineNumber,
                        lineNumber,
                        useGroup,
                        groupStart,
                        groupArea,
                        positionType});
            return ((PpsPlannedOrder[])(results[0]));
        }
        
        public void PpsGetPlannedOrders2Async(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType) {
            this.PpsGetPlannedOrders2Async(ifaxHost, date, useLineNumber, lineNumber, useGroup, groupStart, groupArea, positionType, null);
        }
        
        public void PpsGetPlannedOrders2Async(string ifaxHost, System.DateTime date, bool useLineNumber, int lineNumber, bool useGroup, int groupStart, int groupArea, PpsMainSubPosition positionType, object userState) {
            if ((this.PpsGetPlannedOrders2OperationCompleted == null)) {
                this.PpsGetPlannedOrders2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsGetPlannedOrders2OperationCompleted);
            }
            this.InvokeAsync("PpsGetPlannedOrders2", new object[] {
                        ifaxHost,
                        date,
                        useLineNumber,
                        lineNumber,
                        useGroup,
                        groupStart,
                        groupArea,
                        positionType}, this.PpsGetPlannedOrders2OperationCompleted, userState);
        }
        
        private void OnPpsGetPlannedOrders2OperationCompleted(object arg) {
            if ((this.PpsGetPlannedOrders2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsGetPlannedOrders2Completed(this, new PpsGetPlannedOrders2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsSetPaintingDate", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void PpsSetPaintingDate(string ifaxHost, int orderNumber, string username) {
            this.Invoke("PpsSetPaintingDate", new object[] {
                        ifaxHost,
                        orderNumber,
                        username});
        }
        
        public void PpsSetPaintingDateAsync(string ifaxHost, int orderNumber, string username) {
            this.PpsSetPaintingDateAsync(ifaxHost, orderNumber, username, null);
        }
        
        public void PpsSetPaintingDateAsync(string ifaxHost, int orderNumber, string username, object userState) {
            if ((this.PpsSetPaintingDateOperationCompleted == null)) {
                this.PpsSetPaintingDateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsSetPaintingDateOperationCompleted);
            }
            this.InvokeAsync("PpsSetPaintingDate", new object[] {
                        ifaxHost,
                        orderNumber,
                        username}, this.PpsSetPaintingDateOperationCompleted, userState);
        }
        
        private void OnPpsSetPaintingDateOperationCompleted(object arg) {
            if ((this.PpsSetPaintingDateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsSetPaintingDateCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsGetInfo2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PpsInfo[] PpsGetInfo2(string ifaxHost, int orderNumber, bool readFromCache, bool storeInCache) {
            object[] results = this.Invoke("PpsGetInfo2", new object[] {
                        ifaxHost,
                        orderNumber,
                        readFromCache,
                        storeInCache});
            return ((PpsInfo[])(results[0]));
        }
        
        public void PpsGetInfo2Async(string ifaxHost, int orderNumber, bool readFromCache, bool storeInCache) {
            this.PpsGetInfo2Async(ifaxHost, orderNumber, readFromCache, storeInCache, null);
        }
        
        public void PpsGetInfo2Async(string ifaxHost, int orderNumber, bool readFromCache, bool storeInCache, object userState) {
            if ((this.PpsGetInfo2OperationCompleted == null)) {
                this.PpsGetInfo2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsGetInfo2OperationCompleted);
            }
            this.InvokeAsync("PpsGetInfo2", new object[] {
                        ifaxHost,
                        orderNumber,
                        readFromCache,
                        storeInCache}, this.PpsGetInfo2OperationCompleted, userState);
        }
        
        private void OnPpsGetInfo2OperationCompleted(object arg) {
            if ((this.PpsGetInfo2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsGetInfo2Completed(this, new PpsGetInfo2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsSetAssemblyDate2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void PpsSetAssemblyDate2(string ifaxHost, int orderNumber, int positionNumber, PpsMainSubPosition positionType, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username) {
            this.Invoke("PpsSetAssemblyDate2", new object[] {
                        ifaxHost,
                        orderNumber,
                        positionNumber,
                        positionType,
                        quantity,
                        companyCode,
                        changeHeaderComment,
                        headerComment,
                        changePositionComment,
                        positionComment,
                        username});
        }
        
        public void PpsSetAssemblyDate2Async(string ifaxHost, int orderNumber, int positionNumber, PpsMainSubPosition positionType, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username) {
            this.PpsSetAssemblyDate2Async(ifaxHost, orderNumber, positionNumber, positionType, quantity, companyCode, changeHeaderComment, headerComment, changePositionComment, positionComment, username, null);
        }
        
        public void PpsSetAssemblyDate2Async(string ifaxHost, int orderNumber, int positionNumber, PpsMainSubPosition positionType, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username, object userState) {
            if ((this.PpsSetAssemblyDate2OperationCompleted == null)) {
                this.PpsSetAssemblyDate2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsSetAssemblyDate2OperationCompleted);
            }
            this.InvokeAsync("PpsSetAssemblyDate2", new object[] {
                        ifaxHost,
                        orderNumber,
                        positionNumber,
                        positionType,
                        quantity,
                        companyCode,
                        changeHeaderComment,
                        headerComment,
                        changePositionComment,
                        positionComment,
                        username}, this.PpsSetAssemblyDate2OperationCompleted, userState);
        }
        
        private void OnPpsSetAssemblyDate2OperationCompleted(object arg) {
            if ((this.PpsSetAssemblyDate2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsSetAssemblyDate2Completed(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsGetPlanEntries", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PpsPlanEntry[] PpsGetPlanEntries(string ifaxHost, System.DateTime planDatum, int bandNr, int warengruppeVon, int warengruppeBis, string baugruppe, bool nurOffene) {
            object[] results = this.Invoke("PpsGetPlanEntries", new object[] {
                        ifaxHost,
                        planDatum,
                        bandNr,
                        warengruppeVon,
                        warengruppeBis,
                        baugruppe,
                        nurOffene});
            return ((PpsPlanEntry[])(results[0]));
        }
        
        public void PpsGetPlanEntriesAsync(string ifaxHost, System.DateTime planDatum, int bandNr, int warengruppeVon, int warengruppeBis, string baugruppe, bool nurOffene) {
            this.PpsGetPlanEntriesAsync(ifaxHost, planDatum, bandNr, warengruppeVon, warengruppeBis, baugruppe, nurOffene, null);
        }
        
        public void PpsGetPlanEntriesAsync(string ifaxHost, System.DateTime planDatum, int bandNr, int warengruppeVon, int warengruppeBis, string baugruppe, bool nurOffene, object userState) {
            if ((this.PpsGetPlanEntriesOperationCompleted == null)) {
                this.PpsGetPlanEntriesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsGetPlanEntriesOperationCompleted);
            }
            this.InvokeAsync("PpsGetPlanEntries", new object[] {
                        ifaxHost,
                        planDatum,
                        bandNr,
                        warengruppeVon,
                        warengruppeBis,
                        baugruppe,
                        nurOffene}, this.PpsGetPlanEntriesOperationCompleted, userState);
        }
        
        private void OnPpsGetPlanEntriesOperationCompleted(object arg) {
            if ((this.PpsGetPlanEntriesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsGetPlanEntriesCompleted(this, new PpsGetPlanEntriesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/PpsSetAssemblyDate3", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void PpsSetAssemblyDate3(string ifaxHost, int orderNumber, int positionNumber, string component, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username) {
            this.Invoke("PpsSetAssemblyDate3", new object[] {
                        ifaxHost,
                        orderNumber,
                        positionNumber,
                        component,
                        quantity,
                        companyCode,
                        changeHeaderComment,
                        headerComment,
                        changePositionComment,
                        positionComment,
                        username});
        }
        
        public void PpsSetAssemblyDate3Async(string ifaxHost, int orderNumber, int positionNumber, string component, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username) {
            this.PpsSetAssemblyDate3Async(ifaxHost, orderNumber, positionNumber, component, quantity, companyCode, changeHeaderComment, headerComment, changePositionComment, positionComment, username, null);
        }
        
        public void PpsSetAssemblyDate3Async(string ifaxHost, int orderNumber, int positionNumber, string component, int quantity, int companyCode, bool changeHeaderComment, string headerComment, bool changePositionComment, string positionComment, string username, object userState) {
            if ((this.PpsSetAssemblyDate3OperationCompleted == null)) {
                this.PpsSetAssemblyDate3OperationCompleted = new System.Threading.SendOrPostCallback(this.OnPpsSetAssemblyDate3OperationCompleted);
            }
            this.InvokeAsync("PpsSetAssemblyDate3", new object[] {
                        ifaxHost,
                        orderNumber,
                        positionNumber,
                        component,
                        quantity,
                        companyCode,
                        changeHeaderComment,
                        headerComment,
                        changePositionComment,
                        positionComment,
                        username}, this.PpsSetAssemblyDate3OperationCompleted, userState);
        }
        
        private void OnPpsSetAssemblyDate3OperationCompleted(object arg) {
            if ((this.PpsSetAssemblyDate3Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.PpsSetAssemblyDate3Completed(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/RufTemplatesFuerQuelle", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RufTemplate[] RufTemplatesFuerQuelle(string quelle) {
            object[] results = this.Invoke("RufTemplatesFuerQuelle", new object[] {
                        quelle});
            return ((RufTemplate[])(results[0]));
        }
        
        public void RufTemplatesFuerQuelleAsync(string quelle) {
            this.RufTemplatesFuerQuelleAsync(quelle, null);
        }
        
        public void RufTemplatesFuerQuelleAsync(string quelle, object userState) {
            if ((this.RufTemplatesFuerQuelleOperationCompleted == null)) {
                this.RufTemplatesFuerQuelleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRufTemplatesFuerQuelleOperationCompleted);
            }
            this.InvokeAsync("RufTemplatesFuerQuelle", new object[] {
                        quelle}, this.RufTemplatesFuerQuelleOperationCompleted, userState);
        }
        
        private void OnRufTemplatesFuerQuelleOperationCompleted(object arg) {
            if ((this.RufTemplatesFuerQuelleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RufTemplatesFuerQuelleCompleted(this, new RufTemplatesFuerQuelleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/RufNeu", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void RufNeu(string quelle, int senkeId, string msgText, string user, int maxDuration) {
            this.Invoke("RufNeu", new object[] {
                        quelle,
                        senkeId,
                        msgText,
                        user,
                        maxDuration});
        }
        
        public void RufNeuAsync(string quelle, int senkeId, string msgText, string user, int maxDuration) {
            this.RufNeuAsync(quelle, senkeId, msgText, user, maxDuration, null);
        }
        
        public void RufNeuAsync(string quelle, int senkeId, string msgText, string user, int maxDuration, object userState) {
            if ((this.RufNeuOperationCompleted == null)) {
                this.RufNeuOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRufNeuOperationCompleted);
            }
            this.InvokeAsync("RufNeu", new object[] {
                        quelle,
                        senkeId,
                        msgText,
                        user,
                        maxDuration}, this.RufNeuOperationCompleted, userState);
        }
        
        private void OnRufNeuOperationCompleted(object arg) {
            if ((this.RufNeuCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RufNeuCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/RufQuittieren", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void RufQuittieren(int id, string user) {
            this.Invoke("RufQuittieren", new object[] {
                        id,
                        user});
        }
        
        public void RufQuittierenAsync(int id, string user) {
            this.RufQuittierenAsync(id, user, null);
        }
        
        public void RufQuittierenAsync(int id, string user, object userState) {
            if ((this.RufQuittierenOperationCompleted == null)) {
                this.RufQuittierenOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRufQuittierenOperationCompleted);
            }
            this.InvokeAsync("RufQuittieren", new object[] {
                        id,
                        user}, this.RufQuittierenOperationCompleted, userState);
        }
        
        private void OnRufQuittierenOperationCompleted(object arg) {
            if ((this.RufQuittierenCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RufQuittierenCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/RufGetOffeneFuerQuelle", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RufListe RufGetOffeneFuerQuelle(string quelle) {
            object[] results = this.Invoke("RufGetOffeneFuerQuelle", new object[] {
                        quelle});
            return ((RufListe)(results[0]));
        }
        
        public void RufGetOffeneFuerQuelleAsync(string quelle) {
            this.RufGetOffeneFuerQuelleAsync(quelle, null);
        }
        
        public void RufGetOffeneFuerQuelleAsync(string quelle, object userState) {
            if ((this.RufGetOffeneFuerQuelleOperationCompleted == null)) {
                this.RufGetOffeneFuerQuelleOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRufGetOffeneFuerQuelleOperationCompleted);
            }
            this.InvokeAsync("RufGetOffeneFuerQuelle", new object[] {
                        quelle}, this.RufGetOffeneFuerQuelleOperationCompleted, userState);
        }
        
        private void OnRufGetOffeneFuerQuelleOperationCompleted(object arg) {
            if ((this.RufGetOffeneFuerQuelleCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RufGetOffeneFuerQuelleCompleted(this, new RufGetOffeneFuerQuelleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/RufGetOffeneFuerSenke", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public RufListe RufGetOffeneFuerSenke(int senkeId) {
            object[] results = this.Invoke("RufGetOffeneFuerSenke", new object[] {
                        senkeId});
            return ((RufListe)(results[0]));
        }
        
        public void RufGetOffeneFuerSenkeAsync(int senkeId) {
            this.RufGetOffeneFuerSenkeAsync(senkeId, null);
        }
        
        public void RufGetOffeneFuerSenkeAsync(int senkeId, object userState) {
            if ((this.RufGetOffeneFuerSenkeOperationCompleted == null)) {
                this.RufGetOffeneFuerSenkeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRufGetOffeneFuerSenkeOperationCompleted);
            }
            this.InvokeAsync("RufGetOffeneFuerSenke", new object[] {
                        senkeId}, this.RufGetOffeneFuerSenkeOperationCompleted, userState);
        }
        
        private void OnRufGetOffeneFuerSenkeOperationCompleted(object arg) {
            if ((this.RufGetOffeneFuerSenkeCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RufGetOffeneFuerSenkeCompleted(this, new RufGetOffeneFuerSenkeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasCompaniesWithoutMonitoring", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int[] XXXPasCompaniesWithoutMonitoring() {
            object[] results = this.Invoke("XXXPasCompaniesWithoutMonitoring", new object[0]);
            return ((int[])(results[0]));
        }
        
        public void XXXPasCompaniesWithoutMonitoringAsync() {
            this.XXXPasCompaniesWithoutMonitoringAsync(null);
        }
        
        public void XXXPasCompaniesWithoutMonitoringAsync(object userState) {
            if ((this.XXXPasCompaniesWithoutMonitoringOperationCompleted == null)) {
                this.XXXPasCompaniesWithoutMonitoringOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasCompaniesWithoutMonitoringOperationCompleted);
            }
            this.InvokeAsync("XXXPasCompaniesWithoutMonitoring", new object[0], this.XXXPasCompaniesWithoutMonitoringOperationCompleted, userState);
        }
        
        private void OnXXXPasCompaniesWithoutMonitoringOperationCompleted(object arg) {
            if ((this.XXXPasCompaniesWithoutMonitoringCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasCompaniesWithoutMonitoringCompleted(this, new XXXPasCompaniesWithoutMonitoringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasGetProcessState", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PMProcessState XXXPasGetProcessState(string pasServer, string serialNumber, ActionType actionType, int actionOrder, string ifaxHost, int companyCode) {
            object[] results = this.Invoke("XXXPasGetProcessState", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        companyCode});
            return ((PMProcessState)(results[0]));
        }
        
        public void XXXPasGetProcessStateAsync(string pasServer, string serialNumber, ActionType actionType, int actionOrder, string ifaxHost, int companyCode) {
            this.XXXPasGetProcessStateAsync(pasServer, serialNumber, actionType, actionOrder, ifaxHost, companyCode, null);
        }
        
        public void XXXPasGetProcessStateAsync(string pasServer, string serialNumber, ActionType actionType, int actionOrder, string ifaxHost, int companyCode, object userState) {
            if ((this.XXXPasGetProcessStateOperationCompleted == null)) {
                this.XXXPasGetProcessStateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasGetProcessStateOperationCompleted);
            }
            this.InvokeAsync("XXXPasGetProcessState", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        companyCode}, this.XXXPasGetProcessStateOperationCompleted, userState);
        }
        
        private void OnXXXPasGetProcessStateOperationCompleted(object arg) {
            if ((this.XXXPasGetProcessStateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasGetProcessStateCompleted(this, new XXXPasGetProcessStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasIsProcessFinished", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public PMProcessFinishedState XXXPasIsProcessFinished(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, int companyCode) {
            object[] results = this.Invoke("XXXPasIsProcessFinished", new object[] {
                        pasServer,
                        serialNumbers,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        companyCode});
            return ((PMProcessFinishedState)(results[0]));
        }
        
        public void XXXPasIsProcessFinishedAsync(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, int companyCode) {
            this.XXXPasIsProcessFinishedAsync(pasServer, serialNumbers, actionType, actionOrder, ifaxHost, companyCode, null);
        }
        
        public void XXXPasIsProcessFinishedAsync(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, int companyCode, object userState) {
            if ((this.XXXPasIsProcessFinishedOperationCompleted == null)) {
                this.XXXPasIsProcessFinishedOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasIsProcessFinishedOperationCompleted);
            }
            this.InvokeAsync("XXXPasIsProcessFinished", new object[] {
                        pasServer,
                        serialNumbers,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        companyCode}, this.XXXPasIsProcessFinishedOperationCompleted, userState);
        }
        
        private void OnXXXPasIsProcessFinishedOperationCompleted(object arg) {
            if ((this.XXXPasIsProcessFinishedCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasIsProcessFinishedCompleted(this, new XXXPasIsProcessFinishedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasIsValid_DeviceAction_2", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public ValidityCheckResult XXXPasIsValid_DeviceAction_2(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int actionNumber, string actionParam, string ifaxHost, string username, int companyCode) {
            object[] results = this.Invoke("XXXPasIsValid_DeviceAction_2", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        actionNumber,
                        actionParam,
                        ifaxHost,
                        username,
                        companyCode});
            return ((ValidityCheckResult)(results[0]));
        }
        
        public void XXXPasIsValid_DeviceAction_2Async(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int actionNumber, string actionParam, string ifaxHost, string username, int companyCode) {
            this.XXXPasIsValid_DeviceAction_2Async(pasServer, serialNumber, actionType, actionOrder, actionNumber, actionParam, ifaxHost, username, companyCode, null);
        }
        
        public void XXXPasIsValid_DeviceAction_2Async(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int actionNumber, string actionParam, string ifaxHost, string username, int companyCode, object userState) {
            if ((this.XXXPasIsValid_DeviceAction_2OperationCompleted == null)) {
                this.XXXPasIsValid_DeviceAction_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasIsValid_DeviceAction_2OperationCompleted);
            }
            this.InvokeAsync("XXXPasIsValid_DeviceAction_2", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        actionNumber,
                        actionParam,
                        ifaxHost,
                        username,
                        companyCode}, this.XXXPasIsValid_DeviceAction_2OperationCompleted, userState);
        }
        
        private void OnXXXPasIsValid_DeviceAction_2OperationCompleted(object arg) {
            if ((this.XXXPasIsValid_DeviceAction_2Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasIsValid_DeviceAction_2Completed(this, new XXXPasIsValid_DeviceAction_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasRollbackSystemStop", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] XXXPasRollbackSystemStop(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, string username, int companyCode, string workstation) {
            object[] results = this.Invoke("XXXPasRollbackSystemStop", new object[] {
                        pasServer,
                        serialNumbers,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        username,
                        companyCode,
                        workstation});
            return ((string[])(results[0]));
        }
        
        public void XXXPasRollbackSystemStopAsync(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, string username, int companyCode, string workstation) {
            this.XXXPasRollbackSystemStopAsync(pasServer, serialNumbers, actionType, actionOrder, ifaxHost, username, companyCode, workstation, null);
        }
        
        public void XXXPasRollbackSystemStopAsync(string pasServer, string[] serialNumbers, ActionType actionType, int actionOrder, string ifaxHost, string username, int companyCode, string workstation, object userState) {
            if ((this.XXXPasRollbackSystemStopOperationCompleted == null)) {
                this.XXXPasRollbackSystemStopOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasRollbackSystemStopOperationCompleted);
            }
            this.InvokeAsync("XXXPasRollbackSystemStop", new object[] {
                        pasServer,
                        serialNumbers,
                        actionType,
                        actionOrder,
                        ifaxHost,
                        username,
                        companyCode,
                        workstation}, this.XXXPasRollbackSystemStopOperationCompleted, userState);
        }
        
        private void OnXXXPasRollbackSystemStopOperationCompleted(object arg) {
            if ((this.XXXPasRollbackSystemStopCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasRollbackSystemStopCompleted(this, new XXXPasRollbackSystemStopCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XXXPasRollbackProcess", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void XXXPasRollbackProcess(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int rollbackTargetAction, string rollbackTargetActionParam, int rollbackDocumentationAction, string ifaxHost, string username, int companyCode, string workstation) {
            this.Invoke("XXXPasRollbackProcess", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        rollbackTargetAction,
                        rollbackTargetActionParam,
                        rollbackDocumentationAction,
                        ifaxHost,
                        username,
                        companyCode,
                        workstation});
        }
        
        public void XXXPasRollbackProcessAsync(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int rollbackTargetAction, string rollbackTargetActionParam, int rollbackDocumentationAction, string ifaxHost, string username, int companyCode, string workstation) {
            this.XXXPasRollbackProcessAsync(pasServer, serialNumber, actionType, actionOrder, rollbackTargetAction, rollbackTargetActionParam, rollbackDocumentationAction, ifaxHost, username, companyCode, workstation, null);
        }
        
        public void XXXPasRollbackProcessAsync(string pasServer, string serialNumber, ActionType actionType, int actionOrder, int rollbackTargetAction, string rollbackTargetActionParam, int rollbackDocumentationAction, string ifaxHost, string username, int companyCode, string workstation, object userState) {
            if ((this.XXXPasRollbackProcessOperationCompleted == null)) {
                this.XXXPasRollbackProcessOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXXXPasRollbackProcessOperationCompleted);
            }
            this.InvokeAsync("XXXPasRollbackProcess", new object[] {
                        pasServer,
                        serialNumber,
                        actionType,
                        actionOrder,
                        rollbackTargetAction,
                        rollbackTargetActionParam,
                        rollbackDocumentationAction,
                        ifaxHost,
                        username,
                        companyCode,
                        workstation}, this.XXXPasRollbackProcessOperationCompleted, userState);
        }
        
        private void OnXXXPasRollbackProcessOperationCompleted(object arg) {
            if ((this.XXXPasRollbackProcessCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XXXPasRollbackProcessCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XPasAdminReadProcessMonitoringStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] XPasAdminReadProcessMonitoringStatistics() {
            object[] results = this.Invoke("XPasAdminReadProcessMonitoringStatistics", new object[0]);
            return ((string[])(results[0]));
        }
        
        public void XPasAdminReadProcessMonitoringStatisticsAsync() {
            this.XPasAdminReadProcessMonitoringStatisticsAsync(null);
        }
        
        public void XPasAdminReadProcessMonitoringStatisticsAsync(object userState) {
            if ((this.XPasAdminReadProcessMonitoringStatisticsOperationCompleted == null)) {
                this.XPasAdminReadProcessMonitoringStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXPasAdminReadProcessMonitoringStatisticsOperationCompleted);
            }
            this.InvokeAsync("XPasAdminReadProcessMonitoringStatistics", new object[0], this.XPasAdminReadProcessMonitoringStatisticsOperationCompleted, userState);
        }
        
        private void OnXPasAdminReadProcessMonitoringStatisticsOperationCompleted(object arg) {
            if ((this.XPasAdminReadProcessMonitoringStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XPasAdminReadProcessMonitoringStatisticsCompleted(this, new XPasAdminReadProcessMonitoringStatisticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XPasAdminClearProcessMonitoringStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void XPasAdminClearProcessMonitoringStatistics() {
            this.Invoke("XPasAdminClearProcessMonitoringStatistics", new object[0]);
        }
        
        public void XPasAdminClearProcessMonitoringStatisticsAsync() {
            this.XPasAdminClearProcessMonitoringStatisticsAsync(null);
        }
        
        public void XPasAdminClearProcessMonitoringStatisticsAsync(object userState) {
            if ((this.XPasAdminClearProcessMonitoringStatisticsOperationCompleted == null)) {
                this.XPasAdminClearProcessMonitoringStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXPasAdminClearProcessMonitoringStatisticsOperationCompleted);
            }
            this.InvokeAsync("XPasAdminClearProcessMonitoringStatistics", new object[0], this.XPasAdminClearProcessMonitoringStatisticsOperationCompleted, userState);
        }
        
        private void OnXPasAdminClearProcessMonitoringStatisticsOperationCompleted(object arg) {
            if ((this.XPasAdminClearProcessMonitoringStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XPasAdminClearProcessMonitoringStatisticsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XPasAdminReadPasStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] XPasAdminReadPasStatistics() {
            object[] results = this.Invoke("XPasAdminReadPasStatistics", new object[0]);
            return ((string[])(results[0]));
        }
        
        public void XPasAdminReadPasStatisticsAsync() {
            this.XPasAdminReadPasStatisticsAsync(null);
        }
        
        public void XPasAdminReadPasStatisticsAsync(object userState) {
            if ((this.XPasAdminReadPasStatisticsOperationCompleted == null)) {
                this.XPasAdminReadPasStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXPasAdminReadPasStatisticsOperationCompleted);
            }
            this.InvokeAsync("XPasAdminReadPasStatistics", new object[0], this.XPasAdminReadPasStatisticsOperationCompleted, userState);
        }
        
        private void OnXPasAdminReadPasStatisticsOperationCompleted(object arg) {
            if ((this.XPasAdminReadPasStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XPasAdminReadPasStatisticsCompleted(this, new XPasAdminReadPasStatisticsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/XPasAdminClearPasStatistics", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void XPasAdminClearPasStatistics() {
            this.Invoke("XPasAdminClearPasStatistics", new object[0]);
        }
        
        public void XPasAdminClearPasStatisticsAsync() {
            this.XPasAdminClearPasStatisticsAsync(null);
        }
        
        public void XPasAdminClearPasStatisticsAsync(object userState) {
            if ((this.XPasAdminClearPasStatisticsOperationCompleted == null)) {
                this.XPasAdminClearPasStatisticsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnXPasAdminClearPasStatisticsOperationCompleted);
            }
            this.InvokeAsync("XPasAdminClearPasStatistics", new object[0], this.XPasAdminClearPasStatisticsOperationCompleted, userState);
        }
        
        private void OnXPasAdminClearPasStatisticsOperationCompleted(object arg) {
            if ((this.XPasAdminClearPasStatisticsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.XPasAdminClearPasStatisticsCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/MontageplatzGetWorkplaceData", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public MontageplatzDescription MontageplatzGetWorkplaceData(int arbeitsplatzNr) {
            object[] results = this.Invoke("MontageplatzGetWorkplaceData", new object[] {
                        arbeitsplatzNr});
            return ((MontageplatzDescription)(results[0]));
        }
        
        public void MontageplatzGetWorkplaceDataAsync(int arbeitsplatzNr) {
            this.MontageplatzGetWorkplaceDataAsync(arbeitsplatzNr, null);
        }
        
        public void MontageplatzGetWorkplaceDataAsync(int arbeitsplatzNr, object userState) {
            if ((this.MontageplatzGetWorkplaceDataOperationCompleted == null)) {
                this.MontageplatzGetWorkplaceDataOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMontageplatzGetWorkplaceDataOperationCompleted);
            }
            this.InvokeAsync("MontageplatzGetWorkplaceData", new object[] {
                        arbeitsplatzNr}, this.MontageplatzGetWorkplaceDataOperationCompleted, userState);
        }
        
        private void OnMontageplatzGetWorkplaceDataOperationCompleted(object arg) {
            if ((this.MontageplatzGetWorkplaceDataCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.MontageplatzGetWorkplaceDataCompleted(this, new MontageplatzGetWorkplaceDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/MontageplatzSerialNumberReservation", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string MontageplatzSerialNumberReservation(int orderNumber, int positionNumber, int serialDeviceType, string orderHost, int companyCode, string username, string workstation) {
            object[] results = this.Invoke("MontageplatzSerialNumberReservation", new object[] {
                        orderNumber,
                        positionNumber,
                        serialDeviceType,
                        orderHost,
                        companyCode,
                        username,
                        workstation});
            return ((string)(results[0]));
        }
        
        public void MontageplatzSerialNumberReservationAsync(int orderNumber, int positionNumber, int serialDeviceType, string orderHost, int companyCode, string username, string workstation) {
            this.MontageplatzSerialNumberReservationAsync(orderNumber, positionNumber, serialDeviceType, orderHost, companyCode, username, workstation, null);
        }
        
        public void MontageplatzSerialNumberReservationAsync(int orderNumber, int positionNumber, int serialDeviceType, string orderHost, int companyCode, string username, string workstation, object userState) {
            if ((this.MontageplatzSerialNumberReservationOperationCompleted == null)) {
                this.MontageplatzSerialNumberReservationOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMontageplatzSerialNumberReservationOperationCompleted);
            }
            this.InvokeAsync("MontageplatzSerialNumberReservation", new object[] {
                        orderNumber,
                        positionNumber,
                        serialDeviceType,
                        orderHost,
                        companyCode,
                        username,
                        workstation}, this.MontageplatzSerialNumberReservationOperationCompleted, userState);
        }
        
        private void OnMontageplatzSerialNumberReservationOperationCompleted(object arg) {
            if ((this.MontageplatzSerialNumberReservationCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.MontageplatzSerialNumberReservationCompleted(this, new MontageplatzSerialNumberReservationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/MontageplatzSerialNumberReservation1", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string MontageplatzSerialNumberReservation1(int orderNumber, int positionNumber, int serialDeviceType, int reservationAction, string orderHost, int companyCode, string username, string workstation) {
            object[] results = this.Invoke("MontageplatzSerialNumberReservation1", new object[] {
                        orderNumber,
                        positionNumber,
                        serialDeviceType,
                        reservationAction,
                        orderHost,
                        companyCode,
                        username,
                        workstation});
            return ((string)(results[0]));
        }
        
        public void MontageplatzSerialNumberReservation1Async(int orderNumber, int positionNumber, int serialDeviceType, int reservationAction, string orderHost, int companyCode, string username, string workstation) {
            this.MontageplatzSerialNumberReservation1Async(orderNumber, positionNumber, serialDeviceType, reservationAction, orderHost, companyCode, username, workstation, null);
        }
        
        public void MontageplatzSerialNumberReservation1Async(int orderNumber, int positionNumber, int serialDeviceType, int reservationAction, string orderHost, int companyCode, string username, string workstation, object userState) {
            if ((this.MontageplatzSerialNumberReservation1OperationCompleted == null)) {
                this.MontageplatzSerialNumberReservation1OperationCompleted = new System.Threading.SendOrPostCallback(this.OnMontageplatzSerialNumberReservation1OperationCompleted);
            }
            this.InvokeAsync("MontageplatzSerialNumberReservation1", new object[] {
                        orderNumber,
                        positionNumber,
                        serialDeviceType,
                        reservationAction,
                        orderHost,
                        companyCode,
                        username,
                        workstation}, this.MontageplatzSerialNumberReservation1OperationCompleted, userState);
        }
        
        private void OnMontageplatzSerialNumberReservation1OperationCompleted(object arg) {
            if ((this.MontageplatzSerialNumberReservation1Completed != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.MontageplatzSerialNumberReservation1Completed(this, new MontageplatzSerialNumberReservation1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://emp.example/MontageplatzGetDataForSerialNumber", RequestNamespace="http://emp.example/", ResponseNamespace="http://emp.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public MontageplatzProcessData MontageplatzGetDataForSerialNumber(string serialNumber, int arbeitsplatzNr, string orderHost, int companyCode, string username) {
            object[] results = this.Invoke("MontageplatzGetDataForSerialNumber", new object[] {
                        serialNumber,
                        arbeitsplatzNr,
                        orderHost,
                        companyCode,
                        username});
            return ((MontageplatzProcessData)(results[0]));
        }
        
        public void MontageplatzGetDataForSerialNumberAsync(string serialNumber, int arbeitsplatzNr, string orderHost, int companyCode, string username) {
            this.MontageplatzGetDataForSerialNumberAsync(serialNumber, arbeitsplatzNr, orderHost, companyCode, username, null);
        }
        
        public void MontageplatzGetDataForSerialNumberAsync(string serialNumber, int arbeitsplatzNr, string orderHost, int companyCode, string username, object userState) {
            if ((this.MontageplatzGetDataForSerialNumberOperationCompleted == null)) {
                this.MontageplatzGetDataForSerialNumberOperationCompleted = new System.Threading.SendOrPostCallback(this.OnMontageplatzGetDataForSerialNumberOperationCompleted);
            }
            this.InvokeAsync("MontageplatzGetDataForSerialNumber", new object[] {
                        serialNumber,
                        arbeitsplatzNr,
                        orderHost,
                        companyCode,
                        username}, this.MontageplatzGetDataForSerialNumberOperationCompleted, userState);
        }
        
        private void OnMontageplatzGetDataForSerialNumberOperationCompleted(object arg) {
            if ((this.MontageplatzGetDataForSerialNumberCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.MontageplatzGetDataForSerialNumberCompleted(this, new MontageplatzGetDataForSerialNumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}
