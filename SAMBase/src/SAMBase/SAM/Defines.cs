using System;

namespace SAMBase.SAM
{
    /// <summary>
    /// Diese Klasse definiert alle verwendeten universellen SAM-Typen. 
    /// Hier sind sowohl die SAM-API-Definitionen als auch die Arbeitsstimmungs-
    /// Definitionen enthalten.<br></br>
    /// <i>Einmalig fehlerhafte Definition führt zum Laufzeitfehler!</i>
    /// </summary>
    public class Defines
    {
        /// <summary>
        /// Konvertiert eine Zeichenkette in einen Datenkettentyp oder gibt einen
        /// Standardwert in wenn kein gültiger Datenkettentyp ermittelt werden kann.
        /// </summary>
        /// <typeparam name="TEnum">gültiger Datenkettentyp</typeparam>
        /// <param name="strEnumValue">Zeichenkette mit Datenkettenwert</param>
        /// <param name="defaultValue">Wert, der beim Fehlschlag zurückgegeben wird</param>
        public static TEnum ToEnum<TEnum>(string strEnumValue, TEnum defaultValue)
        {
            // Enum.IsDefined matches only the exact, case-sensitive member name or a numeric
            // string of a defined value, so "motor" or " Motor" returns the default rather than
            // throwing. A null string still throws ArgumentNullException here, before any default
            // is returned.
            if (!Enum.IsDefined(typeof(TEnum), strEnumValue)) return defaultValue;
            // Reached only after IsDefined succeeded, so Parse cannot fail on an unknown name.
            // TEnum must be an enum type, otherwise IsDefined already throws ArgumentException.
            return (TEnum)Enum.Parse(typeof(TEnum), strEnumValue);
        }

        #region -=-=-=-=- General Data Base Definitons -=-=-=-=-

        /// <summary>
        /// Typ eines übergebenen Artikels
        /// </summary>
        public enum ArticleType
        {
            /// <summary>
            /// unbekannt
            /// </summary>
            Unknown = 0,

            /// <summary>
            /// Actuator
            /// </summary>
            Actuator = 1,

            /// <summary>
            /// Motor
            /// </summary>
            Motor = 2,

            /// <summary>
            /// Steuerung
            /// </summary>
            Control = 3,

            /// <summary>
            /// Getriebe
            /// </summary>
            Gearbox = 4,

            /// <summary>
            /// Feldbus-Equipment
            /// </summary>
            FieldBusEquipment = 90,

            /// <summary>
            /// Sonstiges
            /// </summary>
            Miscellaneous = 999,
        }

        #endregion -=-=-=-=- General Data Base Definitons -=-=-=-=-
    }
}
