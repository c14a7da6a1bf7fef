// STAND-IN: the operations of the maker's SOAP services that DorveNia calls, answered from
// accounts.xml (accounts, their service numbers, the hardware register), the firmware folder and
// the data file this server writes (devices and Js configurations the program stored).
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace SoapServer
{
    sealed class Services
    {
        /// <summary>Service identifier (GetServiziServer) → utente fields that carry its number and prefix.</summary>
        static readonly Dictionary<string, string[]> ServiceFields = new Dictionary<string, string[]>
        {
            ["+1"] = new[] { "NumeroRicarica", "PrefissoRicarica" },
            ["+5"] = new[] { "NumeroRicarica5_Server", "PrefissoRicarica5_Server" },
            ["+10"] = new[] { "NumeroRicarica10_Server", "PrefissoRicarica10_Server" },
            ["+50"] = new[] { "NumeroRicarica50_Server", "PrefissoRicarica50_Server" },
            ["+100"] = new[] { "NumeroRicarica100_Server", "PrefissoRicarica100_Server" },
            ["=0"] = new[] { "NumeroAzzera", "PrefissoAzzera" },
            ["ACK"] = new[] { "NumeroAck", "PrefissoAck" },
            ["STAT1"] = new[] { "NumeroStat", "PrefissoStat" },
            ["SMS"] = new[] { "NumeroSMS", "PrefissoSMS" },
        };

        readonly string accountsFile, firmwareDir;
        readonly object storeLock = new object();
        public readonly string DataFile;

        public Services(string baseDir, string dataDir)
        {
            accountsFile = Path.Combine(baseDir, "accounts.xml");
            firmwareDir = Path.Combine(baseDir, "firmware");
            DataFile = Path.Combine(dataDir, "salvati.xml");
        }

        public void Answer(Call c, XmlWriter w)
        {
            switch (c.Op)
            {
                case "Login": Login(c, w); break;
                case "GetServiziServer": GetServiziServer(c, w); break;
                case "GetLatestFwVersionList": GetLatestFwVersionList(c, w); break;
                case "GetLatestFw": GetLatestFw(c, w); break;
                case "SimIntegrata": SimIntegrata(c, w); break;
                case "GetSVDevice": GetSVDevice(c, w); break;
                case "SetSVDevice": SetSVDevice(c, w); break;
                case "GetDataAttivazioneDevicehw": GetDataAttivazioneDevicehw(c, w); break;
                case "ExistPhoneNumber": ExistPhoneNumber(c, w); break;
                case "logingestore": LoginGestore(c, w); break;
                case "registradatidispositivo": RegistraDatiDispositivo(c, w); break;
                case "CheckLatestFw": CheckLatestFw(c, w); break;
                case "requestlicense": RequestLicense(c, w); break;
                default: throw new NotSupportedException("operation not served by the stand-in: " + c.Op);
            }
        }

        // ---- widuserver.easy ----

        void Login(Call c, XmlWriter w)
        {
            var a = FindAccount(c.Arg("Username"), c.Arg("Password"));
            if (a == null) return; // no LoginResult: the client gets Nothing, i.e. refused
            var idUtente = (string)a.Attribute("idUtente");
            var fields = new List<KeyValuePair<string, string>>
            {
                Pair("NumeroDevice", StoredDevices().Count(d => (string)d.Element("IdUtente") == idUtente).ToString()),
            };
            foreach (var sf in ServiceFields)
            {
                var s = a.Elements("servizio").LastOrDefault(x => (string)x.Attribute("identificativo") == sf.Key);
                fields.Add(Pair(sf.Value[0], (string)s?.Attribute("numero") ?? ""));
                fields.Add(Pair(sf.Value[1], UsaPrefisso(a) ? (string)s?.Attribute("prefisso") ?? "" : ""));
            }
            fields.Add(Pair("UsaPrefissoServiziServer", UsaPrefisso(a) ? "true" : "false"));
            fields.Add(Pair("NomeAzienda", (string)a.Attribute("azienda")));
            fields.Add(Pair("Password", (string)a.Attribute("password")));
            fields.Add(Pair("Username", (string)a.Attribute("username")));
            fields.Add(Pair("Nome", (string)a.Attribute("nome")));
            fields.Add(Pair("Cognome", (string)a.Attribute("cognome")));
            fields.Add(Pair("IdUtente", idUtente));
            fields.Add(Pair("IdAzienda", (string)a.Attribute("idAzienda")));
            fields.Add(Pair("Email", (string)a.Attribute("email")));
            WriteObject(w, c, "LoginResult", fields);
        }

        void GetServiziServer(Call c, XmlWriter w)
        {
            var a = Accounts().FirstOrDefault(x => (string)x.Attribute("idUtente") == c.Arg("IdUtente")?.Trim());
            if (a == null) return; // unknown user: no DataSet
            var t = new DataTable("ServiziServer");
            t.Columns.Add("identificativo");
            t.Columns.Add("NumeroVOIP");
            t.Columns.Add("Prefisso");
            foreach (var s in a.Elements("servizio"))
                t.Rows.Add((string)s.Attribute("identificativo"), (string)s.Attribute("numero"), (string)s.Attribute("prefisso") ?? "");
            WriteDataSet(w, c, "GetServiziServerResult", t);
        }

        void GetLatestFwVersionList(Call c, XmlWriter w)
        {
            var t = new DataTable("FirmwareDisponibili");
            t.Columns.Add("CodiceModello");
            t.Columns.Add("Versione");
            foreach (var fw in LatestFirmware()) t.Rows.Add(fw.Modello, fw.Versione);
            WriteDataSet(w, c, "GetLatestFwVersionListResult", t);
        }

        void GetLatestFw(Call c, XmlWriter w)
        {
            var t = new DataTable("Firmware");
            t.Columns.Add("CodiceModello");
            t.Columns.Add("Versione");
            t.Columns.Add("FileFw", typeof(byte[]));
            var fw = LatestFirmware().FirstOrDefault(f => f.Modello == c.Arg("CodiceModello"));
            if (fw != null) t.Rows.Add(fw.Modello, fw.Versione, File.ReadAllBytes(fw.Percorso));
            WriteDataSet(w, c, "GetLatestFwResult", t);
        }

        void SimIntegrata(Call c, XmlWriter w)
        {
            var hw = Hardware(c.Arg("Seriale"));
            var sim = !string.IsNullOrEmpty((string)hw?.Attribute("simNumero"));
            Text(w, c, "SimIntegrataResult", Bool(sim));
            Text(w, c, "Prefisso", sim ? (string)hw.Attribute("simPrefisso") ?? "" : c.Arg("Prefisso"));
            Text(w, c, "numero", sim ? (string)hw.Attribute("simNumero") : c.Arg("numero"));
        }

        void GetSVDevice(Call c, XmlWriter w)
        {
            var sent = Fields(c.Element("device"));
            var stored = StoredDevice(Value(sent, "Seriale"));
            Text(w, c, "GetSVDeviceResult", Bool(stored != null));
            WriteObject(w, c, "device", stored != null ? stored.Elements().Select(e => Pair(e.Name.LocalName, e.Value)).ToList() : sent);
        }

        void SetSVDevice(Call c, XmlWriter w)
        {
            var sent = Fields(c.Element("device"));
            var user = Fields(c.Element("utente"));
            var seriale = Value(sent, "Seriale");
            var ok = FindAccount(Value(user, "Username"), Value(user, "Password")) != null && !string.IsNullOrEmpty(seriale);
            if (ok)
                UpdateStore(root =>
                {
                    root.Elements("SVdevice").Where(d => (string)d.Attribute("Seriale") == seriale).Remove();
                    root.Add(new XElement("SVdevice",
                        new XAttribute("Seriale", seriale),
                        new XAttribute("utente", Value(user, "Username")),
                        new XAttribute("salvato", Now()),
                        sent.Select(f => new XElement(f.Key, f.Value))));
                });
            Text(w, c, "SetSVDeviceResult", Bool(ok));
            WriteObject(w, c, "device", sent);
        }

        void GetDataAttivazioneDevicehw(Call c, XmlWriter w)
        {
            var data = (string)Hardware(c.Arg("Seriale"))?.Attribute("dataAttivazione");
            var d = data == null ? DateTime.MinValue : DateTime.ParseExact(data, "yyyy-MM-dd", CultureInfo.InvariantCulture);
            Text(w, c, "GetDataAttivazioneDevicehwResult", XmlConvert.ToString(d, XmlDateTimeSerializationMode.Unspecified));
        }

        void ExistPhoneNumber(Call c, XmlWriter w)
        {
            var telefono = (c.Arg("telefono") ?? "").Trim();
            var seriale = c.Arg("Seriale");
            var other = telefono.Length == 0 ? null : StoredDevices().FirstOrDefault(d =>
                ((string)d.Element("TelefonoSim") ?? "").Trim() == telefono && (string)d.Attribute("Seriale") != seriale);
            Text(w, c, "ExistPhoneNumberResult", Bool(other != null));
            Text(w, c, "DeviceInUso", other != null ? (string)other.Attribute("Seriale") : c.Arg("DeviceInUso"));
        }

        // ---- jspayservices.user ----

        void LoginGestore(Call c, XmlWriter w)
        {
            var login = JObject.Parse(c.Arg("userdata") ?? "{}");
            var a = FindAccount((string)login["Username"], (string)login["Password"]);
            var english = !((string)login["culture"] ?? "it").StartsWith("it", StringComparison.OrdinalIgnoreCase);
            JObject reply;
            if (a == null)
                reply = new JObject
                {
                    ["Result"] = false,
                    ["StatuscodeLoggedUser"] = 0,
                    ["Title"] = english ? "Access denied" : "Accesso negato",
                    ["Description"] = english ? "Wrong user name or password." : "Nome utente o password errati.",
                };
            else
            {
                var guid = (string)a.Attribute("guid");
                reply = new JObject
                {
                    ["Result"] = true,
                    ["StatuscodeLoggedUser"] = 1,
                    ["Title"] = "",
                    ["Description"] = "",
                    ["NomeAzienda"] = (string)a.Attribute("azienda"),
                    ["DeviceCount"] = Store().Elements("configurazioneJs").Count(j => (string)j.Attribute("utente") == guid),
                    ["KeyLicense"] = 0, // the licence server grants none (requestlicense)
                    ["UtenteLoggato"] = new JObject
                    {
                        ["IdUtente"] = (int)a.Attribute("idUtente"),
                        ["Guid"] = guid,
                        ["IdAzienda"] = (int)a.Attribute("idAzienda"),
                        ["Nome"] = (string)a.Attribute("nome"),
                        ["Cognome"] = (string)a.Attribute("cognome"),
                        ["UserName"] = (string)a.Attribute("username"),
                        ["password"] = (string)a.Attribute("password"),
                        ["EMail"] = (string)a.Attribute("email"),
                        ["Culture"] = (string)a.Attribute("cultura") ?? "it-IT",
                        ["Enabled"] = true,
                        ["NomeAzienda"] = (string)a.Attribute("azienda"),
                    },
                };
            }
            Text(w, c, "logingestoreResult", reply.ToString(Newtonsoft.Json.Formatting.None));
        }

        // ---- wellaren.sync ----

        void RegistraDatiDispositivo(Call c, XmlWriter w)
        {
            var json = c.Arg("operation") ?? "";
            var req = JObject.Parse(json);
            var user = (string)req["user"];
            var seriale = (string)req["Device"]?["SerialeCPU"];
            string error = null;
            if (!Accounts().Any(a => string.Equals((string)a.Attribute("guid"), user, StringComparison.OrdinalIgnoreCase)))
                error = "Utente non riconosciuto.";
            else if (string.IsNullOrEmpty(seriale))
                error = "Dispositivo senza numero di serie.";
            else
                UpdateStore(root =>
                {
                    root.Elements("configurazioneJs").Where(j => (string)j.Attribute("seriale") == seriale).Remove();
                    root.Add(new XElement("configurazioneJs",
                        new XAttribute("seriale", seriale), new XAttribute("utente", user),
                        new XAttribute("salvata", Now()), json));
                });
            var reply = new JObject { ["Status"] = error == null };
            if (error != null) reply["Errore"] = new JObject { ["Code"] = 1, ["Description"] = error };
            Text(w, c, "registradatidispositivoResult", reply.ToString(Newtonsoft.Json.Formatting.None));
        }

        // ---- boardsync.sync ----

        void CheckLatestFw(Call c, XmlWriter w)
        {
            var fw = LatestFirmware().FirstOrDefault(f => f.Modello == c.Arg("IdBoard")?.Trim());
            Text(w, c, "CheckLatestFwResult", fw?.Versione ?? "");
        }

        // ---- jspayservicesLicense.deviceadmin: a licence server stand-in always refuses ----

        void RequestLicense(Call c, XmlWriter w)
        {
            var req = JObject.Parse(c.Arg("req") ?? "{}");
            var reply = new JObject
            {
                ["IdLicenza"] = 0,
                ["Remaining"] = 0,
                ["Errore"] = new JObject { ["Code"] = 1, ["Description"] = "Licenza non concessa per la card " + (string)req["SerialeCard"] + "." },
            };
            Text(w, c, "requestlicenseResult", reply.ToString(Newtonsoft.Json.Formatting.None));
        }

        // ---- data ----

        IEnumerable<XElement> Accounts() => XDocument.Load(accountsFile).Root.Elements("account");

        XElement FindAccount(string username, string password) =>
            username == null || password == null ? null :
            Accounts().FirstOrDefault(a => (string)a.Attribute("username") == username.Trim() && (string)a.Attribute("password") == password);

        static bool UsaPrefisso(XElement account) => (bool?)account.Attribute("usaPrefissoServiziServer") ?? false;

        XElement Hardware(string seriale) =>
            XDocument.Load(accountsFile).Root.Elements("hardware").FirstOrDefault(h => (string)h.Attribute("seriale") == seriale);

        XElement Store()
        {
            lock (storeLock)
                return File.Exists(DataFile) ? XDocument.Load(DataFile).Root : new XElement("salvati");
        }

        void UpdateStore(Action<XElement> change)
        {
            lock (storeLock)
            {
                var root = Store();
                change(root);
                Directory.CreateDirectory(Path.GetDirectoryName(DataFile));
                root.Save(DataFile);
            }
        }

        IEnumerable<XElement> StoredDevices() => Store().Elements("SVdevice");

        XElement StoredDevice(string seriale) =>
            seriale == null ? null : StoredDevices().FirstOrDefault(d => (string)d.Attribute("Seriale") == seriale);

        sealed class Fw { public string Modello, Versione, Percorso; }

        /// <summary>Newest file per model in the firmware folder; files are named
        /// MODEL_VERSION.ext, VERSION e.g. FW010203 (its last six digits are MMmmpp).</summary>
        IEnumerable<Fw> LatestFirmware()
        {
            if (!Directory.Exists(firmwareDir)) return Enumerable.Empty<Fw>();
            return Directory.GetFiles(firmwareDir)
                .Select(p => new { p, n = Path.GetFileNameWithoutExtension(p).Split('_') })
                .Where(x => x.n.Length == 2)
                .Select(x => new Fw { Modello = x.n[0], Versione = x.n[1], Percorso = x.p })
                .GroupBy(f => f.Modello)
                .Select(g => g.OrderBy(f => f.Versione.Length >= 6 ? f.Versione.Substring(f.Versione.Length - 6) : f.Versione, StringComparer.Ordinal).Last())
                .OrderBy(f => f.Modello, StringComparer.Ordinal);
        }

        // ---- writing ----

        static KeyValuePair<string, string> Pair(string k, string v) => new KeyValuePair<string, string>(k, v);

        static string Bool(bool b) => b ? "true" : "false";

        static string Now() => DateTime.Now.ToString("s", CultureInfo.InvariantCulture);

        static List<KeyValuePair<string, string>> Fields(XmlElement obj) =>
            obj == null ? new List<KeyValuePair<string, string>>() :
            obj.ChildNodes.OfType<XmlElement>().Select(e => Pair(e.LocalName, e.InnerText)).ToList();

        static string Value(List<KeyValuePair<string, string>> fields, string name) =>
            fields.Where(f => f.Key == name).Select(f => f.Value).FirstOrDefault();

        /// <summary>Writes a simple element (in the operation's namespace); Nothing is left out.</summary>
        static void Text(XmlWriter w, Call c, string name, string value)
        {
            if (value != null) w.WriteElementString(name, c.Ns, value);
        }

        /// <summary>Writes an object of the service's types: its fields sit in the types' namespace.</summary>
        static void WriteObject(XmlWriter w, Call c, string name, List<KeyValuePair<string, string>> fields)
        {
            w.WriteStartElement(name, c.Ns);
            foreach (var f in fields.Where(f => f.Value != null)) w.WriteElementString(f.Key, c.TypesNs, f.Value);
            w.WriteEndElement();
        }

        /// <summary>A DataSet as the .NET XmlSerializer reads it: inline schema, then the diffgram.</summary>
        static void WriteDataSet(XmlWriter w, Call c, string name, DataTable table)
        {
            var ds = new DataSet("NewDataSet");
            ds.Tables.Add(table);
            w.WriteStartElement(name, c.Ns);
            ds.WriteXmlSchema(w);
            ds.WriteXml(w, XmlWriteMode.DiffGram);
            w.WriteEndElement();
        }
    }
}
