namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class MontageplatzProcessData {
        
        private string serialNumberField;
        
        private string artikelField;
        
        private int orderNumberField;
        
        private int positionNumberField;
        
        private string ppsHeaderCommentField;
        
        private int progressActionNumberField;
        
        private int countTotalField;
        
        private int countOkayField;
        
        private MontageplatzPosition[] positionenField;
        
        private MontageplatzMerkmal[] merkmaleField;
        
        private MontageplatzStepDesc[] stepsField;
        
        private MontageplatzDevice[] clusterDevicesField;
        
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
        
        public string PpsHeaderComment {
            get {
                return this.ppsHeaderCommentField;
            }
            set {
                this.ppsHeaderCommentField = value;
            }
        }
        
        public int ProgressActionNumber {
            get {
                return this.progressActionNumberField;
            }
            set {
                this.progressActionNumberField = value;
            }
        }
        
        public int CountTotal {
            get {
                return this.countTotalField;
            }
            set {
                this.countTotalField = value;
            }
        }
        
        public int CountOkay {
            get {
                return this.countOkayField;
            }
            set {
                this.countOkayField = value;
            }
        }
        
        public MontageplatzPosition[] Positionen {
            get {
                return this.positionenField;
            }
            set {
                this.positionenField = value;
            }
        }
        
        public MontageplatzMerkmal[] Merkmale {
            get {
                return this.merkmaleField;
            }
            set {
                this.merkmaleField = value;
            }
        }
        
        public MontageplatzStepDesc[] Steps {
            get {
                return this.stepsField;
            }
            set {
                this.stepsField = value;
            }
        }
        
        public MontageplatzDevice[] ClusterDevices {
            get {
                return this.clusterDevicesField;
            }
            set {
                this.clusterDevicesField = value;
            }
        }
    }
}
