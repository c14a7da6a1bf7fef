// Stand-in for the Cydetro (VID 0x1971, PID 0x04, 32-byte reports), the device's side only.
// Request (after the report id and F0): FA, command, operator code (BE, 4), packet (BE, 2),
// data d0-d19, parity. Reply: F0 01 cmd 00 A5|5A reason 00 00 00 packet(BE, 2) data(11-30).
// C5 reads and C4 writes packets 0-9 (0-8 numbers, 9 settings), C9 reads packet 10 (version,
// counters), C7 writes 16 firmware bytes at the offset in the packet field, C8 ends the firmware
// (no reply). A header code other than the device's is refused with reason 55, an unknown command
// with 56, a firmware packet with a wrong parity with 57.
using System;
using System.Text;

namespace HIDLibrary
{
    internal class CydetroDevice : Device
    {
        private readonly byte[] firmware = new byte[0x8000];

        public CydetroDevice() : base("cydetro", 0x1971, 0x04, 32) { }

        protected override void Answer(HidDevice from, byte[] report)
        {
            if (report.Length < 32 || report[1] != 0xF0 || report[2] != 0xFA) return;
            var f = new byte[30];
            Array.Copy(report, 2, f, 0, 30);
            int cmd = f[1], packet = BE(f, 6, 2);
            var r = new byte[32];
            r[0] = 0xF0; r[1] = 1; r[2] = (byte)cmd; r[4] = 0xA5;
            PutBE(r, 9, 2, packet);
            if (BE(f, 2, 4) != State.Int("gestore", 0)) Nack(r, 0x55);
            else if (cmd == 0xC5 && packet <= 9 || cmd == 0xC9 && packet == 10) Fill(r, packet);
            else if (cmd == 0xC4 && packet <= 9)
            {
                if (!Store(packet, f)) return;       // hard reset: the device restarts, no reply
                Fill(r, packet);
            }
            else if (cmd == 0xC7 || cmd == 0xC8)
            {
                byte parity = 0;
                for (int i = 0; i < 28; i++) parity += f[i];
                if (cmd == 0xC7 && parity != f[28]) { Nack(r, 0x57); Reply(from, r); return; }
                Array.Copy(f, 8, firmware, Math.Min(packet, firmware.Length - 16), 16);
                if (cmd == 0xC8) return;              // last packet: the device restarts
            }
            else Nack(r, 0x56);
            Reply(from, r);
        }

        private static void Nack(byte[] r, int reason) { r[4] = 0x5A; r[5] = (byte)reason; }

        /// <summary>Stores a written packet; false on a hard reset.</summary>
        private bool Store(int packet, byte[] f)
        {
            if (packet < 9)
            {
                int len = Math.Min((int)f[27], 18);
                State.Set("numero" + packet, Encoding.ASCII.GetString(f, 8, len));
            }
            else
            {
                State.Set("macchina", BE(f, 8, 3));
                State.Set("gestore", BE(f, 11, 4));
                byte flag0 = f[15];
                State.Set("flag0", flag0 & 0x8F);
                State.Set("flag1", f[16]);
                State.Set("antibump", f[17]);
                State.Set("ricarica", f[18]);
                State.Set("sottoscorta", f[19]);
                State.Set("cut", f[20]);
                if ((flag0 & 0x20) != 0) { State.Set("deconto", 0); State.Set("azzeramenti", State.Int("azzeramenti", 0) + 1); }
                if ((flag0 & 0x10) != 0) { State.Set("erogazioni", 0); State.Set("azzeramenti", 0); }
                if ((flag0 & 0x40) != 0)
                {
                    for (int i = 0; i < 9; i++) State.Set("numero" + i, "");
                    foreach (var k in new[] { "flag0", "flag1", "sottoscorta", "cut" }) State.Set(k, 0);
                    State.Set("antibump", 3); State.Set("ricarica", 1);
                    State.Save();
                    return false;
                }
            }
            State.Save();
            return true;
        }

        private void Fill(byte[] r, int packet)
        {
            if (packet < 9)
            {
                string n = State.Get("numero" + packet, "");
                Encoding.ASCII.GetBytes(n, 0, n.Length, r, 11);
                r[29] = n.Length == 0 ? (byte)0xFF : (byte)n.Length;
            }
            else if (packet == 9)
            {
                PutBE(r, 11, 3, State.Int("macchina", 0));
                PutBE(r, 14, 4, State.Int("gestore", 0));
                r[18] = (byte)State.Int("flag0", 0);
                r[19] = (byte)State.Int("flag1", 0);
                r[20] = (byte)State.Int("antibump", 3);
                r[21] = (byte)State.Int("ricarica", 1);
                r[22] = (byte)State.Int("sottoscorta", 0);
                r[23] = (byte)State.Int("cut", 0);
                Encoding.ASCII.GetBytes(State.Get("seriale", "1971001").PadRight(7).Substring(0, 7), 0, 7, r, 24);
            }
            else
            {
                Encoding.ASCII.GetBytes(State.Get("versione", "0A090100").PadRight(8).Substring(0, 8), 0, 8, r, 11);
                PutBE(r, 19, 2, State.Int("deconto", 0));
                PutBE(r, 21, 2, State.Int("erogazioni", 0));
                PutBE(r, 23, 2, State.Int("azzeramenti", 0));
            }
        }
    }
}
