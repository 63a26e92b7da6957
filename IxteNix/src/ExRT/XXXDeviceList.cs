using System;

namespace IxteNix.ExRT {
    /// <summary>
    /// Ein Gerät eines Auftrags (Seriennummer, Artikel und die Kennungen $$CTN, $$CTE, $$CTM),
    /// nach Seriennummer sortierbar
    /// </summary>
    public struct XXXDeviceList : IComparable {
        public string SerialNumber { get; }
        public string Article { get; }
        public string CTN { get; }
        public string CTE { get; }
        public string CTM { get; }

        public XXXDeviceList(string serial, string article, string ctn, string cte, string ctm) {
            SerialNumber = serial;
            Article = article;
            CTN = ctn;
            CTE = cte;
            CTM = ctm;
        }

        public int CompareTo(object obj) {
            return string.CompareOrdinal(SerialNumber, ((XXXDeviceList)obj).SerialNumber);
        }
    }
}
