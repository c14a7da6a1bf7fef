// Stand-in for the Js (64-byte reports; VID 0x1981, PID 0x01 chosen here, the real IDs being
// unknown), the device's side only. Frame: code, index (BE 2), sub-command / result, total (BE 2),
// data length (BE 2), payload sum (BE 2), payload (<= 54). The reply code is the command + 112;
// results 89 OK, 78 failed, 74 operator code, 75 no licence, 76 token, 77 serial, 79 checksum,
// 65 no tag, 66 tag not blank, 67 no reading head. 52 info, 60 configuration (85 read, 170 write),
// 64 operator info, 59 price table (255 written in packets, 15 read back as 171 then a 154 stream),
// 66 end, 62 operator-code change, 80 token, 81 tag read/write, 82 tag reset/set.
// A tag is a key=value file: seriale, profilo (0 no licence, 1 blank, 3 user), gestore, decimali,
// gruppo, flag, credito, licenza; an absent file is a blank tag.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace HIDLibrary
{
    internal class JsDevice : Device
    {
        private readonly Random random = new Random();
        private int token;
        private List<byte> prices;

        public JsDevice() : base("js", 0x1981, 0x01, 64) { }

        protected override void Answer(HidDevice from, byte[] report)
        {
            var f = new byte[64];
            Array.Copy(report, 1, f, 0, Math.Min(64, report.Length - 1));
            int cmd = f[0], sub = f[3], index = BE(f, 1, 2), total = BE(f, 4, 2), len = BE(f, 6, 2), code = cmd + 112;
            var p = new byte[54];
            Array.Copy(f, 10, p, 0, 54);
            int gestore = State.Int("gestore", 0), sum = 0;
            for (int i = 0; i < len && i < 54; i++) sum += p[i];
            Action<int> result = res => Send(from, code, index, res, total, p, 0);
            if (len > 54) { result(78); return; }
            if ((sum & 0xFFFF) != BE(f, 8, 2)) { result(79); return; }
            if ((cmd == 52 || cmd == 60 || cmd == 64 || cmd == 59 && (sub == 15 || index == 1)) && BE(p, 0, 4) != gestore) { result(74); return; }
            var cfg = Configuration();
            switch (cmd)
            {
                case 52:
                    var info = new List<byte>(State.Bytes("cpu", 8, new byte[] { 0x19, 0x81, 0, 0, 0, 0, 0, 1 }));
                    info.AddRange(Encoding.ASCII.GetBytes("01.02.00" + "01.00.00"));
                    if (Control.ReaderPresent) info.AddRange(State.Bytes("testa", 8, new byte[] { 0x19, 0x81, 0, 0, 0, 0, 0, 2 }).Concat(Encoding.ASCII.GetBytes("01.01.00" + "01.00.00")));
                    Send(from, code, index, 89, total, info.ToArray(), info.Count);
                    break;
                case 60 when sub == 85:
                    PutBE(cfg, 0, 4, gestore);
                    Send(from, code, index, 89, total, cfg, 34);
                    break;
                case 60 when sub == 170:
                    Array.Copy(p, 8, cfg, 4, 4);       // creation date
                    Array.Copy(p, 12, cfg, 8, 23);     // name ... BT group
                    cfg[31] = p[39]; cfg[32] = p[44]; cfg[33] = p[45];
                    State.Set("configurazione", cfg); State.Save();
                    result(89);
                    break;
                case 64 when sub == 85:
                    Send(from, code, index, 89, total, State.Bytes("info_gestore", 30, Encoding.ASCII.GetBytes(new string(' ', 30))), 30);
                    break;
                case 64 when sub == 170:
                    State.Set("info_gestore", p.Skip(4).Take(30).ToArray()); State.Save();
                    result(89);
                    break;
                case 59 when sub == 15:
                    result(89);
                    var table = new List<byte> { cfg[18] };
                    table.AddRange(State.Bytes("fasce_data", 4));
                    table.AddRange(State.Bytes("fasce", -1, new byte[] { 1, 0, 0, 0, 2, 0, 0, 0 }));
                    int packets = (table.Count + 53) / 54;
                    for (int i = 0; i < packets; i++)
                    {
                        System.Threading.Thread.Sleep(5);
                        var chunk = table.Skip(54 * i).Take(54).ToArray();
                        Send(from, 154, i + 1, 15, packets, chunk, chunk.Length);
                    }
                    break;
                case 59 when sub == 255:
                    if (index == 1) prices = new List<byte>();
                    if (prices == null) { result(78); break; }
                    prices.AddRange(p.Take(len));
                    if (index == total && prices.Count >= 12)
                    {
                        State.Set("fasce_data", prices.Skip(8).Take(4).ToArray());
                        State.Set("fasce", prices.Skip(12).ToArray());
                        State.Save();
                        prices = null;
                    }
                    result(89);
                    break;
                case 66:
                    result(89);
                    break;
                case 62:
                    if (BE(p, 0, 4) != gestore) { result(74); break; }
                    State.Set("gestore", BE(p, 4, 4)); State.Save();
                    result(89);
                    break;
                case 80:
                    if (!Control.ReaderPresent) { result(67); break; }
                    token = random.Next(1, int.MaxValue);
                    var t = new byte[5];
                    PutLE(t, 0, 4, token);
                    t[4] = (byte)(cfg[28] & 0x02);     // automatic key baptism
                    Send(from, code, index, 89, total, t, 5);
                    break;
                case 81:
                case 82:
                    Tag(from, cmd, sub, index, total, p, cfg);
                    break;
                default:
                    result(78);
                    break;
            }
        }

        /// <summary>81/85 read, 81/170 write, 82/85 reset, 82/170 set code, 82/171 set code with licence.</summary>
        private void Tag(HidDevice from, int cmd, int sub, int index, int total, byte[] p, byte[] cfg)
        {
            int code = cmd + 112, res = 0, keyCode = BE(p, 4, 4);
            State tag = null;
            if (!Control.ReaderPresent) res = 67;
            else if (token == 0 || LE(p, 0, 4) != token) res = 76;
            else if ((tag = OpenTag()) == null) res = 65;
            else if ((cmd == 82 || sub == 170) && (uint)LE(p, 8, 4) != (uint)tag.Long("seriale", 0)) res = 77;
            int profile = tag == null ? 0 : tag.Int("profilo", 1);
            var serial = new byte[4];
            if (tag != null) PutLE(serial, 0, 4, tag.Long("seriale", 0));
            if (res == 0 && profile == 0 && !(cmd == 82 && sub == 171)) { Send(from, code, index, 75, total, serial, 4); return; }
            if (res == 0 && profile == 3 && cmd == 82 && sub != 85) res = 66;
            else if (res == 0 && profile == 3 && keyCode != tag.Int("gestore", 0)) res = 74;
            if (res != 0) { Send(from, code, index, res, total, p, 0); return; }
            if (cmd == 81 && sub == 170)
            {
                tag.Set("profilo", p[12]); tag.Set("gestore", keyCode); tag.Set("decimali", p[13]);
                tag.Set("gruppo", LE(p, 14, 2)); tag.Set("flag", p[16]); tag.Set("credito", (uint)LE(p, 17, 4));
            }
            else if (cmd == 82)
            {
                bool set = sub != 85;
                tag.Set("profilo", set ? 3 : 1); tag.Set("gestore", set ? keyCode : 0); tag.Set("decimali", set ? cfg[18] : 0);
                tag.Set("gruppo", set ? cfg[29] : 0); tag.Set("flag", 0); tag.Set("credito", 0);
                if (sub == 171) tag.Set("licenza", (uint)LE(p, 12, 4));
            }
            if (cmd == 82 || sub == 170) tag.Save();
            if (cmd == 82) { Send(from, code, index, 89, total, p.Skip(12).ToArray(), sub == 171 ? 4 : 0); return; }
            var key = new byte[13];
            Array.Copy(serial, key, 4);
            key[4] = (byte)tag.Int("profilo", 1);
            key[5] = (byte)tag.Int("decimali", 0);
            PutLE(key, 6, 2, tag.Int("gruppo", 0));
            key[8] = (byte)tag.Int("flag", 0);
            PutLE(key, 9, 4, tag.Long("credito", 0));
            Send(from, code, index, 89, total, key, key[4] == 3 ? 13 : 5);
        }

        /// <summary>The tag on the reader; a new one is blank, its serial taken from the file name.</summary>
        private static State OpenTag()
        {
            string file = Control.Tag;
            if (file == null) return null;
            var tag = new State(file);
            if (!tag.Has("seriale"))
            {
                uint h = 2166136261;
                foreach (char c in Path.GetFileName(file)) h = (h ^ c) * 16777619;
                tag.Set("seriale", (h & 0x7FFFFFFF) | 1);
                tag.Set("profilo", 1);
                tag.Save();
            }
            return tag;
        }

        /// <summary>The configuration in the layout the device returns it (34 bytes).</summary>
        private byte[] Configuration()
        {
            var cfg = new byte[34];
            Encoding.ASCII.GetBytes("JS      ", 0, 8, cfg, 8);
            cfg[18] = 2; cfg[19] = 1; cfg[24] = 1;
            return State.Bytes("configurazione", 34, cfg);
        }

        private void Send(HidDevice to, int code, int index, int res, int total, byte[] payload, int len)
        {
            var r = new byte[64];
            r[0] = (byte)code; r[3] = (byte)res;
            PutBE(r, 1, 2, index); PutBE(r, 4, 2, total); PutBE(r, 6, 2, len);
            int sum = 0;
            for (int i = 0; i < len; i++) sum += r[10 + i] = payload[i];
            PutBE(r, 8, 2, sum);
            Reply(to, r);
        }
    }
}
