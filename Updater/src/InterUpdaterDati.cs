/*
 * Message carried on the pipe between InterUpdater and UpdateManager, together with its binary
 * form and the pipe name both sides use. ArrayToByte and ByteToArray must keep the same field
 * order. The 4-byte length prefix is added by the senders and not here.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Updater
{
    /// <summary>
    /// messaggio scambiato sulla pipe tra il programma (InterUpdater) e UpdateManager
    /// </summary>
    public class InterUpdaterDati
    {
        public UpdateComandi Comando { get; set; }
        public int ProcessoID { get; set; }
        public int ClienteWebID { get; set; }
        public UpdateFasi UpdateFasi { get; set; }
        public Risposte Risposta { get; set; }
        /// <summary>percentuale di avanzamento (risposta Attendere)</summary>
        public int Progresso { get; set; }
        /// <summary>due chiavi di testo (titolo, corpo) che InterUpdater traduce</summary>
        public string[] ExtraData { get; set; } = new string[] { "", "" };

        public InterUpdaterDati(UpdateComandi comando)
        {
            Comando = comando;
        }

        public InterUpdaterDati(Risposte risposta, UpdateFasi fase)
        {
            // Phase replies are always Normale, the only command InterUpdater reads as a reply.
            Comando = UpdateComandi.Normale;
            Risposta = risposta;
            UpdateFasi = fase;
        }

        public InterUpdaterDati(Risposte risposta, UpdateFasi fase, int progresso) : this(risposta, fase)
        {
            Progresso = progresso;
        }

        public InterUpdaterDati(Risposte risposta, UpdateFasi fase, string info1, string info2) : this(risposta, fase)
        {
            // Null keys become empty strings, so an empty ExtraData[0] still means "no key" to
            // InterUpdater and serialization never meets null.
            ExtraData = new string[] { info1 ?? "", info2 ?? "" };
        }

        /// <summary>nome della pipe servita dall'UpdateManager che si trova in quel file</summary>
        public static string PipenameFromFilename(string fileName)
        {
            using (var md5 = MD5.Create())
            {
                // Lowercasing the full path makes a relative path, or a different letter case for
                // the same file, give the same name.
                var hash = md5.ComputeHash(Encoding.UTF8.GetBytes(Path.GetFullPath(fileName).ToLowerInvariant()));
                // Only the first 8 hash bytes are used, giving UpdateManager_ followed by 16 hex
                // digits.
                return "UpdateManager_" + BitConverter.ToString(hash, 0, 8).Replace("-", "");
            }
        }

        public byte[] ArrayToByte()
        {
            using (var ms = new MemoryStream())
            using (var w = new BinaryWriter(ms, Encoding.UTF8))
            {
                // Layout: six Int32 values (24 bytes), then two UTF-8 strings, each with
                // BinaryWriter's length prefix; with both strings empty the body is 26 bytes.
                w.Write((int)Comando);
                w.Write(ProcessoID);
                w.Write(ClienteWebID);
                w.Write((int)UpdateFasi);
                w.Write((int)Risposta);
                w.Write(Progresso);
                w.Write(ExtraData[0] ?? "");
                w.Write(ExtraData[1] ?? "");
                w.Flush();
                return ms.ToArray();
            }
        }

        public static InterUpdaterDati ByteToArray(byte[] dati)
        {
            using (var r = new BinaryReader(new MemoryStream(dati), Encoding.UTF8))
            {
                // Fields are read in exactly the order ArrayToByte writes them; an added or
                // reordered field on one side shifts every value after it.
                var d = new InterUpdaterDati((UpdateComandi)r.ReadInt32());
                d.ProcessoID = r.ReadInt32();
                d.ClienteWebID = r.ReadInt32();
                d.UpdateFasi = (UpdateFasi)r.ReadInt32();
                d.Risposta = (Risposte)r.ReadInt32();
                d.Progresso = r.ReadInt32();
                d.ExtraData = new string[] { r.ReadString(), r.ReadString() };
                return d;
            }
        }
    }
}
