/*
 * Wraps one SerialDO and presents its properties as SerialProperty objects. Properties builds the
 * list on first access and caches it, so later reads return the same list instance. GetProperty
 * searches that list by exact name.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace IxteNix.Serials
{
    public class Serial : INotifyPropertyChanged
    {
        private List<Serial> _clusterChildren;
        private SAMServices.SAMClient.SerialDO _do;

        public event PropertyChangedEventHandler PropertyChanged;

        public Serial(SAMServices.SAMClient.SerialDO dataObject)
        {
            _clusterChildren = new List<Serial>();
            _do = dataObject;
        }

        /// <summary>
        /// Helper function to raise the PropertyChanged Event
        /// </summary>
        /// <param name="propName"></param>
        private void FirePropertyChangedNotification(String propName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propName));
            }
        }



        private List<SerialProperty> _props = null;

        /// <summary>
        /// Structured List of SerialProperty-Objects (lazy initialization!)
        /// </summary>
        public List<SerialProperty> Properties
        {
            get
            {
                // When the data object has no Properties array, the cached list stays empty.
                if (_props == null)
                {
                    _props = new List<SerialProperty>();
                    if (_do.Properties != null)
                    {
                        foreach (SAMServices.SAMClient.SerialPropDO propDO in _do.Properties)
                        {
                            // Only values equal to "" are filtered; a null value is kept, so
                            // GetProperty can return null for it.
                            if(propDO.Value!="")
                                _props.Add(new SerialProperty(propDO));
                        }
                    }
                }
                return _props;
            }
        }
        /// <summary>
        /// Returns a Serial Property
        /// </summary>
        /// <param name="name">Name of the property</param>
        /// <returns>Value of the property, empty string if not found</returns>
        public string GetProperty(string name)
        {
            // A linear search that returns the first match; an unknown name and a name whose value
            // was filtered out both give "".
            foreach (SerialProperty serialProperty in Properties)
            {
                if (serialProperty.Name == name)
                {
                    return serialProperty.Value;
                }
            }
            return "";
        }
    }
}
