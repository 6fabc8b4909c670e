// Stands in for the aximp wrapper AxctlUSBHID.AxUSBHID of the USB-HID magnetic-stripe reader
// (002's ctlUSBHID control). No ActiveX is created: opening the port reads a swipe from the file
// named by the environment variable CARD_READER_FILE (its text is the track data) and raises
// CardDataChanged through the control's event interface, __USBHID.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Controls;

namespace AxctlUSBHID
{
    public class AxUSBHID : Control, ISupportInitialize, ctlUSBHID.__USBHID
    {
        private readonly DeviceFile swipes = new DeviceFile("CARD_READER_FILE");
        private bool portOpen;

        public event EventHandler CardDataChanged;

        public string CardData { get; set; } = string.Empty;

        /// <summary>The designer's saved ActiveX state; nothing reads it.</summary>
        public AxHost.State OcxState { get; set; }

        public bool PortOpen
        {
            get { return portOpen; }
            set
            {
                portOpen = value;
                if (!value) return;
                string swipe = swipes.TakeNew();
                if (swipe == null) return;
                CardData = swipe;
                ((ctlUSBHID.__USBHID)this).CardDataChanged();
            }
        }

        void ctlUSBHID.__USBHID.CardDataChanged()
        {
            CardDataChanged?.Invoke(this, EventArgs.Empty);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
