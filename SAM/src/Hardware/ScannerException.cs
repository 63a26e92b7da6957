using System;


namespace SAM.Hardware
{
    /// <summary>
    /// Scanner device exception
    /// </summary>
    public class ScannerException : Exception
    {
        /// <summary>
        /// Create exception
        /// </summary>
        public ScannerException()
            : base()
        {
        }

        /// <summary>
        /// Create exception
        /// </summary>
        /// <param name="errorMsg">error message</param>
        public ScannerException(string errorMsg)
            : base(errorMsg)
        {
        }

        /// <summary>
        /// Create exception
        /// </summary>
        /// <param name="errorMsg">error message</param>
        /// <param name="innerException">inner exception</param>
        public ScannerException(string errorMsg, Exception innerException)
            : base(errorMsg, innerException)
        {
        }
    }
}
