/*
 * Decodes Intel HEX text into a 32768-byte image and provides two small additive byte sums.
 * GetStream and GetStreamBi run the same line-by-line parser and differ only in the window where a
 * data record's start address must fall: 0x0440 up to but not including 0x4000, or 0 up to but not
 * including 0x6000. Each parser keeps a running base address set by type 4 records, checks the
 * checksum of each data record it accepts, copies that record's bytes into the image, and stops at
 * the type 1 record. Parse failures and checksum mismatches return null instead of an image.
 */
using System;
using System.IO;

namespace fwupload
{
    /// <summary>
    /// Holds no fields, so its methods share no state and can be called in any order.
    /// </summary>
    public class FirmwareImage
    {
        /// <summary>
        /// Returns the sum of all bytes modulo 256, and 0 for a null or empty array; for example {
        /// 0xF0, 0x20 } gives 240 + 32 = 272, reduced to 16.
        /// </summary>
        public int ComputeChecksum(byte[] messaggio)
        {
            int crc = 0;

            if (messaggio == null || messaggio.Length == 0)
            {
                return crc;
            }

            foreach (byte b in messaggio)
            {
                crc += b;

                // A single subtraction is enough: before the add crc is at most 255, so after it
                // crc is at most 510, and 510 - 256 = 254 is back in range.
                if (crc > 255)
                {
                    crc -= 256;
                }
            }

            return crc;
        }

        /// <summary>
        /// Position 0 is the least significant bit; for example b = 0x05 and pos = 2 tests mask
        /// 0x04 and returns true, while any pos from 8 to 31 tests a bit outside the byte and
        /// returns false.
        /// </summary>
        bool IsBitSet(byte b, int pos)
        {
            return (b & (1 << pos)) != 0;
        }
        private void bit_clear(byte Mybyte, byte position)
        {
            Mybyte &= (byte)(~(1 << position));
        }
        private void bit_set(byte Mybyte, byte position)
        {
            Mybyte |= (byte)(1 << position);
        }

        /// <summary>
        /// Adds exactly the first 28 bytes, and byte arithmetic wraps modulo 256; bytes after index
        /// 27 are ignored, an array shorter than 28 throws IndexOutOfRangeException and a null
        /// array throws NullReferenceException.
        /// </summary>
        public byte lparity(byte[] pacchetto)
        {
            byte parity = 0;

            for (int i = 0; i < 28; i++ )
            {
                parity += pacchetto[i];
            }

            return parity;
        }

        

        /// <summary>
        /// lDataIdx is reset to 0 and after each accepted data record holds the index one past that
        /// record's last byte, so it reflects the record processed last rather than the highest
        /// address.
        /// </summary>
        public byte[] GetStream(StreamReader inputFile, ref int lDataIdx, ref string version)
        {
            // Addresses that no record writes keep 0xFF, so the caller receives a full 32 KB image
            // even from a sparse file.
            byte[] tmp = new byte[32768];
            // Upper address bits from the latest type 4 record; it is added to every later
            // record's 16-bit address and starts at 0, so a file without type 4 records is read as
            // plain 16-bit addresses.
            int baseAddr = 0;

            for (int i = 0; i < 32768; i++)
            {
                tmp[i] = 0xFF;
            }

            lDataIdx = 0;

            // Se il file è stato aperto allora proseguo con la lettura:
            if (inputFile != null)
            {
                // Catches failures the inner handlers do not, such as a read error or a write past
                // the end of the image, and turns them into a null result.
                try // proteggo terminazione inattesa
                {
                    // proseguo fino alla fine del file

                    while (!inputFile.EndOfStream)
                    {

                        // leggo la linea del file
                        string line = inputFile.ReadLine();

                        // Blank lines and lines not starting with ':' are skipped without
                        // affecting the result.
                        if (line != null && line.Length > 0 && line.StartsWith(":"))
                        {

                            // lunghezza del dato sulla linea (primi 2 caratteri)
                            int lLen = 0;
                            try
                            {
                                // A record reads ':' LL AAAA TT data CC, so the length sits at
                                // characters 1-2, the address at 3-6, the type at 7-8 and data
                                // from 9; a line too short for Substring throws here and is caught
                                // below.
                                lLen = int.Parse(line.Substring(1, 2), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                // This break leaves the whole while loop, so one malformed header
                                // ends parsing with a null result.
                                tmp = null;
                                break;
                            }

                            // indirizzo di memoria (caratteri 3-6)
                            int lAddr = 0;

                            try
                            {
                                lAddr = int.Parse(line.Substring(3, 4), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                tmp = null;
                                break;
                            }

                            // tipo di istruzione (caratteri 7-8)
                            int lInst = 255;

                            try
                            {
                                lInst = int.Parse(line.Substring(7, 2), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                tmp = null;
                                break;
                            }

                            // d) se istruzione == 0, leggo tutto il dato e lo scrivo "nella giusta posizione" della EEPROM
                            if (lInst == 0 && (baseAddr + lAddr) >= 0x0440 && (baseAddr + lAddr) < 0x4000)
                            {
                                // Reached only for type 0 records whose start address lies in the
                                // window; a type 0 record outside it matches neither the type 1
                                // nor the type 4 branch and is skipped. Only the start is checked,
                                // so a record may run past 0x3FFF, and a zero-length record is
                                // rejected outright.
                                if (lLen < 1)
                                {
                                    tmp = null;
                                    break;
                                }

                                // posso procedere

                                lDataIdx = (baseAddr + lAddr);

                                // controllo il checksum della linea del file dalla somma 
                                //	del byte di len, dei due byte d'indirizzo, del byte di istruzione e di ogni byte di dato
                                //		sommo il risultato (modulo 256) alla parola di complemento a 2 di tale somma
                                //	se il risultato è zero, il checksum è corretto, altrimenti segnalo l'errore ed interrompo l'operazione
                                byte lChkSum = 0;

                                // The sum covers every byte pair from the length through the last
                                // data byte. For ":0300300002337A1E" it is 03+00+30+00+02+33+7A =
                                // 0xE2.
                                try
                                {
                                    // The bound is 9 + 2*lLen, the index where the checksum field
                                    // starts, but never more than the line length; i = 1, 3, 5 and
                                    // 7 are the header bytes.
                                    for (int i = 1; i < ((9 + (2 * lLen)) < line.Length ? (9 + (2 * lLen)) : line.Length); i += 2)
                                    {
                                        byte nTmp = 0;
                                        try
                                        {
                                            nTmp = (byte)int.Parse(line.Substring(i, 2), System.Globalization.NumberStyles.HexNumber);
                                        }
                                        catch (Exception e)
                                        {
                                            tmp = null;
                                            break;
                                        }

                                        lChkSum += nTmp;

                                        // Pairs starting at index 9 or later are data bytes, so
                                        // only they are written, each one at the next image index.
                                        if (i > 8)
                                        {
                                            tmp[lDataIdx++] = nTmp;
                                        }
                                    }
                                }
                                catch (Exception e)
                                {
                                    tmp = null;
                                    break;
                                }

                                // Two's complement of the sum: for 0xE2, ~0xE2 = 0x1D and adding 1
                                // gives 0x1E, which is what the record must carry.
                                lChkSum = (byte)~lChkSum;
                                lChkSum++;

                                byte lCheckRead = 0;

                                try
                                {
                                    // 11 + 2*(lLen - 1) equals 9 + 2*lLen, the position right
                                    // after the data; for lLen = 3 that is index 15, giving "1E"
                                    // in the example above.
                                    lCheckRead = (byte)int.Parse(line.Substring(11 + 2 * (lLen - 1), 2), System.Globalization.NumberStyles.HexNumber);
                                }
                                catch (Exception e)
                                {
                                    tmp = null;
                                    break;
                                }

                                // A mismatch rejects the whole file, although the bytes of this
                                // record have already been written into the image.
                                if (lCheckRead != lChkSum)
                                {
                                    tmp = null;
                                    break;
                                }
                            }
                            else // a) if (lInst == 1) End of File
                                if (lInst == 1)
                                {
                                    // The end-of-file record stops reading, and any lines after it
                                    // are ignored; the image built so far is returned.
                                    break;
                                }
                                else
                                    if (lInst == 4) // indirizzo di base (lineare)
                                    {
                                        int lBase = 0;
                                        try
                                        {
                                            // Appending "0000" to the four hex digits shifts them
                                            // 16 bits left, for example "0001" becomes 0x10000.
                                            // After that every data record starts at 0x10000 or
                                            // higher and falls outside the window.
                                            lBase = int.Parse(line.Substring(9, 4) + "0000", System.Globalization.NumberStyles.HexNumber);
                                        }
                                        catch (Exception e)
                                        {
                                            tmp = null;
                                            break;
                                        }
                                        baseAddr = lBase;
                                    }
                        }

                        // elaboro prossima linea 
                    }
                }
                catch (Exception e)
                {
                    // Reached when an exception escapes the inner handlers; the method then
                    // returns null.
                    tmp = null;
                    // file terminato in modo sporco - analisi terminata
                }
            }
            else
            {
                // impossibile procedere - file parametro NULL
                return null;
            }

            // Null if any check failed, otherwise the image with every accepted record written in.
            return tmp;
        }


        /// <summary>
        /// Same parser as GetStream, but a data record may start anywhere from 0 to 0x5FFF; even
        /// the highest start plus a 255-byte record ends below index 32768.
        /// </summary>
        public byte[] GetStreamBi(StreamReader inputFile, ref int lDataIdx, ref string version)
        {
            byte[] tmp = new byte[32768];
            int baseAddr = 0;

            for (int i = 0; i < 32768; i++)
            {
                tmp[i] = 0xFF;
            }

            lDataIdx = 0;

            // Se il file è stato aperto allora proseguo con la lettura:
            if (inputFile != null)
            {
                try // proteggo terminazione inattesa
                {
                    // proseguo fino alla fine del file

                    while (!inputFile.EndOfStream)
                    {

                        // leggo la linea del file
                        string line = inputFile.ReadLine();

                        if (line != null && line.Length > 0 && line.StartsWith(":"))
                        {

                            // lunghezza del dato sulla linea (primi 2 caratteri)
                            int lLen = 0;
                            try
                            {
                                lLen = int.Parse(line.Substring(1, 2), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                tmp = null;
                                break;
                            }

                            // indirizzo di memoria (caratteri 3-6)
                            int lAddr = 0;

                            try
                            {
                                lAddr = int.Parse(line.Substring(3, 4), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                tmp = null;
                                break;
                            }

                            // tipo di istruzione (caratteri 7-8)
                            int lInst = 255;

                            try
                            {
                                lInst = int.Parse(line.Substring(7, 2), System.Globalization.NumberStyles.HexNumber);
                            }
                            catch (Exception e)
                            {
                                tmp = null;
                                break;
                            }

                            // d) se istruzione == 0, leggo tutto il dato e lo scrivo "nella giusta posizione" della EEPROM
                            if (lInst == 0 && (baseAddr + lAddr) >= 0x0000 && (baseAddr + lAddr) < 0x6000)
                            {
                                // The lower bound 0x0000 always holds once the sum is
                                // non-negative, so only the 0x6000 upper limit filters records
                                // here.
                                if (lLen < 1)
                                {
                                    tmp = null;
                                    break;
                                }

                                // posso procedere

                                lDataIdx = (baseAddr + lAddr);

                                // controllo il checksum della linea del file dalla somma 
                                //	del byte di len, dei due byte d'indirizzo, del byte di istruzione e di ogni byte di dato
                                //		sommo il risultato (modulo 256) alla parola di complemento a 2 di tale somma
                                //	se il risultato è zero, il checksum è corretto, altrimenti segnalo l'errore ed interrompo l'operazione
                                byte lChkSum = 0;

                                try
                                {
                                    for (int i = 1; i < ((9 + (2 * lLen)) < line.Length ? (9 + (2 * lLen)) : line.Length); i += 2)
                                    {
                                        byte nTmp = 0;
                                        try
                                        {
                                            nTmp = (byte)int.Parse(line.Substring(i, 2), System.Globalization.NumberStyles.HexNumber);
                                        }
                                        catch (Exception e)
                                        {
                                            tmp = null;
                                            break;
                                        }

                                        lChkSum += nTmp;

                                        if (i > 8)
                                        {
                                            // Writes in file order, so a later record covering the
                                            // same addresses overwrites earlier bytes.
                                            tmp[lDataIdx++] = nTmp;
                                        }
                                    }
                                }
                                catch (Exception e)
                                {
                                    tmp = null;
                                    break;
                                }

                                lChkSum = (byte)~lChkSum;
                                lChkSum++;

                                byte lCheckRead = 0;

                                try
                                {
                                    // Same checksum position as in GetStream, 9 + 2*lLen; a line
                                    // cut short makes Substring throw, and the result becomes
                                    // null.
                                    lCheckRead = (byte)int.Parse(line.Substring(11 + 2 * (lLen - 1), 2), System.Globalization.NumberStyles.HexNumber);
                                }
                                catch (Exception e)
                                {
                                    tmp = null;
                                    break;
                                }

                                if (lCheckRead != lChkSum)
                                {
                                    tmp = null;
                                    break;
                                }
                            }
                            else // a) if (lInst == 1) End of File
                                if (lInst == 1)
                                {
                                    break;
                                }
                                else
                                    if (lInst == 4) // indirizzo di base (lineare)
                                    {
                                        int lBase = 0;
                                        try
                                        {
                                            // As in GetStream, the four digits become bits 16 and
                                            // up of baseAddr for every record that follows.
                                            lBase = int.Parse(line.Substring(9, 4) + "0000", System.Globalization.NumberStyles.HexNumber);
                                        }
                                        catch (Exception e)
                                        {
                                            tmp = null;
                                            break;
                                        }
                                        baseAddr = lBase;
                                    }
                        }
                    }
                }
                catch (Exception e)
                {
                    // Any exception escaping the loop, including a read failure, makes the result
                    // null.
                    tmp = null;
                    // file terminato in modo sporco - analisi terminata
                }
            }
            else
            {
                // impossibile procedere - file parametro NULL
                return null;
            }

            // Returns null on any failed check, otherwise the filled 32768-byte image.
            return tmp;
        }
    }
}
