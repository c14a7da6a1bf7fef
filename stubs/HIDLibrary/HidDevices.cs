// Stand-in for the HIDLibrary USB HID layer (no registry serves it): only the members that
// UsbIoInterface2 calls. The devices behind it are the device stand-ins of this folder
// (Device.cs), plugged and unplugged through the control file (Control.cs).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

namespace HIDLibrary
{
    public static class HidDevices
    {
        /// <summary>A new handle on each plugged device with this vendor and product ID.</summary>
        public static HidDevice[] Enumerate(int vendorId, int productId)
        {
            Control.Start();
            return Device.Plugged().Where(d => d.VendorId == vendorId && d.ProductId == productId)
                         .Select(d => new HidDevice(d)).ToArray();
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

    /// <summary>
    /// One open handle on a device. Each handle gets the replies to what it wrote and the reports
    /// the device sends by itself; input reports wait in order until a read is armed.
    /// </summary>
    public class HidDevice
    {
        private readonly Device device;
        private readonly Queue<HidReport> reports = new Queue<HidReport>();
        private ReadReportCallback pending;
        public HidDeviceAttributes Attributes { get; } = new HidDeviceAttributes();
        public event RemovedEventHandler Removed;
        public bool IsOpen { get; private set; }

        internal HidDevice(Device device)
        {
            this.device = device;
            Attributes.VendorId = device.VendorId;
            Attributes.ProductId = device.ProductId;
        }

        public void Open() { IsOpen = true; device.Attach(this); }

        public void Close()
        {
            Drop();
            device.Detach(this);
        }

        /// <summary>Writes one output report: byte 0 is the report id. False once unplugged.</summary>
        public bool Write(byte[] data)
        {
            return IsOpen && device.Receive(this, data);
        }

        /// <summary>Calls back once, on a pool thread, with the next input report.</summary>
        public void ReadReport(ReadReportCallback callback)
        {
            HidReport report = null;
            lock (reports)
            {
                if (!IsOpen) return;
                if (reports.Count > 0) report = reports.Dequeue(); else pending = callback;
            }
            if (report != null) ThreadPool.QueueUserWorkItem(_ => callback(report));
        }

        internal void Deliver(byte[] data)
        {
            var report = new HidReport(0, data);
            ReadReportCallback callback;
            lock (reports)
            {
                if (!IsOpen) return;
                callback = pending;
                pending = null;
                if (callback == null) { reports.Enqueue(report); return; }
            }
            ThreadPool.QueueUserWorkItem(_ => callback(report));
        }

        /// <summary>The device is gone: nothing more is delivered, Removed is raised on a pool thread.</summary>
        internal void RaiseRemoved()
        {
            Drop();
            ThreadPool.QueueUserWorkItem(_ => { try { Removed?.Invoke(); } catch (Exception) { } });
        }

        private void Drop()
        {
            lock (reports) { IsOpen = false; pending = null; reports.Clear(); }
        }
    }
}
