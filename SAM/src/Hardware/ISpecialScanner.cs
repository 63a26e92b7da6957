using System.IO.Ports;

namespace SAM.Hardware
{

    /// <summary>
    /// Interface to specify specific scanners communication. Some scanners send control 
    /// characters at the end of their communication that have to be replaced e.g. to get usable barcodes.
    /// To provide these replacements for multiple scanners with specific character conversions the Startup(SerialPort serialPort) and 
    /// ConvertScanString(string scanString) will be called so the scanner can handle these.
    /// </summary>
    internal interface ISpecialScanner
    {
        /// <summary>
        /// Assume received string, do the implementation specific conversion of control characters and hand over the 
        /// converted string
        /// </summary>
        /// <param name="scanString">String send by the scanner</param>
        /// <returns>Converted string</returns>

        string ConvertScanString(string scanString);

        /// <summary>
        /// Prepare the serial port for the specific scanner before it gets opened
        /// </summary>
        /// <param name="serialPort">SerialPort for the scanner</param>
        void Startup(SerialPort serialPort);
    }
}
