// Stand-in for the Bi card programmer "Bip" (VID 0x1980, PID 0x01, 64-byte reports), the
// device's side only. Byte 0 is the command, byte 1 the result (01 ACK, 81 NACK, 82 wrong profile,
// 83 unknown command). 05 system information; 02 write N cards: the next N cards put on the Bip
// are written, one 02 reply each; 04 cancels; a card put with no write pending is read and sent
// to every open handle (03, a reader card as its audit records); 08 firmware packets into the
// flash; 09 runs the flash firmware (BB size, CC per 64-byte page, AA).
// A card is a key=value file: gestore, profilo, settore, pagina, dati (hex of bytes 16-63),
// registrazioni (reader cards: hex, 16 bytes per audit record).
using System;
using System.IO;

namespace HIDLibrary
{
    internal class BipDevice : Device
    {
        private HidDevice writer;
        private byte[] writeFrame;
        private int toWrite;
        private byte[] flash;

        public BipDevice() : base("bip", 0x1980, 0x01, 64) { }

        protected override void Answer(HidDevice from, byte[] report)
        {
            var f = new byte[64];
            Array.Copy(report, 1, f, 0, Math.Min(64, report.Length - 1));
            var r = new byte[64];
            r[0] = f[0]; r[1] = 1;
            switch (f[0])
            {
                case 5:
                    Array.Copy(State.Bytes("bip_fw", 2, new byte[] { 5, 1 }), 0, r, 2, 2);
                    Array.Copy(State.Bytes("bip_serial", 8, new byte[] { 0x19, 0x80, 0, 0, 0, 0, 0, 1 }), 0, r, 4, 8);
                    Array.Copy(State.Bytes("bi_fw", 2, new byte[] { 3, 1 }), 0, r, 12, 2);
                    Array.Copy(State.Bytes("bi_serial", 8, new byte[] { 0x19, 0x80, 0, 0, 0, 0, 0, 2 }), 0, r, 14, 8);
                    r[22] = (byte)State.Int("flash", 0);
                    break;
                case 2:
                    if (f[9] < 1 || f[9] > 9) { r[1] = 0x82; break; }
                    writer = from; writeFrame = f; toWrite = f[2];
                    return;
                case 4:
                    toWrite = 0;
                    break;
                case 8:
                    int k = LE(f, 1, 2), total = LE(f, 4, 2);
                    if (k == 0) flash = new byte[total * 32];
                    if (flash == null || k >= total || flash.Length != total * 32) { r[1] = 0x81; break; }
                    Array.Copy(f, 8, flash, k * 32, 32);
                    if (k == total - 1) { State.Set("flash", f[7]); State.Set("flash_fw", flash); State.Save(); }
                    break;
                case 9:
                    int version = State.Int("flash", 0), size = State.Bytes("flash_fw").Length;
                    if (version == 0) { r[1] = 0x81; break; }
                    r[1] = 0xBB; PutBE(r, 2, 2, size); Reply(from, r);
                    for (int page = 0; page < size / 64; page++)
                    {
                        System.Threading.Thread.Sleep(5);
                        r[1] = 0xCC; PutBE(r, 2, 2, page); Reply(from, r);
                    }
                    State.Set("bi_fw", new[] { (byte)(version & 0x0F), (byte)(version >> 4) });
                    State.Save();
                    r[1] = 0xAA; r[2] = r[3] = 0;
                    break;
                default:
                    r[1] = 0x83;
                    break;
            }
            Reply(from, r);
        }

        /// <summary>A card put on the Bip: written while a write is pending, read otherwise.</summary>
        internal void CardPut(string file)
        {
            var card = new State(file);
            var r = new byte[64];
            r[0] = 3; r[1] = 1;
            if (toWrite > 0)
            {
                var f = writeFrame;
                r[0] = 2;
                card.Set("gestore", (uint)LE(f, 5, 4));
                card.Set("profilo", f[9]);
                card.Set("settore", f[3]);
                card.Set("pagina", f[4]);
                var dati = new byte[48];
                Array.Copy(f, 16, dati, 0, 48);
                card.Set("dati", dati);
                if (f[9] == 9) card.Set("registrazioni", "");
                try { card.Save(); toWrite--; } catch (IOException) { r[1] = 0x81; } catch (UnauthorizedAccessException) { r[1] = 0x81; }
                Reply(writer, r);
                return;
            }
            if (!card.Has("profilo")) { r[1] = 0x81; Push(r); return; }
            PutLE(r, 5, 4, card.Long("gestore", 0));
            r[9] = (byte)card.Int("profilo", 0);
            if (r[9] != 9)
            {
                r[3] = (byte)card.Int("settore", 0);
                r[4] = (byte)card.Int("pagina", 0);
                Array.Copy(card.Bytes("dati", 48), 0, r, 16, 48);
                Push(r);
                return;
            }
            var records = card.Bytes("registrazioni");
            int count = records.Length / 16, frame = 0;
            do
            {
                int n = Math.Min(2, count - 2 * frame);
                Array.Clear(r, 16, 48);
                r[3] = (byte)n; r[4] = (byte)(frame + 1); r[10] = (byte)(frame == 0 ? 0xBB : 0xCC);
                Array.Copy(records, 32 * frame, r, 16, 16 * n);
                Push(r);
                System.Threading.Thread.Sleep(5);
            } while (2 * ++frame < count);
            r[3] = 0; r[4] = (byte)(frame + 1); r[10] = 0xAA;
            Array.Clear(r, 16, 48);
            Push(r);
        }
    }
}
