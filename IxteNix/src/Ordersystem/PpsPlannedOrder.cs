namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PpsPlannedOrder {
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string artikelNrField;
        
        private int mengeField;
        
        private System.Nullable<System.DateTime> montageDatumField;
        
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
        
        public string ArtikelNr {
            get {
                return this.artikelNrField;
            }
            set {
                this.artikelNrField = value;
            }
        }
        
        public int Menge {
            get {
                return this.mengeField;
            }
            set {
                this.mengeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<System.DateTime> MontageDatum {
            get {
                return this.montageDatumField;
            }
            set {
                this.montageDatumField = value;
            }
        }
    }
}
