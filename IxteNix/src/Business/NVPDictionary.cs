using System;
using System.Collections.Generic;
using System.Linq;

namespace IxteNix.Business
{
    /// <summary>
    /// NVPDictionary wrapper to easy use dictionary
    /// </summary>
    public class NVPDictionary
    {
        /// <summary>
        /// Key lookup is case-sensitive.
        /// </summary>
        private Dictionary<string, string> m_oDict = new Dictionary<string, string>();

        /// <summary>
        /// Constructor of the class NVPDictionary
        /// </summary>
        public NVPDictionary()
        {
            Clear();
        }

        /// <summary>
        /// Clears all entries in the NVPDictionary
        /// </summary>
        public void Clear()
        {
            m_oDict.Clear();
        }

        /// <summary>
        /// Adds a NVP to the NVPDictionary
        /// </summary>
        /// <param name="_Name">Name</param>
        /// <param name="_Value">Value</param>
        public void Add(String _Name, String _Value)
        {
            try
            {
                m_oDict.Add(_Name, _Value);
            }
            catch (Exception ex)
            {
                throw new Exception("Error adding value to dictionary! Name=" + _Name + " Value=" + _Value, ex);
            }
        }

        /// <summary>
        /// Adds a NVP to the NVPDictionary
        /// </summary>
        /// <param name="nvp">NVP to add</param>
        public void Add(Data.NVP nvp)
        {
            Add(nvp.Name, nvp.Value);
        }

        /// <summary>
        /// Gets the value of a NVP by its index
        /// </summary>
        /// <param name="_Index">index to return the value from</param>
        /// <returns>returns the found value or throws exception if not found</returns>
        public string GetValue(int _Index)
        {
            try
            {
                return m_oDict.Values.ElementAt(_Index);
            }
            catch (Exception ex)
            {
                throw new Exception("Error retrieving value for parameter Index=" + _Index.ToString(), ex);
            }
        }

        public string GetKey(int _Index)
        {
            try
            {
                return m_oDict.Keys.ElementAt(_Index);
            }
            catch (Exception ex)
            {
                throw new Exception("Error retrieving key for parameter Index=" + _Index.ToString(), ex);
            }
        }

        
        /// <summary>
        /// Returns the value of a NVP by its key
        /// </summary>
        /// <param name="_Name">key to find the value for</param>
        /// <returns>value of found key or exception if not found</returns>
        public string GetValue(string _Name)
        {
            try
            {                
                string sValue = m_oDict[_Name];
                if (string.IsNullOrEmpty(sValue))
                    throw new ArgumentException("Value is null or empty!");

                return sValue;
            }
            catch (Exception ex)
            {
                throw new Exception("Error retrieving value for parameter Name=" + _Name, ex);
            }
        }

        /// <summary>
        /// Returns the value of a NVP by its key
        /// </summary>
        /// <param name="_Name">key to find the value for</param>
        /// <returns>value of found key or exception if not found</returns>
        public string GetValue(string _Name, bool bCheck)
        {
            try
            {
                return GetValue(_Name);
            }
            catch (Exception ex)
            {
                if (bCheck)
                    throw ex;
                else
                    return ""; 
            }
        }

        /// <summary>
        /// Changes a value of an existing NVP
        /// </summary>
        /// <param name="_Name">key to find the NVP</param>
        /// <param name="_Value">value to set for the NVP</param>
        public void SetValue(string _Name, string _Value)
        {
            try
            {
                // Adds the key if it is missing, so this also acts as an upsert.
                m_oDict[_Name] = _Value;
            }
            catch (Exception ex)
            {
                throw new Exception("Error setting value for parameter Name=" + _Name, ex);
            }
        }

        /// <summary>
        /// Returns the number of entries in the NVP 
        /// </summary>
        /// <returns>nummer of entries in the NVP </returns>
        public int Count()
        {
            return m_oDict.Count();
        }

        /// <summary>
        /// Removes a NVP from the dictionary.
        /// </summary>
        /// <param name="_Name"></param>
        public void Remove(string _Name)
        {
            // A missing key is ignored; Remove reports it by returning false, not by throwing.
            try
            {
                m_oDict.Remove(_Name);
            }
            catch (Exception)
            {
                
            }
        }

        /// <summary>
        /// Returns the dictionary as an array of NVP
        /// </summary>
        /// <returns>NVP[] of the dictionary</returns>
        public Data.NVP[] ToArray()
        {
            Data.NVP[] arr = new Data.NVP[Count()];       
            int i = 0;      
            // The output is sorted by key with ordinal comparison.
            foreach(KeyValuePair< string,string> de in new SortedDictionary<string,string>(m_oDict))
            {
                arr[i++] = new Data.NVP(de.Key, de.Value);
            }
            return arr;
        }
    }
}
