namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class MontageplatzDevice {
        
        private string serialNumberField;
        
        private string artikelField;
        
        private int positionNumberField;
        
        private string clusterParentField;
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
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
        
        public int PositionNumber {
            get {
                return this.positionNumberField;
            }
            set {
                this.positionNumberField = value;
            }
        }
        
        public string ClusterParent {
            get {
                return this.clusterParentField;
            }
            set {
                this.clusterParentField = value;
            }
        }
    }
}
