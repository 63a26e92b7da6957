namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class Ruf {
        
        private int idField;
        
        private string quelleField;
        
        private int senkeIdField;
        
        private string senkeNameField;
        
        private string messageTextField;
        
        private System.DateTime deliveryDateField;
        
        private int remainingTimeField;
        
        private RufStatus statusField;
        
        private System.DateTime createdDateField;
        
        private string createdByField;
        
        private System.Nullable<System.DateTime> closedDateField;
        
        private string closedByField;
        
        public int Id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
        
        public string Quelle {
            get {
                return this.quelleField;
            }
            set {
                this.quelleField = value;
            }
        }
        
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
        
        public System.DateTime DeliveryDate {
            get {
                return this.deliveryDateField;
            }
            set {
                this.deliveryDateField = value;
            }
        }
        
        public int RemainingTime {
            get {
                return this.remainingTimeField;
            }
            set {
                this.remainingTimeField = value;
            }
        }
        
        public RufStatus Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        public System.DateTime CreatedDate {
            get {
                return this.createdDateField;
            }
            set {
                this.createdDateField = value;
            }
        }
        
        public string CreatedBy {
            get {
                return this.createdByField;
            }
            set {
                this.createdByField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<System.DateTime> ClosedDate {
            get {
                return this.closedDateField;
            }
            set {
                this.closedDateField = value;
            }
        }
        
        public string ClosedBy {
            get {
                return this.closedByField;
            }
            set {
                this.closedByField = value;
            }
        }
    }
}
