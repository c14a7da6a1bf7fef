/*
 * Builds and reads activation keys. An id and two dates are joined with "|", encrypted with Triple
 * DES under a key built from AuthCode, and written out as hex. Belnodex_Crypt makes the key, and
 * Belnodex_DeCrypt reverses it. GetIdActivation, GetScadenza and GetDataAvvio each decrypt the key
 * again and pick out one field, so both sides must use the same AuthCode.
 */
using System;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Security.Cryptography;
namespace Cryptolib
{
    public class util
    {
        #region Crediti

        DESCryptoServiceProvider des;
        public util()
        {
            des = new DESCryptoServiceProvider();
        }
        /// <summary>
        /// MD5 turns the key string into 16 bytes, which Triple DES uses as a two-key key. ECB mode
        /// needs no IV, so the same text and key always give the same output. On any exception the
        /// exception's message is returned in place of ciphertext.
        /// </summary>
        private static string TripleDESEncrypt(string sTextToEncript, string sKey)
        {
            TripleDESCryptoServiceProvider DES = new TripleDESCryptoServiceProvider();
            string sRet;
            MD5CryptoServiceProvider hashMD5 = new MD5CryptoServiceProvider();
            DES.Key = hashMD5.ComputeHash(ASCIIEncoding.ASCII.GetBytes((sKey)));
            DES.Mode = CipherMode.ECB;
            ICryptoTransform DESEncrypt = DES.CreateEncryptor();
            try
            {
               Byte[] Buffer = ASCIIEncoding.ASCII.GetBytes(sTextToEncript);
               sRet = Convert.ToBase64String(DESEncrypt.TransformFinalBlock(Buffer, 0, Buffer.Length));
            }
            catch (Exception ex)
            {
                sRet = ex.Message;
            }
    
            return sRet;
        }

        /// <summary>
        /// Any failure, such as bad Base64 or bad padding from a wrong key, also returns the
        /// exception's message as the result.
        /// </summary>
        private static string TripleDESDecrypt(string sTextToDecrypt, string sKey)
        {
            TripleDESCryptoServiceProvider DES = new TripleDESCryptoServiceProvider();
            string sRet;
            MD5CryptoServiceProvider hashMD5 = new MD5CryptoServiceProvider();
            DES.Key = hashMD5.ComputeHash(ASCIIEncoding.ASCII.GetBytes((sKey)));
            DES.Mode = CipherMode.ECB; 
            ICryptoTransform DESDecrypt = DES.CreateDecryptor();

           
            try
            {
                Byte[] Buffer = Convert.FromBase64String(sTextToDecrypt);
                sRet = ASCIIEncoding.ASCII.GetString(DESDecrypt.TransformFinalBlock(Buffer, 0, Buffer.Length));
            }
            catch (Exception ex)
            {
                sRet = ex.Message;
            }
          
            return sRet;
        }
        #endregion
        public static string Belnodex_Crypt(string AuthCode, DateTime Scadenza, int IdActivation, DateTime DataAvvio)
        {
            // For id 42 the plaintext is "000042|" followed by eight date digits, "|" and eight
            // more, 24 bytes in all. PKCS7 padding adds a full block, giving 32 bytes, 44 Base64
            // characters and 88 hex digits.
            string sRet = GetHexString(TripleDESEncrypt(Strings.Format(IdActivation, "000000") + "|" + Strings.Format(Scadenza, "ddMMyyyy") + "|" + Strings.Format(DataAvvio, "ddMMyyyy"), "BELNODEX" + AuthCode + "BELNODEX"));
            return sRet;
        }
        public static string Belnodex_DeCrypt(string Key, string AuthCode)
        {
            string sRet = TripleDESDecrypt(GetChrString(Key), "BELNODEX" + AuthCode + "BELNODEX");
            return sRet;
        }
        public static int GetIdActivation(string Key, string AuthCode)
        {
            // Field 0 is the zero-padded id, so "000042" gives 42.
            int iRet = Conversions.ToInteger(Strings.Split(Belnodex_DeCrypt(Key, AuthCode), "|")[0]);
            return iRet;
        }
        public static DateTime GetScadenza(string Key, string AuthCode)
        {
            DateTime dRet;
            string[] sSplitted = Strings.Split(Belnodex_DeCrypt(Key, AuthCode), "|");
            // Field 1 is ddMMyyyy, and Mid is one-based: characters 1-2 are the day, 3-4 the month
            // and the last four the year.
            dRet = new DateTime(Conversions.ToInteger(Strings.Right(sSplitted[1], 4)), Conversions.ToInteger(Strings.Mid(sSplitted[1], 3, 2)), Conversions.ToInteger(Strings.Mid(sSplitted[1], 1, 2)));
            return dRet;
        }
        public static DateTime GetDataAvvio(string Key, string AuthCode)
        {
            DateTime dRet;
            string[] sSplitted = Strings.Split(Belnodex_DeCrypt(Key, AuthCode), "|");
            dRet = new DateTime(Conversions.ToInteger(Strings.Right(sSplitted[2], 4)), Conversions.ToInteger(Strings.Mid(sSplitted[2], 3, 2)), Conversions.ToInteger(Strings.Mid(sSplitted[2], 1, 2)));
            return dRet; 
        }
        /// <summary>
        /// Each character becomes uppercase hex with no leading zero. Base64 characters all lie
        /// between 0x2B and 0x7A, so each gives exactly two digits, which is what GetChrString's
        /// pairing needs.
        /// </summary>
        private static string GetHexString(string Text)
        {
            string sRet;
            string sTmp = "";
            int i;
            var loopTo = Text.Length - 1;
            for (i = 0; i <= loopTo; i++)
                sTmp = sTmp + Conversion.Hex(Strings.Asc(Text[i]));
            sRet = sTmp;
            return sRet;
        }
        private static string GetChrString(string HexText)
        {
            string sRet;
            string sTmp = "";
            int i;
            // For 88 hex digits this gives 43, so 44 pairs are decoded, each read from position
            // i*2+1.
            var loopTo = (int)Math.Round(HexText.Length / 2d - 1d);
            for (i = 0; i <= loopTo; i++)
                sTmp = sTmp + Conversions.ToString(Strings.Chr(Convert.ToInt32(Strings.Mid(HexText, i * 2 + 1, 2), 16)));
            sRet = sTmp;
            return sRet;
        }
    }
}
