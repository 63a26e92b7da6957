using System;
using System.Runtime.InteropServices;
using System.IO;

namespace SyviRen.Tools
{
    /// <summary>
    /// Sends bytes unchanged to the Windows spooler with data type "RAW", so the printer driver
    /// does not render them.
    /// </summary>
    public static class RawPrinterHelper
    {
        // Structure and API declarions:
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        private class DOCINFOA
        {
            /// <summary>
            /// The field order must stay as it is: it mirrors DOC_INFO_1A, which StartDocPrinter
            /// receives with level 1.
            /// </summary>
            [MarshalAs(UnmanagedType.LPStr)]
            public string pDocName;
            [MarshalAs(UnmanagedType.LPStr)]
            public string pOutputFile;
            [MarshalAs(UnmanagedType.LPStr)]
            public string pDataType;
        }

        #region prototype

        /// <summary>
        /// The ANSI entry point matches the LPStr marshalling of the printer name.
        /// </summary>
        [DllImport("winspool.Drv", EntryPoint = "OpenPrinterA", SetLastError = true, CharSet = CharSet.Ansi, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool OpenPrinter([MarshalAs(UnmanagedType.LPStr)] string szPrinter, out IntPtr hPrinter, IntPtr pd);

        [DllImport("winspool.Drv", EntryPoint = "ClosePrinter", SetLastError = true, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool ClosePrinter(IntPtr hPrinter);

        [DllImport("winspool.Drv", EntryPoint = "StartDocPrinterA", SetLastError = true, CharSet = CharSet.Ansi, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool StartDocPrinter(IntPtr hPrinter, Int32 level, [In, MarshalAs(UnmanagedType.LPStruct)] DOCINFOA di);

        [DllImport("winspool.Drv", EntryPoint = "EndDocPrinter", SetLastError = true, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool EndDocPrinter(IntPtr hPrinter);

        [DllImport("winspool.Drv", EntryPoint = "StartPagePrinter", SetLastError = true, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool StartPagePrinter(IntPtr hPrinter);

        [DllImport("winspool.Drv", EntryPoint = "EndPagePrinter", SetLastError = true, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool EndPagePrinter(IntPtr hPrinter);

        [DllImport("winspool.Drv", EntryPoint = "WritePrinter", SetLastError = true, ExactSpelling = true, CallingConvention = CallingConvention.StdCall)]
        private static extern bool WritePrinter(IntPtr hPrinter, IntPtr pBytes, Int32 dwCount, out Int32 dwWritten);

        #endregion

        #region private string fields

        /// <summary>
        /// Static, so one name is shared by every job from every caller until it is changed.
        /// </summary>
        private static string _szDocName = "RawPrintHelper RAW Dokument";
		public static string DocumentName
		{
			get
			{
				return _szDocName;
			}
			set
			{
				if (_szDocName != value)
				{
					_szDocName = value;
				}
			}
		}

		#endregion

        // Send a raw byte array to the printer:
        // SendBytesToPrinter()
        // When the function is given a printer name and an unmanaged array
        // of bytes, the function sends those bytes to the print queue.
        // Throws an exception on failure.
        private static void SendBytesToPrinter(string szPrinterName, IntPtr pBytes, Int32 dwCount)
        {
            Int32 dwError = 0, dwWritten = 0;
            IntPtr hPrinter = new IntPtr(0);
            DOCINFOA di = new DOCINFOA();
            bool bSuccess = false;

            di.pDocName = _szDocName;
            di.pDataType = "RAW";

            //Open printer
            if (OpenPrinter(szPrinterName.Normalize(), out hPrinter, IntPtr.Zero) == true)
            {
                //Start Document
                if (StartDocPrinter(hPrinter, 1, di) == true)
                {
                    // StartPage
                    if (StartPagePrinter(hPrinter) == true)
                    {
                        //Write bytes to print
                        bSuccess = WritePrinter(hPrinter, pBytes, dwCount, out dwWritten);
                        // Each stage that was started is ended in reverse order, even when the
                        // write failed, so the printer handle is always closed once opened.
                        EndPagePrinter(hPrinter);
                    }
                    EndDocPrinter(hPrinter);
                }
                ClosePrinter(hPrinter);
            }
            // If writing to printer failed put out an error message
            if (bSuccess == false)
            {
                // Reads the error code left by the winspool calls, which are declared with
                // SetLastError.
                dwError = Marshal.GetLastWin32Error();
                throw new Exception("Printer Error: error code = " + dwError.ToString());
            }
        }


        // SendFileToPrinter()
        // When the function is given a file name, it opens the file, takes all bytes and passes them
        // to a function which sends raw data to the printer
        public static void SendFileToPrinter(string szPrinterName, string szFileName)
        {
            // The file must exist. Lengths over Int32.MaxValue make Convert.ToInt32 throw.
            FileStream fs = new FileStream(szFileName, FileMode.Open, FileAccess.Read);
            BinaryReader br = new BinaryReader(fs);
            Byte[] bytes = new Byte[fs.Length];
            IntPtr pUnManagedBytes = new IntPtr(0);
            int iFileLengthInBytes;

            // allocate unmanaged memory to hold file.
            iFileLengthInBytes = Convert.ToInt32(fs.Length);

            // Read a complete file.
            bytes = br.ReadBytes(iFileLengthInBytes);
            // Closing the reader also closes the FileStream.
            br.Close();

            // WritePrinter takes a pointer, so the bytes are copied to unmanaged memory. The
            // finally block frees that memory even when printing throws.
            pUnManagedBytes = Marshal.AllocCoTaskMem(iFileLengthInBytes);
            Marshal.Copy(bytes, 0, pUnManagedBytes, iFileLengthInBytes);

            try
            {
                SendBytesToPrinter(szPrinterName, pUnManagedBytes, iFileLengthInBytes);
            }
            finally
            {
                Marshal.FreeCoTaskMem(pUnManagedBytes);
            }
        }

        // When the function is given a string and a printer name,
        // the function sends the bytes of the string to the printer as raw bytes.
        public static void SendStringToPrinter(string szPrinterName, string szString)
        {
            // The byte count equals the character count only for single-byte ANSI code pages.
            IntPtr pBytes;
            Int32 dwCount;

            // How many characters are in the string. Do not put a zero char at the end.
            dwCount = szString.Length;
            // Assume that the printer is expecting ANSI text, and then convert
            // the string to ANSI text.
            pBytes = Marshal.StringToCoTaskMemAnsi(szString);

            try
            {
                // Send the converted ANSI string to the printer.
                SendBytesToPrinter(szPrinterName, pBytes, dwCount);
            }
            finally
            {
                Marshal.FreeCoTaskMem(pBytes);
            }
        }
	}
}
