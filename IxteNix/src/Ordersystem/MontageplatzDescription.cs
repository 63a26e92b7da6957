namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class MontageplatzDescription {
        
        private int arbeitsplatzTypField;
        
        private string nameField;
        
        private bool werksNrPickerEnabledField;
        
        private int werksNrPickerSerialDeviceTypeField;
        
        private int werksNrPickerActionNumberField;
        
        private bool auftragsPickerEnabledField;
        
        private string auftragsPickerBaugruppeField;
        
        private int auftragsPickerWarengruppeVonField;
        
        private int auftragsPickerWarengruppeBisField;
        
        public int ArbeitsplatzTyp {
            get {
                return this.arbeitsplatzTypField;
            }
            set {
                this.arbeitsplatzTypField = value;
            }
        }
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public bool WerksNrPickerEnabled {
            get {
                return this.werksNrPickerEnabledField;
            }
            set {
                this.werksNrPickerEnabledField = value;
            }
        }
        
        public int WerksNrPickerSerialDeviceType {
            get {
                return this.werksNrPickerSerialDeviceTypeField;
            }
            set {
                this.werksNrPickerSerialDeviceTypeField = value;
            }
        }
        
        public int WerksNrPickerActionNumber {
            get {
                return this.werksNrPickerActionNumberField;
            }
            set {
                this.werksNrPickerActionNumberField = value;
            }
        }
        
        public bool AuftragsPickerEnabled {
            get {
                return this.auftragsPickerEnabledField;
            }
            set {
                this.auftragsPickerEnabledField = value;
            }
        }
        
        public string AuftragsPickerBaugruppe {
            get {
                return this.auftragsPickerBaugruppeField;
            }
            set {
                this.auftragsPickerBaugruppeField = value;
            }
        }
        
        public int AuftragsPickerWarengruppeVon {
            get {
                return this.auftragsPickerWarengruppeVonField;
            }
            set {
                this.auftragsPickerWarengruppeVonField = value;
            }
        }
        
        public int AuftragsPickerWarengruppeBis {
            get {
                return this.auftragsPickerWarengruppeBisField;
            }
            set {
                this.auftragsPickerWarengruppeBisField = value;
            }
        }
    }
}
