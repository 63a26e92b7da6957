namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class RufTemplate {
        
        private int senkeIdField;
        
        private string senkeNameField;
        
        private string messageTextField;
        
        private int maxDurationField;
        
        public int SenkeId {
            get {
                return this.senkeIdField;
            }
            set {
                this.senkeIdField = value;
            }
        }
        
        public string SenkeName {
            get {
                return this.senkeNameField;
            }
            set {
                this.senkeNameField = value;
            }
        }
        
        public string MessageText {
            get {
                return this.messageTextField;
            }
            set {
                this.messageTextField = value;
            }
        }
        
        public int MaxDuration {
            get {
                return this.maxDurationField;
            }
            set {
                this.maxDurationField = value;
            }
        }
    }
}
