using IxteNix.Ordersystem;
using System;

namespace IxteNix.Ordersystem
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class WareneingangData {
        
        private int wareneingangNrField;
        
        private string artikelNrField;
        
        private double lieferMengeExternField;
        
        private double lieferMengeInternField;
        
        private int lieferantenNrField;
        
        private string lieferantenNameField;
        
        private int lieferscheinNrField;
        
        private int bestellAuftragNrField;
        
        private int bestellPositionNrField;
        
        private double mengeGebuchtField;
        
        public int WareneingangNr {
            get {
                return this.wareneingangNrField;
            }
            set {
                this.wareneingangNrField = value;
            }
        }
        
        public string ArtikelNr {
            get {
                return this.artikelNrField;
            }
            set {
                this.artikelNrField = value;
            }
        }
        
        public double LieferMengeExtern {
            get {
                return this.lieferMengeExternField;
            }
            set {
                this.lieferMengeExternField = value;
            }
        }
        
        public double LieferMengeIntern {
            get {
                return this.lieferMengeInternField;
            }
            set {
                this.lieferMengeInternField = value;
            }
        }
        
        public int LieferantenNr {
            get {
                return this.lieferantenNrField;
            }
            set {
                this.lieferantenNrField = value;
            }
        }
        
        public string LieferantenName {
            get {
                return this.lieferantenNameField;
            }
            set {
                this.lieferantenNameField = value;
            }
        }
        
        public int LieferscheinNr {
            get {
                return this.lieferscheinNrField;
            }
            set {
                this.lieferscheinNrField = value;
            }
        }
        
        public int BestellAuftragNr {
            get {
                return this.bestellAuftragNrField;
            }
            set {
                this.bestellAuftragNrField = value;
            }
        }
        
        public int BestellPositionNr {
            get {
                return this.bestellPositionNrField;
            }
            set {
                this.bestellPositionNrField = value;
            }
        }
        
        public double MengeGebucht {
            get {
                return this.mengeGebuchtField;
            }
            set {
                this.mengeGebuchtField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class IfxMerkmal {
        
        private string nameField;
        
        private string vField;
        
        private string ntField;
        
        private string vtField;
        
        private string[] textzeilenField;
        
        private string errorTextField;
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public string V {
            get {
                return this.vField;
            }
            set {
                this.vField = value;
            }
        }
        
        public string NT {
            get {
                return this.ntField;
            }
            set {
                this.ntField = value;
            }
        }
        
        public string VT {
            get {
                return this.vtField;
            }
            set {
                this.vtField = value;
            }
        }
        
        public string[] Textzeilen {
            get {
                return this.textzeilenField;
            }
            set {
                this.textzeilenField = value;
            }
        }
        
        public string ErrorText {
            get {
                return this.errorTextField;
            }
            set {
                this.errorTextField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class IfxCustomerText {
        
        private string typenschildTextField;
        
        private string kKSSchildField;
        
        private string markierungField;
        
        public string TypenschildText {
            get {
                return this.typenschildTextField;
            }
            set {
                this.typenschildTextField = value;
            }
        }
        
        public string KKSSchild {
            get {
                return this.kKSSchildField;
            }
            set {
                this.kKSSchildField = value;
            }
        }
        
        public string Markierung {
            get {
                return this.markierungField;
            }
            set {
                this.markierungField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class IfxPosition {
        
        private IfxCustomerText[] kundentexteField;
        
        private IfxMerkmal[] merkmaleField;
        
        private string positionTypField;
        
        private string typeField;
        
        private string posTypeField;
        
        private int posNrField;
        
        private string artikelField;
        
        private string bezeichnungField;
        
        private double mengeField;
        
        private int anbauAnField;
        
        private int ppsCompanyProduktionField;
        
        private int ppsAnbauAnField;
        
        private int ppsCompanyAnbauField;
        
        private int ppsCompanyVerpackungField;
        
        private int ppsCompanySpeditionField;
        
        public IfxCustomerText[] Kundentexte {
            get {
                return this.kundentexteField;
            }
            set {
                this.kundentexteField = value;
            }
        }
        
        public IfxMerkmal[] Merkmale {
            get {
                return this.merkmaleField;
            }
            set {
                this.merkmaleField = value;
            }
        }
        
        public string PositionTyp {
            get {
                return this.positionTypField;
            }
            set {
                this.positionTypField = value;
            }
        }
        
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        public string PosType {
            get {
                return this.posTypeField;
            }
            set {
                this.posTypeField = value;
            }
        }
        
        public int PosNr {
            get {
                return this.posNrField;
            }
            set {
                this.posNrField = value;
            }
        }
        
        public string Artikel {
            get {
                return this.artikelField;
            }
            set {
                this.artikelField = value;
            }
        }
        
        public string Bezeichnung {
            get {
                return this.bezeichnungField;
            }
            set {
                this.bezeichnungField = value;
            }
        }
        
        public double Menge {
            get {
                return this.mengeField;
            }
            set {
                this.mengeField = value;
            }
        }
        
        public int AnbauAn {
            get {
                return this.anbauAnField;
            }
            set {
                this.anbauAnField = value;
            }
        }
        
        public int PpsCompanyProduktion {
            get {
                return this.ppsCompanyProduktionField;
            }
            set {
                this.ppsCompanyProduktionField = value;
            }
        }
        
        public int PpsAnbauAn {
            get {
                return this.ppsAnbauAnField;
            }
            set {
                this.ppsAnbauAnField = value;
            }
        }
        
        public int PpsCompanyAnbau {
            get {
                return this.ppsCompanyAnbauField;
            }
            set {
                this.ppsCompanyAnbauField = value;
            }
        }
        
        public int PpsCompanyVerpackung {
            get {
                return this.ppsCompanyVerpackungField;
            }
            set {
                this.ppsCompanyVerpackungField = value;
            }
        }
        
        public int PpsCompanySpedition {
            get {
                return this.ppsCompanySpeditionField;
            }
            set {
                this.ppsCompanySpeditionField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class IfxOrder {
        
        private IfxPosition[] positionsField;
        
        private IfxMerkmal[] merkmaleField;
        
        private string hostnameField;
        
        private string masterHostnameField;
        
        private string homeHostnameField;
        
        private OrderSource sourceField;
        
        private int orderNumberField;
        
        private string serialNumberField;
        
        public IfxPosition[] Positions {
            get {
                return this.positionsField;
            }
            set {
                this.positionsField = value;
            }
        }
        
        public IfxMerkmal[] Merkmale {
            get {
                return this.merkmaleField;
            }
            set {
                this.merkmaleField = value;
            }
        }
        
        public string Hostname {
            get {
                return this.hostnameField;
            }
            set {
                this.hostnameField = value;
            }
        }
        
        public string MasterHostname {
            get {
                return this.masterHostnameField;
            }
            set {
                this.masterHostnameField = value;
            }
        }
        
        public string HomeHostname {
            get {
                return this.homeHostnameField;
            }
            set {
                this.homeHostnameField = value;
            }
        }
        
        public OrderSource Source {
            get {
                return this.sourceField;
            }
            set {
                this.sourceField = value;
            }
        }
        
        public int OrderNumber {
            get {
                return this.orderNumberField;
            }
            set {
                this.orderNumberField = value;
            }
        }
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class OrderInfo {
        
        private int orderNumberField;
        
        private string homeServerField;
        
        private string masterServerField;
        
        private bool isStoredInPASField;
        
        private bool isStoredLocallyField;
        
        private string localHostField;
        
        public int OrderNumber {
            get {
                return this.orderNumberField;
            }
            set {
                this.orderNumberField = value;
            }
        }
        
        public string HomeServer {
            get {
                return this.homeServerField;
            }
            set {
                this.homeServerField = value;
            }
        }
        
        public string MasterServer {
            get {
                return this.masterServerField;
            }
            set {
                this.masterServerField = value;
            }
        }
        
        public bool IsStoredInPAS {
            get {
                return this.isStoredInPASField;
            }
            set {
                this.isStoredInPASField = value;
            }
        }
        
        public bool IsStoredLocally {
            get {
                return this.isStoredLocallyField;
            }
            set {
                this.isStoredLocallyField = value;
            }
        }
        
        public string LocalHost {
            get {
                return this.localHostField;
            }
            set {
                this.localHostField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class AcParameter {
        
        private string nameField;
        
        private string valueField;
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://service.example/")]
    public class AcParameterList {
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string serialNumberField;
        
        private OrderSource sourceField;
        
        private string ifaxHostField;
        
        private AcParameter[] parametersField;
        
        public int OrderNumber {
            get {
                return this.orderNumberField;
            }
            set {
                this.orderNumberField = value;
            }
        }
        
        public int PositionNumber {
            get {
                return this.positionNumberField;
            }
            set {
                this.positionNumberField = value;
            }
        }
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
            }
        }
        
        public OrderSource Source {
            get {
                return this.sourceField;
            }
            set {
                this.sourceField = value;
            }
        }
        
        public string IfaxHost {
            get {
                return this.ifaxHostField;
            }
            set {
                this.ifaxHostField = value;
            }
        }
        
        public AcParameter[] Parameters {
            get {
                return this.parametersField;
            }
            set {
                this.parametersField = value;
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class ServerGetListCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal ServerGetListCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.ServerDescription[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.ServerDescription[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AdminReadOrderCacheCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal AdminReadOrderCacheCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class AdminReadStatisticsCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal AdminReadStatisticsCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetAcParametersFromOrderNo_2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetAcParametersFromOrderNo_2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.AcParameterList Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.AcParameterList)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetAcParametersFromOrderPositionNo_2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetAcParametersFromOrderPositionNo_2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.AcParameterList Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.AcParameterList)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetAcParametersFromSerialNo_2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetAcParametersFromSerialNo_2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.AcParameterList Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.AcParameterList)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetOrderInfoCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetOrderInfoCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.OrderInfo Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.OrderInfo)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetOrderInfoFromSerialNoCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetOrderInfoFromSerialNoCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.OrderInfo Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.OrderInfo)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetIfxOrderFromOrderNoCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetIfxOrderFromOrderNoCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.IfxOrder Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.IfxOrder)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetIfxOrderFromSerialNoCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetIfxOrderFromSerialNoCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.IfxOrder Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.IfxOrder)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetIfxMotorDataCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetIfxMotorDataCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.IfxMerkmal[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.IfxMerkmal[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class GetIfxSchaltplanInfosCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetIfxSchaltplanInfosCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.IfxMerkmal[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.IfxMerkmal[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class WareneingangCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal WareneingangCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.WareneingangData Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.WareneingangData)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PpsGetPlannedOrdersCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal PpsGetPlannedOrdersCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public int[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((int[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PpsGetPlannedOrders2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal PpsGetPlannedOrders2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.PpsPlannedOrder[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.PpsPlannedOrder[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PpsGetInfo2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal PpsGetInfo2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.PpsInfo[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.PpsInfo[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PpsGetPlanEntriesCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal PpsGetPlanEntriesCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.PpsPlanEntry[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.PpsPlanEntry[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RufTemplatesFuerQuelleCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal RufTemplatesFuerQuelleCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.RufTemplate[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.RufTemplate[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RufGetOffeneFuerQuelleCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal RufGetOffeneFuerQuelleCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.RufListe Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.RufListe)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RufGetOffeneFuerSenkeCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal RufGetOffeneFuerSenkeCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.RufListe Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.RufListe)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XXXPasCompaniesWithoutMonitoringCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XXXPasCompaniesWithoutMonitoringCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public int[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((int[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XXXPasGetProcessStateCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XXXPasGetProcessStateCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.PMProcessState Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.PMProcessState)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XXXPasIsProcessFinishedCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XXXPasIsProcessFinishedCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.PMProcessFinishedState Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.PMProcessFinishedState)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XXXPasIsValid_DeviceAction_2CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XXXPasIsValid_DeviceAction_2CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.ValidityCheckResult Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.ValidityCheckResult)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XXXPasRollbackSystemStopCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XXXPasRollbackSystemStopCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XPasAdminReadProcessMonitoringStatisticsCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XPasAdminReadProcessMonitoringStatisticsCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XPasAdminReadPasStatisticsCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal XPasAdminReadPasStatisticsCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string[])(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class MontageplatzGetWorkplaceDataCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal MontageplatzGetWorkplaceDataCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public global::IxteNix.Ordersystem.MontageplatzDescription Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((global::IxteNix.Ordersystem.MontageplatzDescription)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class MontageplatzSerialNumberReservationCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal MontageplatzSerialNumberReservationCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[0]));
            }
        }
    }

    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    public class MontageplatzSerialNumberReservation1CompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal MontageplatzSerialNumberReservation1CompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public string Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((string)(this.results[0]));
            }
        }
    }
}
