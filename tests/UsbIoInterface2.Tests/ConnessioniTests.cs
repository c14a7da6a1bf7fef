/*
 * Drives the HID connection classes against devices whose state is set by lines appended to a
 * control file named by the DORVENIA_USB environment variable. Each test writes plug, unplug or
 * card lines through Control, then connects and sends frames built by Cydetro or Js while a Probe
 * collects the replies. Probe also checks that sendCommand runs its completion callback before
 * returning, and that no reply reaches the handler earlier than that.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using Xunit;

namespace UsbIoInterface2.Tests
{
    /// <summary>007's connections against the device stand-ins, driven by the control file.</summary>
    public class ConnessioniTests
    {
        /// <summary>
        /// A fresh folder per run keeps control lines from earlier runs out of the file.
        /// </summary>
        static readonly string Usb = Path.Combine(Path.GetTempPath(), "usbtests-" + Guid.NewGuid().ToString("N"), "usb.txt");

        static ConnessioniTests()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Usb));
            // Setting this in the static constructor puts it in place before any connection object
            // in these tests is created.
            Environment.SetEnvironmentVariable("DORVENIA_USB", Usb);
        }

        /// <summary>
        /// Lines are only ever appended. The 600 ms pause gives the file's reader time to act, and
        /// assertions made right after a Control call, such as gone after an unplug, depend on it.
        /// </summary>
        static void Control(string line) { File.AppendAllText(Usb, line + "\n"); Thread.Sleep(600); }

        /// <summary>Collects what the device sends; a reply must come after sendCommand returned.</summary>
        class Probe
        {
            public readonly BlockingCollection<byte[]> Inbox = new BlockingCollection<byte[]>();
            volatile bool sent, early;
            /// <summary>
            /// early is set when a reply arrives before Post's callback has marked the command
            /// sent; the flag is checked later, in Next.
            /// </summary>
            public void Received(IAsyncResult r) { if (!sent) early = true; Inbox.Add((byte[])r.AsyncState); }
            bool failedOnce;
            /// <summary>As Received, but the handler fails on the first report, as a program's handler may.</summary>
            public void ReceivedFailingOnce(IAsyncResult r) { if (!failedOnce) { failedOnce = true; throw new InvalidOperationException(); } Received(r); }
            /// <summary>
            /// The assertion requires sendCommand to call the completion callback synchronously,
            /// before it returns.
            /// </summary>
            public void Post(Action<byte[], AsyncCallback, AsyncCallback> send, byte[] cmd) { sent = false; send(cmd, r => sent = true, null); Assert.True(sent); }
            public byte[] Send(Action<byte[], AsyncCallback, AsyncCallback> send, byte[] cmd) { Post(send, cmd); return Next(); }
            /// <summary>
            /// Waits up to 3 s for a reply, then fails with "no reply".
            /// </summary>
            public byte[] Next() { Assert.True(Inbox.TryTake(out var m, 3000), "no reply"); Assert.False(early, "reply before sendCommand returned"); return m; }
        }

        /// <summary>
        /// Builds a 30-byte frame: 0xFA at 0, the command at 1, the operator code big-endian in
        /// bytes 4 and 5, the packet at 7, the ASCII number from 8, and its length at 27. For 12345
        /// (0x3039), f[4] is 0x30 and f[5] is 0x39; "3351234567" fills bytes 8 to 17 and sets f[27]
        /// to 10.
        /// </summary>
        static byte[] Cydetro(int cmd, int gestore, int packet, string number = "")
        {
            var f = new byte[30];
            f[0] = 0xFA; f[1] = (byte)cmd; f[5] = (byte)gestore; f[4] = (byte)(gestore >> 8); f[7] = (byte)packet;
            Encoding.ASCII.GetBytes(number, 0, number.Length, f, 8);
            f[27] = (byte)number.Length;
            return f;
        }

        /// <summary>
        /// Builds a 64-byte frame with a 10-byte header: command, packet index at 2, sub-command at
        /// 3, packet total at 5, data length at 7, and the sum of the data bytes big-endian in 8
        /// and 9. This leaves room for at most 54 data bytes. For Code(555) = {0, 0, 2, 43}, the
        /// length is 4, the sum is 45, f[8] is 0 and f[9] is 45.
        /// </summary>
        static byte[] Js(int cmd, int sub, byte[] data, int index = 1, int total = 1)
        {
            var f = new byte[64];
            f[0] = (byte)cmd; f[2] = (byte)index; f[3] = (byte)sub; f[5] = (byte)total; f[7] = (byte)data.Length;
            data.CopyTo(f, 10);
            int sum = data.Sum(b => b);
            f[8] = (byte)(sum >> 8); f[9] = (byte)sum;
            return f;
        }

        /// <summary>
        /// On a little-endian machine this gives the big-endian bytes, so 555 becomes {0, 0, 2,
        /// 43}.
        /// </summary>
        static byte[] Code(int gestore) { return BitConverter.GetBytes(gestore).Reverse().ToArray(); }

        [Fact]
        public void Connect_without_device_calls_connectionFailed()
        {
            Control("unplug cydetro");
            bool failed = false, elapsed = false;
            new HidConnection().connect(0x1971, 0x04, r => elapsed = true, r => failed = true, null, null);
            // failed is already true when connect returns, so the failure callback runs
            // synchronously.
            Assert.True(failed);
            Assert.False(elapsed);
        }

        [Fact]
        public void Cydetro_packet_written_is_read_back_and_a_wrong_operator_code_is_refused()
        {
            Control("plug cydetro 12345");
            var p = new Probe();
            var c = new HidConnection();
            c.connect(0x1971, 0x04, null, null, p.Received, null);
            var r = p.Send(c.sendCommand, Cydetro(0xC4, 12345, 1, "3351234567"));
            Assert.Equal(new byte[] { 0xF0, 1 }, r.Take(2));
            Assert.Equal(0xA5, r[4]);
            r = p.Send(c.sendCommand, Cydetro(0xC5, 12345, 1));
            Assert.Equal(1, r[10]);
            // The read-back reply carries the number from byte 11, with its length in byte 29.
            Assert.Equal("3351234567", Encoding.ASCII.GetString(r, 11, r[29]));
            r = p.Send(c.sendCommand, Cydetro(0xC5, 999, 1));
            Assert.Equal(new byte[] { 0x5A, 0x55 }, r.Skip(4).Take(2));
        }

        [Fact]
        public void After_unplug_the_disconnected_callback_runs_and_connect_works_again()
        {
            Control("plug cydetro 4242");
            var p = new Probe();
            var c = new HidConnection();
            bool gone = false;
            c.connect(0x1971, 0x04, null, null, p.Received, r => gone = true);
            p.Send(c.sendCommand, Cydetro(0xC4, 4242, 7, "3400000007"));
            Control("unplug cydetro");
            Assert.True(gone);
            Assert.False(c.isConnected());
            Control("plug cydetro");
            bool elapsed = false;
            // On success, the callback in the third slot runs, again before connect returns.
            c.connect(0x1971, 0x04, r => elapsed = true, null, p.Received, null);
            Assert.True(elapsed);
            // Packet 7, written before the unplug, is still readable after the device is plugged
            // back in.
            var r7 = p.Send(c.sendCommand, Cydetro(0xC5, 4242, 7));
            Assert.Equal("3400000007", Encoding.ASCII.GetString(r7, 11, r7[29]));
        }

        [Fact]
        public void Bip_writes_a_card_put_on_it_and_shows_it_when_put_back()
        {
            Control("plug bip");
            var p = new Probe();
            var c = new HidConnection64();
            c.connect(0x1980, 0x01, null, null, p.ReceivedFailingOnce, null);
            var info = new byte[64];
            info[0] = 5;
            p.Post(c.sendCommand, info); // its reply fails in the handler; the replies after it still come
            Assert.Equal(new byte[] { 5, 1 }, p.Send(c.sendCommand, info).Take(2));
            var w = new byte[64];
            // The int 4321 at offset 5 (little-endian), byte 9 and bytes 16 to 63 are what the
            // later read must reproduce.
            w[0] = 2; w[2] = 1; w[3] = 0x10; w[4] = 0x11; BitConverter.GetBytes(4321).CopyTo(w, 5); w[9] = 3; w[17] = 10; w[20] = 7;
            p.Post(c.sendCommand, w);
            // The write reply comes only once a card is placed; placing it a second time produces
            // a read reply instead.
            Control("card operatore.card");
            Assert.Equal(new byte[] { 2, 1 }, p.Next().Take(2));
            Control("card operatore.card");
            var r = p.Next();
            Assert.Equal(new byte[] { 3, 1 }, r.Take(2));
            Assert.Equal(4321, BitConverter.ToInt32(r, 5));
            Assert.Equal(w.Skip(9).Take(1).Concat(w.Skip(16)), r.Skip(9).Take(1).Concat(r.Skip(16)));
        }

        [Fact]
        public void Js_configuration_written_is_read_back_in_the_device_layout_and_a_wrong_code_gets_74()
        {
            Control("plug js 555");
            var p = new Probe();
            var c = new JsHidConnection64();
            c.connect(0x1981, 0x01, null, null, p.ReceivedFailingOnce, null);
            p.Post(c.sendCommand, Js(60, 85, Code(555))); // its reply fails in the handler; the replies after it still come
            var cfg = new byte[46];
            Code(555).CopyTo(cfg, 0); cfg[8] = 0x5F; Encoding.ASCII.GetBytes("PROVA   ").CopyTo(cfg, 12);
            cfg[22] = 3; cfg[28] = 5; cfg[39] = 7; cfg[44] = 30; cfg[45] = 15;
            Assert.Equal(new byte[] { 172, 0, 1, 89 }, p.Send(c.sendCommand, Js(60, 170, cfg)).Take(4));
            var r = p.Send(c.sendCommand, Js(60, 85, Code(555)));
            Assert.Equal(new byte[] { 172, 0, 1, 89, 0, 1, 0, 34 }, r.Take(8));
            Assert.Equal(0x5F, r[14]);
            Assert.Equal("PROVA   ", Encoding.ASCII.GetString(r, 18, 8));
            // The read reply puts fields at other offsets than the written ones: bytes written at
            // 22, 28, 39, 44 and 45 come back at 28, 34, 41, 42 and 43.
            Assert.Equal(new byte[] { 3, 5, 7, 30, 15 }, new[] { r[28], r[34], r[41], r[42], r[43] });
            // Command 62, sent with codes 1 and 2 (neither is the plugged 555), is answered with
            // 74 in byte 3.
            Assert.Equal(new byte[] { 174, 0, 1, 74 }, p.Send(c.sendCommand, Js(62, 0, Code(1).Concat(Code(2)).ToArray())).Take(4));
        }

        [Fact]
        public void Js_price_table_written_in_packets_comes_back_as_the_154_stream()
        {
            Control("plug js 555");
            var p = new Probe();
            var c = new JsHidConnection64();
            c.connect(0x1981, 0x01, null, null, p.Received, null);
            // The table is 68 bytes: the code, four zero bytes, 0x5F000000 big-endian, then 14
            // four-byte entries (i/7+1, i%7, 0, 10i). For example, i=8 gives {2, 1, 0, 80}.
            var table = Code(555).Concat(new byte[4]).Concat(Code(0x5F000000))
                        .Concat(Enumerable.Range(0, 14).SelectMany(i => new byte[] { (byte)(i / 7 + 1), (byte)(i % 7), 0, (byte)(10 * i) })).ToArray();
            // A Js frame holds at most 54 data bytes, so the table goes as packet 1 of 2 (54
            // bytes) and packet 2 of 2 (14 bytes).
            Assert.Equal(new byte[] { 171, 0, 1, 89, 0, 2 }, p.Send(c.sendCommand, Js(59, 255, table.Take(54).ToArray(), 1, 2)).Take(6));
            Assert.Equal(new byte[] { 171, 0, 2, 89, 0, 2 }, p.Send(c.sendCommand, Js(59, 255, table.Skip(54).ToArray(), 2, 2)).Take(6));
            Assert.Equal(new byte[] { 171, 0, 1, 89, 0, 1, 0, 0 }, p.Send(c.sendCommand, Js(59, 15, Code(555).Concat(new byte[4]).ToArray())).Take(8));
            // After the sub-command 15 reply, two more frames starting with 154 arrive without
            // anything further being sent.
            var s1 = p.Next();
            var s2 = p.Next();
            Assert.Equal(new byte[] { 154, 0, 1, 15, 0, 2, 0, 54 }, s1.Take(8));
            Assert.Equal(new byte[] { 154, 0, 2, 15, 0, 2, 0, 7 }, s2.Take(8));
            // Together the two frames rebuild everything after the first 8 table bytes: 53 bytes
            // from offset 11 of the first and 7 from offset 10 of the second, 60 in all.
            Assert.Equal(table.Skip(8), s1.Skip(11).Take(53).Concat(s2.Skip(10).Take(7)));
        }
    }
}
