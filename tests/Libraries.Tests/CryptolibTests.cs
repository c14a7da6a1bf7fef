/*
 * Tests Cryptolib's round trips: encrypting files and byte arrays with one key, copying a file
 * through a MemoryStream and back, and activation codes that carry an id, an expiry date and a
 * start date under an authorization string. Each test works on new temporary files from Temp,
 * named by a new Guid, so the tests share no file.
 */
using System;
using System.IO;
using System.Linq;
using Cryptolib;
using Xunit;

public class CryptolibTests
{
    /// <summary>
    /// The same eight-character key goes to every encrypt and decrypt call, so each round trip uses
    /// one key.
    /// </summary>
    const string Chiave = "K3y!8chr";

    /// <summary>
    /// With no text the file is not created and only its path is returned, so output files exist
    /// only once the code under test writes them.
    /// </summary>
    static string Temp(string testo = null)
    {
        string f = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        if (testo != null) File.WriteAllText(f, testo);
        return f;
    }

    [Fact]
    public void EncryptFileAccodaIlTagEDecryptFileLoRestituisce()
    {
        string input = Temp(":020440000102B7\n:00000001FF\n"), enc = Temp(), dec = Temp();
        FileUtil.EncryptFile(input, enc, Chiave, "MODELLO-1.2");
        // Passing a tag appends it and Environment.NewLine to the input file itself, not only to
        // the encrypted copy. The decrypted file is then compared with this changed input.
        Assert.Equal(":020440000102B7\n:00000001FF\nMODELLO-1.2" + Environment.NewLine, File.ReadAllText(input));
        Assert.NotEqual(File.ReadAllBytes(input), File.ReadAllBytes(enc));
        FileUtil.DecryptFile(enc, dec, Chiave);
        Assert.Equal(File.ReadAllText(input), File.ReadAllText(dec));
        Assert.Equal("MODELLO-1.2", File.ReadLines(dec).Last()); // the program reads the tag as the last line
        Assert.Equal(File.ReadAllBytes(input), FileUtil.DecryptToByte(File.ReadAllBytes(enc), Chiave));
        string binario = Temp(); // a file that is not text comes back byte for byte
        File.WriteAllBytes(binario, new byte[] { 0xFF, 0x00, 0x80, 0xC3, 0x28, 0x0D });
        // No tag is passed here, so the input is left as written and decryption must give back its
        // exact bytes.
        FileUtil.EncryptFile(binario, enc, Chiave);
        FileUtil.DecryptFile(enc, dec, Chiave);
        Assert.Equal(File.ReadAllBytes(binario), File.ReadAllBytes(dec));
    }

    [Fact]
    public void EncryptToByteEDecryptToByte()
    {
        string input = Temp("dati del firmware");
        byte[] enc = FileUtil.EncryptToByte(input, Chiave);
        Assert.Equal(File.ReadAllBytes(input), FileUtil.DecryptToByte(enc, Chiave));
    }

    [Fact]
    public void FileToMemoryEMemoryToFile()
    {
        string input = Temp("contenuto"), output = Temp();
        Stream ms = FileUtil.FileToMemory(input);
        Assert.Equal(File.ReadAllBytes(input), ((MemoryStream)ms).ToArray());
        // MemoryToFile takes the stream by ref; it gets the same stream FileToMemory returned.
        FileUtil.MemoryToFile(ref ms, output);
        Assert.Equal(File.ReadAllBytes(input), File.ReadAllBytes(output));
    }

    [Fact]
    public void CodiceDiAttivazioneRestituisceIdEDate()
    {
        string codice = util.Belnodex_Crypt("AUT-123", new DateTime(2030, 12, 31), 4711, new DateTime(2025, 2, 1));
        // All three values come back when the getters get the same authorization string that was
        // given to Belnodex_Crypt.
        Assert.Equal(4711, util.GetIdActivation(codice, "AUT-123"));
        Assert.Equal(new DateTime(2030, 12, 31), util.GetScadenza(codice, "AUT-123"));
        Assert.Equal(new DateTime(2025, 2, 1), util.GetDataAvvio(codice, "AUT-123"));
    }

    [Fact]
    public void CodiceDiAutorizzazioneSbagliatoNonRestituisceIDati()
    {
        string codice = util.Belnodex_Crypt("AUT-123", new DateTime(2030, 12, 31), 4711, new DateTime(2025, 2, 1));
        // With the wrong authorization string, decryption still returns a string, but without the
        // id text 004711|. The getters throw rather than return data.
        Assert.DoesNotContain("004711|", util.Belnodex_DeCrypt(codice, "AUT-124"));
        Assert.ThrowsAny<Exception>(() => util.GetIdActivation(codice, "AUT-124"));
        Assert.ThrowsAny<Exception>(() => util.GetScadenza(codice, "AUT-124"));
    }
}
