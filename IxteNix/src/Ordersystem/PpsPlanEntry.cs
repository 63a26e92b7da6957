namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PpsPlanEntry {
        
        private int orderNrField;
        
        private int positionNrField;
        
        private string artikelNrField;
        
        private string artikelBezField;
        
        private long lBatchField;
        
        private long baField;
        
        private double mengeOffenField;
        
        private double mengeSollField;
        
        private double mengeIstField;
        
        private string baugruppeNrField;
        
        private string baugruppeBezField;
        
        public int OrderNr {
            get {
                return this.orderNrField;
            }
            set {
                this.orderNrField = value;
            }
        }
        
        public int PositionNr {
            get {
                return this.positionNrField;
            }
            set {
                this.positionNrField = value;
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
        
        public string ArtikelBez {
            get {
                return this.artikelBezField;
            }
            set {
                this.artikelBezField = value;
            }
        }
        
        public long LBatch {
            get {
                return this.lBatchField;
            }
            set {
                this.lBatchField = value;
            }
        }
        
        public long BA {
            get {
                return this.baField;
            }
            set {
                this.baField = value;
            }
        }
        
        public double MengeOffen {
            get {
                return this.mengeOffenField;
            }
            set {
                this.mengeOffenField = value;
            }
        }
        
        public double MengeSoll {
            get {
                return this.mengeSollField;
            }
            set {
                this.mengeSollField = value;
            }
        }
        
        public double MengeIst {
            get {
                return this.mengeIstField;
            }
            set {
                this.mengeIstField = value;
            }
        }
        
        public string BaugruppeNr {
            get {
                return this.baugruppeNrField;
            }
            set {
                this.baugruppeNrField = value;
            }
        }
        
        public string BaugruppeBez {
            get {
                return this.baugruppeBezField;
            }
            set {
                this.baugruppeBezField = value;
            }
        }
    }
}
