namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PpsInfo {
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string artikelField;
        
        private string artikelTextField;
        
        private int mengeField;
        
        private System.DateTime montageDatumField;
        
        private string mitarbeiterField;
        
        private int statusField;
        
        private string kommentarField;
        
        private int anbauAnField;
        
        private int companyProduktionField;
        
        private int companyAnbauField;
        
        private int companyVerpackungField;
        
        private int companySpeditionField;
        
        private string sNCompanyProduktionField;
        
        private string sNCompanyAnbauField;
        
        private string sNCompanyVerpackungField;
        
        private string sNCompanySpeditionField;
        
        private int montageGruppeField;
        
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
        
        public string Artikel {
            get {
                return this.artikelField;
            }
            set {
                this.artikelField = value;
            }
        }
        
        public string ArtikelText {
            get {
                return this.artikelTextField;
            }
            set {
                this.artikelTextField = value;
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
        
        public System.DateTime MontageDatum {
            get {
                return this.montageDatumField;
            }
            set {
                this.montageDatumField = value;
            }
        }
        
        public string Mitarbeiter {
            get {
                return this.mitarbeiterField;
            }
            set {
                this.mitarbeiterField = value;
            }
        }
        
        public int Status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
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
        
        public int AnbauAn {
            get {
                return this.anbauAnField;
            }
            set {
                this.anbauAnField = value;
            }
        }
        
        public int CompanyProduktion {
            get {
                return this.companyProduktionField;
            }
            set {
                this.companyProduktionField = value;
            }
        }
        
        public int CompanyAnbau {
            get {
                return this.companyAnbauField;
            }
            set {
                this.companyAnbauField = value;
            }
        }
        
        public int CompanyVerpackung {
            get {
                return this.companyVerpackungField;
            }
            set {
                this.companyVerpackungField = value;
            }
        }
        
        public int CompanySpedition {
            get {
                return this.companySpeditionField;
            }
            set {
                this.companySpeditionField = value;
            }
        }
        
        public string SNCompanyProduktion {
            get {
                return this.sNCompanyProduktionField;
            }
            set {
                this.sNCompanyProduktionField = value;
            }
        }
        
        public string SNCompanyAnbau {
            get {
                return this.sNCompanyAnbauField;
            }
            set {
                this.sNCompanyAnbauField = value;
            }
        }
        
        public string SNCompanyVerpackung {
            get {
                return this.sNCompanyVerpackungField;
            }
            set {
                this.sNCompanyVerpackungField = value;
            }
        }
        
        public string SNCompanySpedition {
            get {
                return this.sNCompanySpeditionField;
            }
            set {
                this.sNCompanySpeditionField = value;
            }
        }
        
        public int MontageGruppe {
            get {
                return this.montageGruppeField;
            }
            set {
                this.montageGruppeField = value;
            }
        }
    }
}
