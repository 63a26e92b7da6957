namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class MontageplatzPosition {
        
        private int posNrField;
        
        private string artikelField;
        
        private int mengeField;
        
        private bool selectedField;
        
        private string produktionField;
        
        private string anbauField;
        
        private string verpackungField;
        
        private string kommentarField;
        
        private System.DateTime montagedatumField;
        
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
        
        public int Menge {
            get {
                return this.mengeField;
            }
            set {
                this.mengeField = value;
            }
        }
        
        public bool Selected {
            get {
                return this.selectedField;
            }
            set {
                this.selectedField = value;
            }
        }
        
        public string Produktion {
            get {
                return this.produktionField;
            }
            set {
                this.produktionField = value;
            }
        }
        
        public string Anbau {
            get {
                return this.anbauField;
            }
            set {
                this.anbauField = value;
            }
        }
        
        public string Verpackung {
            get {
                return this.verpackungField;
            }
            set {
                this.verpackungField = value;
            }
        }
        
        public string Kommentar {
            get {
                return this.kommentarField;
            }
            set {
                this.kommentarField = value;
            }
        }
        
        public System.DateTime Montagedatum {
            get {
                return this.montagedatumField;
            }
            set {
                this.montagedatumField = value;
            }
        }
    }
}
