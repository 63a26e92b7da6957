namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class ValidityCheckResult {
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string productGroupsField;
        
        private string serialNumberField;
        
        private ActionType actionTypeField;
        
        private int actionOrderField;
        
        private int actionNumberField;
        
        private string actionParamField;
        
        private string personField;
        
        private int companyNumberField;
        
        private string ifaxHostField;
        
        private int errorCodeField;
        
        private string errorMessageField;
        
        private string errorSerialNumberField;
        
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
        
        public string ProductGroups {
            get {
                return this.productGroupsField;
            }
            set {
                this.productGroupsField = value;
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
        
        public int ActionNumber {
            get {
                return this.actionNumberField;
            }
            set {
                this.actionNumberField = value;
            }
        }
        
        public string ActionParam {
            get {
                return this.actionParamField;
            }
            set {
                this.actionParamField = value;
            }
        }
        
        public string Person {
            get {
                return this.personField;
            }
            set {
                this.personField = value;
            }
        }
        
        public int CompanyNumber {
            get {
                return this.companyNumberField;
            }
            set {
                this.companyNumberField = value;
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
        
        public int ErrorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
        
        public string ErrorMessage {
            get {
                return this.errorMessageField;
            }
            set {
                this.errorMessageField = value;
            }
        }
        
        public string ErrorSerialNumber {
            get {
                return this.errorSerialNumberField;
            }
            set {
                this.errorSerialNumberField = value;
            }
        }
    }
}
