/*
 * Encrypts and decrypts files and byte arrays with single DES, and copies whole files into and out
 * of memory streams. Each DES routine uses the ASCII bytes of the key string as both Key and IV,
 * so the key must encode to exactly eight bytes. Decryption needs the same string that was used to
 * encrypt.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;
namespace Cryptolib
{
    public class FileUtil
    {
        #region File
        /// <summary>
        /// When StringToAppend is non-empty it is first written as a new line onto the input file
        /// itself, so the source file on disk changes for good and that line is encrypted with the
        /// rest.
        /// </summary>
        public static void EncryptFile(string sInputFilename, string sOutputFilename, string sKey, string StringToAppend = "")
        {
            if (StringToAppend.Length > 0)
            {
                StreamWriter oWrite = new StreamWriter(sInputFilename, true);
                oWrite.WriteLine(StringToAppend);
                oWrite.Close();
            }
            FileStream fsInput = new FileStream(sInputFilename, FileMode.Open, FileAccess.Read);
            FileStream fsEncrypted = new FileStream(sOutputFilename, FileMode.Create, FileAccess.Write);
            DESCryptoServiceProvider DES = new DESCryptoServiceProvider();
            DES.Key = ASCIIEncoding.ASCII.GetBytes(sKey);
            DES.IV = ASCIIEncoding.ASCII.GetBytes(sKey);
            ICryptoTransform desencrypt = DES.CreateEncryptor();
            CryptoStream cryptostream = new CryptoStream(fsEncrypted, desencrypt, CryptoStreamMode.Write);
            // This is just the file length: a 100-byte file gives (100 - 1) + 1 = 100. An empty
            // file gives a zero-length buffer, which still encrypts to one eight-byte padding
            // block.
            byte[] bytearrayinput = new byte[(int)(fsInput.Length - 1) + 1];
            fsInput.Read(bytearrayinput, 0, bytearrayinput.Length);
            fsInput.Close();
            cryptostream.Write(bytearrayinput, 0, bytearrayinput.Length);
            // Closing writes the final padded block and closes the output file.
            cryptostream.Close();
        }

        /// <summary>
        /// The whole input is decrypted into memory before the output file is opened. A wrong key
        /// or damaged data therefore throws from CopyTo before the output file is created or
        /// overwritten.
        /// </summary>
        public static void DecryptFile(string sInputFilename, string sOutputFilename, string sKey)
        {
            DESCryptoServiceProvider DES = new DESCryptoServiceProvider();
            DES.Key = ASCIIEncoding.ASCII.GetBytes(sKey);
            DES.IV = ASCIIEncoding.ASCII.GetBytes(sKey);

            FileStream fsread = new FileStream(sInputFilename, FileMode.Open, FileAccess.Read);
            ICryptoTransform desdecrypt = DES.CreateDecryptor();
            CryptoStream cryptostreamDecr = new CryptoStream(fsread, desdecrypt, CryptoStreamMode.Read);
            MemoryStream ms = new MemoryStream();
            cryptostreamDecr.CopyTo(ms);
            fsread.Close();
            ms.Position = 0;
            StreamReader sr = new StreamReader(ms);
            while (sr.EndOfStream == false)
            {
                string sLine = sr.ReadLine();
            }
            FileStream fsWrite = new FileStream(sOutputFilename, FileMode.Create, FileAccess.Write);
            // The reading pass above left the stream at its end, so it must be rewound or CopyTo
            // would write nothing.
            ms.Position = 0;
            ms.CopyTo(fsWrite);
            fsWrite.Flush();
            fsWrite.Close();
        }

        /// <summary>
        /// This is the in-memory counterpart of DecryptFile, for bytes from EncryptToByte or from
        /// an EncryptFile output.
        /// </summary>
        public static byte[] DecryptToByte(byte[] ByteArrayInput, string Chiave)
        {
            DESCryptoServiceProvider DES = new DESCryptoServiceProvider();
            DES.Key = ASCIIEncoding.ASCII.GetBytes(Chiave);
            DES.IV = ASCIIEncoding.ASCII.GetBytes(Chiave);
            MemoryStream fsread = new MemoryStream(ByteArrayInput);
            ICryptoTransform desdecrypt = DES.CreateDecryptor();
            CryptoStream cryptostreamDecr = new CryptoStream(fsread, desdecrypt, CryptoStreamMode.Read);
            MemoryStream ms = new MemoryStream();
            cryptostreamDecr.CopyTo(ms);
            ms.Position = 0;
            return ms.ToArray();
        }

        /// <summary>
        /// Same steps as EncryptFile, including the append to the source file, but the ciphertext
        /// is returned as bytes.
        /// </summary>
        public static byte[] EncryptToByte(string Filename, string Chiave, string StringToAppend = "")
        {
            if (StringToAppend.Length > 0)
            {
                StreamWriter oWrite = new StreamWriter(Filename, true);
                oWrite.WriteLine(StringToAppend);
                oWrite.Close();
            }
            FileStream fsInput = new FileStream(Filename, FileMode.Open, FileAccess.Read);
            DESCryptoServiceProvider DES = new DESCryptoServiceProvider();
            DES.Key = ASCIIEncoding.ASCII.GetBytes(Chiave);
            DES.IV = ASCIIEncoding.ASCII.GetBytes(Chiave);
            ICryptoTransform desencrypt = DES.CreateEncryptor();
            MemoryStream oMs = new MemoryStream();
            CryptoStream cryptostream = new CryptoStream(oMs, desencrypt, CryptoStreamMode.Write);
            byte[] bytearrayinput = new byte[(int)(fsInput.Length - 1) + 1];
            fsInput.Read(bytearrayinput, 0, bytearrayinput.Length);
            fsInput.Close();
            cryptostream.Write(bytearrayinput, 0, bytearrayinput.Length);
            cryptostream.Close();
            // ToArray still works after Close has closed oMs. It must come after Close so that the
            // final padded block is included.
            return oMs.ToArray();
        }

        /// <summary>
        /// The stream is returned with Position at the end of the data, not at zero.
        /// </summary>
        public static MemoryStream FileToMemory(string Filename)
        {
            //Copia un file in un memorystream
            MemoryStream ms = new MemoryStream();
            using (FileStream fs = new FileStream(Filename, FileMode.Open, FileAccess.Read))
            {
                byte[] bytes = new byte[(int)(fs.Length) + 1];
                fs.Read(bytes, 0, (int)(fs.Length));
                ms.Write(bytes, 0, (int)(fs.Length));
            }
            return ms;
        }

        /// <summary>
        /// OutFile is replaced with the full contents of ms. Since Position is set, ms must be
        /// seekable.
        /// </summary>
        public static void MemoryToFile(ref Stream ms, string OutFile)
        {
            //Scrive un file intero da un memorystream
            using (FileStream fs = new FileStream(OutFile, FileMode.Create, FileAccess.Write))
            {
                byte[] bytes = new byte[(int)(ms.Length) + 1];
                ms.Position = 0; // the whole stream, wherever the caller left it (FileToMemory leaves it at the end)
                ms.Read(bytes, 0, (int)(ms.Length));
                fs.Write(bytes, 0, (int)(ms.Length));
            }
        }
        #endregion
    }
}
