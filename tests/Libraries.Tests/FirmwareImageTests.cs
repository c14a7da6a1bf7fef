/*
 * Runs hex text through FirmwareImage's GetStream and GetStreamBi and checks the 32768-byte image,
 * which starts filled with 0xFF, and the index each method returns. It also checks that a bad
 * record checksum gives null and that lparity sums bytes modulo 256.
 */
using System.IO;
using System.Linq;
using fwupload;
using Xunit;

public class FirmwareImageTests
{
    // 0x0000 and 0x5000 lie outside GetStream's window (0x0440-0x3FFF), inside GetStreamBi's (0x0000-0x5FFF).
    const string Hex = ":01000000AA55\n:01500000CCE3\nriga senza due punti\n:020440000102B7\n:00000001FF\n:010441000FAB\n";

    static byte[] Leggi(string testo, bool bi, out int idx)
    {
        var fw = new FirmwareImage();
        string ver = null;
        idx = -1;
        using (var sr = new StreamReader(new MemoryStream(System.Text.Encoding.ASCII.GetBytes(testo))))
            return bi ? fw.GetStreamBi(sr, ref idx, ref ver) : fw.GetStream(sr, ref idx, ref ver);
    }

    static byte[] Atteso(params (int addr, byte val)[] dati)
    {
        var img = Enumerable.Repeat((byte)0xFF, 32768).ToArray();
        foreach (var d in dati) img[d.addr] = d.val;
        return img;
    }

    [Fact]
    public void GetStreamEGetStreamBiCostruisconoLImmagine()
    {
        // Only the 0x0440 record is written here. The record after the :00000001FF end record
        // leaves 0x441 at 2, so reading stops at the end record. In both modes idx ends at 0x442,
        // not at the highest address written (0x5000 in the Bi image).
        Assert.Equal(Atteso((0x440, 1), (0x441, 2)), Leggi(Hex, false, out int idx));
        Assert.Equal(0x442, idx);
        Assert.Equal(Atteso((0, 0xAA), (0x5000, 0xCC), (0x440, 1), (0x441, 2)), Leggi(Hex, true, out idx));
        Assert.Equal(0x442, idx);
    }

    [Fact]
    public void ChecksumSbagliatoDaNull()
    {
        // This is the 0x0440 record from Hex with its last byte changed from B7 to B8. Both
        // readers return null rather than a partial image.
        Assert.Null(Leggi(":020440000102B8\n", false, out _));
        Assert.Null(Leggi(":020440000102B8\n", true, out _));
    }

    [Fact]
    public void LparitySommaIPrimi28Byte()
    {
        var p = Enumerable.Repeat((byte)0x10, 32).ToArray();
        // Bytes 28 to 31 hold 0xFF, so the expected sum shows that they are left out.
        p[28] = p[29] = p[30] = p[31] = 0xFF;
        Assert.Equal(0xC0, new FirmwareImage().lparity(p)); // 28 * 0x10 = 0x1C0, modulo 256
    }
}
