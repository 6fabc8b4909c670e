// Stands in for the aximp wrapper AxMSCommLib.AxMSComm of the MSComm serial-port control, through
// which the check reader is read. No ActiveX and no port: opening the port reads one check line
// from the file named by the environment variable CHECK_READER_FILE; it is put in the input
// buffer and, with RThreshold above 0, OnComm is raised with CommEvent 2 (data received).
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Controls;

namespace AxMSCommLib
{
    public class AxMSComm : Control, ISupportInitialize
    {
        private readonly DeviceFile checks = new DeviceFile("CHECK_READER_FILE");
        private bool portOpen;
        private string buffer = string.Empty;

        public event EventHandler OnComm;

        public short CommPort { get; set; } = 1;
        public string Settings { get; set; } = "9600,N,8,1";
        public short RThreshold { get; set; }
        public short CommEvent { get; private set; }

        /// <summary>The designer's saved ActiveX state; nothing reads it.</summary>
        public AxHost.State OcxState { get; set; }

        /// <summary>Returns and empties the input buffer, as MSComm does.</summary>
        public object Input
        {
            get { string text = buffer; buffer = string.Empty; return text; }
        }

        public bool PortOpen
        {
            get { return portOpen; }
            set
            {
                portOpen = value;
                if (!value) return;
                string line = checks.TakeNew();
                if (line == null) return;
                buffer += line;
                if (RThreshold <= 0) return;
                CommEvent = 2;
                OnComm?.Invoke(this, EventArgs.Empty);
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
