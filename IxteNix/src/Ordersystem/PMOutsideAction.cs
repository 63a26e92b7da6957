namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PMOutsideAction {
        
        private int actionNumberField;
        
        private string actionNameField;
        
        private string actionUserField;
        
        private System.DateTime actionDateField;
        
        public int ActionNumber {
            get {
                return this.actionNumberField;
            }
            set {
                this.actionNumberField = value;
            }
        }
        
        public string ActionName {
            get {
                return this.actionNameField;
            }
            set {
                this.actionNameField = value;
            }
        }
        
        public string ActionUser {
            get {
                return this.actionUserField;
            }
            set {
                this.actionUserField = value;
            }
        }
        
        public System.DateTime ActionDate {
            get {
                return this.actionDateField;
            }
            set {
                this.actionDateField = value;
            }
        }
    }
}
