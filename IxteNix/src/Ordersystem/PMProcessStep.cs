namespace IxteNix.Ordersystem {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2634.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://emp.example/")]
    public partial class PMProcessStep {
        
        private int actionNumberField;
        
        private string actionNameField;
        
        private string actionParameterField;
        
        private bool onceActionField;
        
        private PMProcessStepType typeField;
        
        private System.Nullable<int> noiseStartAfterField;
        
        private System.Nullable<int> noiseEndBeforeField;
        
        private string actionUserField;
        
        private System.Nullable<System.DateTime> actionDateField;
        
        private PMProcessStepState processingStateField;
        
        private bool toDoNextField;
        
        private bool canDoNextField;
        
        public int ActionNumber {
            get {
                return this.actionNumberField;
            }
            set {
                this.actionNumberField = value;
            }
        }
        
        public string ActionName {
            get {
                return this.actionNameField;
            }
            set {
                this.actionNameField = value;
            }
        }
        
        public string ActionParameter {
            get {
                return this.actionParameterField;
            }
            set {
                this.actionParameterField = value;
            }
        }
        
        public bool OnceAction {
            get {
                return this.onceActionField;
            }
            set {
                this.onceActionField = value;
            }
        }
        
        public PMProcessStepType Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<int> NoiseStartAfter {
            get {
                return this.noiseStartAfterField;
            }
            set {
                this.noiseStartAfterField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<int> NoiseEndBefore {
            get {
                return this.noiseEndBeforeField;
            }
            set {
                this.noiseEndBeforeField = value;
            }
        }
        
        public string ActionUser {
            get {
                return this.actionUserField;
            }
            set {
                this.actionUserField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<System.DateTime> ActionDate {
            get {
                return this.actionDateField;
            }
            set {
                this.actionDateField = value;
            }
        }
        
        public PMProcessStepState ProcessingState {
            get {
                return this.processingStateField;
            }
            set {
                this.processingStateField = value;
            }
        }
        
        public bool ToDoNext {
            get {
                return this.toDoNextField;
            }
            set {
                this.toDoNextField = value;
            }
        }
        
        public bool CanDoNext {
            get {
                return this.canDoNextField;
            }
            set {
                this.canDoNextField = value;
            }
        }
    }
}
