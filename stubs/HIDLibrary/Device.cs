// Stand-in: the base of the device stand-ins (Cydetro, Bip, Js) behind the HIDLibrary stand-in.
// A device answers each report written to it on its own thread, a short while after the write
// (so the answer comes after sendCommand has returned), one answer per report, in order, to the
// handle that wrote it. Its state lives in a key=value file next to the control file.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;

namespace HIDLibrary
{
    internal abstract class Device
    {
        private const int ReplyDelayMs = 30;
        private static readonly List<Device> plugged = new List<Device>();

        public readonly string Name;
        public readonly int VendorId, ProductId;
        private readonly int reportLength;
        private readonly List<HidDevice> open = new List<HidDevice>();
        private readonly BlockingCollection<Action> work = new BlockingCollection<Action>();
        protected readonly State State;

        protected Device(string name, int vendorId, int productId, int reportLength)
        {
            Name = name; VendorId = vendorId; ProductId = productId; this.reportLength = reportLength;
            State = new State(Path.Combine(Control.Folder, "dorvenia-" + name + ".state"));
            var thread = new Thread(() => { foreach (var a in work.GetConsumingEnumerable()) try { a(); } catch (Exception) { } });
            thread.IsBackground = true;
            thread.Start();
        }

        internal static Device[] Plugged() { lock (plugged) return plugged.ToArray(); }

        internal static Device Find(string name) { return Plugged().FirstOrDefault(d => d.Name == name); }

        /// <summary>Plugs the named device (cydetro, bip, js); a code sets its operator code.</summary>
        internal static void Plug(string name, string code)
        {
            Device d = Find(name), fresh = null;
            if (d == null)
                d = fresh = name == "cydetro" ? new CydetroDevice() : name == "bip" ? new BipDevice()
                          : name == "js" ? (Device)new JsDevice() : null;
            if (d == null) return;
            if (int.TryParse(code, out int gestore)) d.Post(() => { d.State.Set("gestore", gestore); d.State.Save(); });
            if (fresh != null) lock (plugged) plugged.Add(fresh);
        }

        internal static void Unplug(string name)
        {
            var d = Find(name);
            if (d == null) return;
            lock (plugged) plugged.Remove(d);
            d.work.CompleteAdding();
            HidDevice[] handles;
            lock (d.open) { handles = d.open.ToArray(); d.open.Clear(); }
            foreach (var h in handles) h.RaiseRemoved();
        }

        internal void Attach(HidDevice h) { lock (open) if (Plugged().Contains(this)) open.Add(h); }
        internal void Detach(HidDevice h) { lock (open) open.Remove(h); }

        /// <summary>Queues a written report; false when the device is gone.</summary>
        internal bool Receive(HidDevice from, byte[] report)
        {
            var due = DateTime.UtcNow.AddMilliseconds(ReplyDelayMs);
            var copy = (byte[])report.Clone();
            return Post(() =>
            {
                var wait = due - DateTime.UtcNow;
                if (wait > TimeSpan.Zero) Thread.Sleep(wait);
                Answer(from, copy);
            });
        }

        /// <summary>Runs an event (a card put on the reader...) on the device's thread.</summary>
        internal bool Post(Action a)
        {
            try { work.Add(a); return true; } catch (InvalidOperationException) { return false; }
        }

        /// <summary>Answers one written report (byte 0 = report id).</summary>
        protected abstract void Answer(HidDevice from, byte[] report);

        /// <summary>Sends an input report to one handle.</summary>
        protected void Reply(HidDevice to, byte[] data)
        {
            var r = new byte[reportLength];
            Array.Copy(data, r, Math.Min(data.Length, reportLength));
            to.Deliver(r);
        }

        /// <summary>Sends an input report to every open handle.</summary>
        protected void Push(byte[] data)
        {
            HidDevice[] handles;
            lock (open) handles = open.ToArray();
            foreach (var h in handles) Reply(h, data);
        }

        protected static int BE(byte[] b, int at, int len) { int v = 0; for (int i = 0; i < len; i++) v = (v << 8) | b[at + i]; return v; }
        protected static int LE(byte[] b, int at, int len) { int v = 0; for (int i = len - 1; i >= 0; i--) v = (v << 8) | b[at + i]; return v; }
        protected static void PutBE(byte[] b, int at, int len, long v) { for (int i = len - 1; i >= 0; i--, v >>= 8) b[at + i] = (byte)v; }
        protected static void PutLE(byte[] b, int at, int len, long v) { for (int i = 0; i < len; i++, v >>= 8) b[at + i] = (byte)v; }
    }

    /// <summary>A key=value text file: device state, a Bi card, a Js tag.</summary>
    internal class State
    {
        private readonly string path;
        private readonly Dictionary<string, string> values = new Dictionary<string, string>();

        public State(string path)
        {
            this.path = path;
            if (File.Exists(path))
                foreach (var line in File.ReadAllLines(path))
                {
                    int eq = line.IndexOf('=');
                    if (eq > 0) values[line.Substring(0, eq).Trim()] = line.Substring(eq + 1).Trim();
                }
        }

        public bool Has(string key) { return values.ContainsKey(key); }
        public string Get(string key, string dflt) { return values.TryGetValue(key, out var v) ? v : dflt; }
        public long Long(string key, long dflt) { return long.TryParse(Get(key, ""), out var v) ? v : dflt; }
        public int Int(string key, int dflt) { return (int)Long(key, dflt); }

        public byte[] Bytes(string key, int length = -1, byte[] dflt = null)
        {
            if (dflt != null && !Has(key)) return dflt;
            var hex = Get(key, "");
            if (length < 0) length = hex.Length / 2;
            var b = new byte[length];
            for (int i = 0; i < length && 2 * i + 1 < hex.Length; i++) b[i] = Convert.ToByte(hex.Substring(2 * i, 2), 16);
            return b;
        }

        public void Set(string key, object value)
        {
            values[key] = value is byte[] b ? BitConverter.ToString(b).Replace("-", "") : Convert.ToString(value);
        }

        public void Save() { File.WriteAllLines(path, values.Select(kv => kv.Key + "=" + kv.Value)); }
    }
}
