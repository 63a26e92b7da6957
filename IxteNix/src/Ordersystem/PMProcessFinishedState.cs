namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PMProcessFinishedState {
        
        private string serialNumberField;
        
        private bool finishedField;
        
        private string commentField;
        
        private bool hasAenderungsStopField;
        
        private bool hasFehlerStopField;
        
        private bool hasQWStopField;
        
        private bool hasSystemStopField;
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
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
        
        public string Comment {
            get {
                return this.commentField;
            }
            set {
                this.commentField = value;
            }
        }
        
        public bool HasAenderungsStop {
            get {
                return this.hasAenderungsStopField;
            }
            set {
                this.hasAenderungsStopField = value;
            }
        }
        
        public bool HasFehlerStop {
            get {
                return this.hasFehlerStopField;
            }
            set {
                this.hasFehlerStopField = value;
            }
        }
        
        public bool HasQWStop {
            get {
                return this.hasQWStopField;
            }
            set {
                this.hasQWStopField = value;
            }
        }
        
        public bool HasSystemStop {
            get {
                return this.hasSystemStopField;
            }
            set {
                this.hasSystemStopField = value;
            }
        }
    }
}
