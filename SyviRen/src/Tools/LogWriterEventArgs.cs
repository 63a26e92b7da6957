/*
 * Event data that pairs a message with its post time; both are set only through the constructor
 * and exposed read-only.
 */
using System;
using System.ComponentModel;

namespace SyviRen.Tools
{
    public class LogWriterEventArgs : EventArgs
    {
        private DateTime time;
        private String message;

        [Description("Specifies the message post time")]
        public DateTime Time
        {
            get { return time; }
        }

        [Description("Specifies the message")]
        public String Message
        {
            get { return message; }
        }

        public LogWriterEventArgs(DateTime time, String message)
        {
            this.time = time;
            this.message = message;
        }
    }
}
