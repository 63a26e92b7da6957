namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PMProcessState {
        
        private string serialNumberField;
        
        private string articleField;
        
        private string processNameField;
        
        private string orderHostnameField;
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string deviceTypeField;
        
        private int companyCodeField;
        
        private ActionType actionTypeField;
        
        private int actionOrderField;
        
        private PMProcessStep[] processStepsField;
        
        private PMOutsideAction[] outsideActionsField;
        
        private bool aenderungsStopField;
        
        private bool fehlerStopField;
        
        private bool qWStopField;
        
        private bool systemStopField;
        
        private string[] systemStopMessagesField;
        
        private bool finishedField;
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
            }
        }
        
        public string Article {
            get {
                return this.articleField;
            }
            set {
                this.articleField = value;
            }
        }
        
        public string ProcessName {
            get {
                return this.processNameField;
            }
            set {
                this.processNameField = value;
            }
        }
        
        public string OrderHostname {
            get {
                return this.orderHostnameField;
            }
            set {
                this.orderHostnameField = value;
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
        
        public int PositionNumber {
            get {
                return this.positionNumberField;
            }
            set {
                this.positionNumberField = value;
            }
        }
        
        public string DeviceType {
            get {
                return this.deviceTypeField;
            }
            set {
                this.deviceTypeField = value;
            }
        }
        
        public int CompanyCode {
            get {
                return this.companyCodeField;
            }
            set {
                this.companyCodeField = value;
            }
        }
        
        public ActionType ActionType {
            get {
                return this.actionTypeField;
            }
            set {
                this.actionTypeField = value;
            }
        }
        
        public int ActionOrder {
            get {
                return this.actionOrderField;
            }
            set {
                this.actionOrderField = value;
            }
        }
        
        public PMProcessStep[] ProcessSteps {
            get {
                return this.processStepsField;
            }
            set {
                this.processStepsField = value;
            }
        }
        
        public PMOutsideAction[] OutsideActions {
            get {
                return this.outsideActionsField;
            }
            set {
                this.outsideActionsField = value;
            }
        }
        
        public bool AenderungsStop {
            get {
                return this.aenderungsStopField;
            }
            set {
                this.aenderungsStopField = value;
            }
        }
        
        public bool FehlerStop {
            get {
                return this.fehlerStopField;
            }
            set {
                this.fehlerStopField = value;
            }
        }
        
        public bool QWStop {
            get {
                return this.qWStopField;
            }
            set {
                this.qWStopField = value;
            }
        }
        
        public bool SystemStop {
            get {
                return this.systemStopField;
            }
            set {
                this.systemStopField = value;
            }
        }
        
        public string[] SystemStopMessages {
            get {
                return this.systemStopMessagesField;
            }
            set {
                this.systemStopMessagesField = value;
            }
        }
        
        public bool Finished {
            get {
                return this.finishedField;
            }
            set {
                this.finishedField = value;
            }
        }
    }
}
