// Stand-in for the HIDLibrary USB HID layer (no registry serves it): only the members that
// UsbIoInterface2 calls. Devices are the stand-ins registered in this folder; none is plugged yet.
using System;
using System.Collections.Generic;
using System.Linq;

namespace HIDLibrary
{
    public static class HidDevices
    {
        internal static readonly List<HidDevice> Plugged = new List<HidDevice>();

        /// <summary>The plugged devices with this vendor and product ID.</summary>
        public static HidDevice[] Enumerate(int vendorId, int productId)
        {
            lock (Plugged)
                return Plugged.Where(d => d.Attributes.VendorId == vendorId && d.Attributes.ProductId == productId).ToArray();
        }
    }

    public class HidDeviceAttributes
    {
        public int VendorId { get; internal set; }
        public int ProductId { get; internal set; }
    }

    public class HidReport
    {
        public byte ReportId { get; }
        public byte[] Data { get; }
        public HidReport(byte reportId, byte[] data) { ReportId = reportId; Data = data; }
        /// <summary>The report id followed by the data, as it came from the device.</summary>
        public byte[] GetBytes()
        {
            var bytes = new byte[Data.Length + 1];
            bytes[0] = ReportId;
            Array.Copy(Data, 0, bytes, 1, Data.Length);
            return bytes;
        }
    }

    public delegate void ReadReportCallback(HidReport report);
    public delegate void RemovedEventHandler();

    public abstract class HidDevice
    {
        public HidDeviceAttributes Attributes { get; } = new HidDeviceAttributes();
        public event RemovedEventHandler Removed;
        public bool IsOpen { get; private set; }

        protected HidDevice(int vendorId, int productId)
        {
            Attributes.VendorId = vendorId;
            Attributes.ProductId = productId;
        }

        public void Open() { IsOpen = true; }
        public void Close() { IsOpen = false; }

        /// <summary>Writes one output report: byte 0 is the report id.</summary>
        public abstract bool Write(byte[] data);

        /// <summary>Calls back once with the next input report the device sends.</summary>
        public abstract void ReadReport(ReadReportCallback callback);

        protected void RaiseRemoved() { Removed?.Invoke(); }
    }
}
