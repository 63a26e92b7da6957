/*
 * Name/value pair used across the program as a data contract, with change notification for bound
 * views. Both properties raise PropertyChanged only from their setters; the two-argument
 * constructor writes the fields directly, so building a pair raises no event. ExtensionData holds
 * members the contract doesn't know during DataContract round trips.
 */
using System;
using System.ComponentModel;
using System.Runtime.Serialization;

namespace IxteNix.Data
{
    [Serializable]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")]
    [DataContract(Name = "NVP", Namespace = "http://nvp.contracts.example/")]
    public class NVP : IExtensibleDataObject, INotifyPropertyChanged
    {

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            // Copying the handler first keeps a subscriber that unsubscribes between the null
            // check and the call from causing a NullReferenceException.
            PropertyChangedEventHandler propertyChanged = PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// Marked NonSerialized so binary serialization skips it; it only travels through the
        /// DataContract path.
        /// </summary>
        [global::System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        /// <summary>
        /// OptionalField lets binary deserialization accept data in which this field is absent.
        /// </summary>
        [global::System.Runtime.Serialization.OptionalFieldAttribute()]
        private string nameField;

        [global::System.Runtime.Serialization.OptionalFieldAttribute()]
        private string valueField;

        /// <summary>
        /// Contains the extensions of the data contract
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData
        {
            get
            {
                return this.extensionDataField;
            }
            set
            {
                this.extensionDataField = value;
            }
        }

        /// <summary>
        /// Contains the name part of the NVP.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue = false)]
        public string Name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                // The test compares references, not text, so assigning an equal but separate
                // string still raises PropertyChanged; a null name is left out of serialized
                // output because EmitDefaultValue is false.
                if ((object.ReferenceEquals(this.nameField, value) != true))
                {
                    this.nameField = value;
                    this.RaisePropertyChanged("Name");
                }
            }
        }

        /// <summary>
        /// Contains the Value part of the NVP.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue = false)]
        public string Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                if ((object.ReferenceEquals(this.valueField, value) != true))
                {
                    this.valueField = value;
                    this.RaisePropertyChanged("Value");
                }
            }
        }

        public NVP() { }
        public NVP(String _name, String _value)
        {
            nameField = _name;
            valueField = _value;
        }
    }
}
