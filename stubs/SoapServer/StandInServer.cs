// STAND-IN: takes the place of the maker's SOAP services (widuserver.easy, jspayservices.user,
// wellaren.sync, boardsync.sync, jspayservicesLicense.deviceadmin), which can't be reached from
// here. It listens on 127.0.0.1 only and answers from accounts.xml, the firmware folder and the
// data file it writes itself (Services.cs).
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Schema;

namespace SoapServer
{
    /// <summary>
    /// HTTP side: takes SOAP 1.1 document/literal wrapped calls, picks the operation from the last
    /// segment of the SOAPAction header and answers in the namespaces the call came in.
    /// </summary>
    public sealed class StandInServer : IDisposable
    {
        const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
        readonly HttpListener listener = new HttpListener();
        readonly Services services;

        /// <param name="baseDir">folder with accounts.xml and firmware/ (default: found above the exe)</param>
        /// <param name="dataDir">writable folder for the stored data (default: baseDir/data)</param>
        public StandInServer(int port, string baseDir = null, string dataDir = null)
        {
            baseDir = baseDir ?? FindBaseDir();
            services = new Services(baseDir, dataDir ?? Path.Combine(baseDir, "data"));
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        }

        public string DataFile => services.DataFile;

        public void Start()
        {
            listener.Start();
            new Thread(Loop) { IsBackground = true }.Start();
        }

        public void Dispose() => listener.Close();

        static string FindBaseDir()
        {
            for (var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); d != null; d = d.Parent)
                if (File.Exists(Path.Combine(d.FullName, "accounts.xml"))) return d.FullName;
            throw new FileNotFoundException("accounts.xml not found above " + AppDomain.CurrentDomain.BaseDirectory);
        }

        void Loop()
        {
            while (listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch (Exception) { return; }
                ThreadPool.QueueUserWorkItem(_ => Handle(ctx));
            }
        }

        void Handle(HttpListenerContext ctx)
        {
            byte[] reply;
            try
            {
                var action = (ctx.Request.Headers["SOAPAction"] ?? "").Trim().Trim('"');
                var doc = new XmlDocument();
                doc.Load(ctx.Request.InputStream);
                var call = new Call(action.Substring(action.LastIndexOf('/') + 1), doc);
                reply = Envelope(w =>
                {
                    w.WriteStartElement(call.Op + "Response", call.Ns);
                    services.Answer(call, w);
                    w.WriteEndElement();
                });
                ctx.Response.StatusCode = 200;
                Console.WriteLine("{0:HH:mm:ss} {1}", DateTime.Now, call.Op);
            }
            catch (Exception ex)
            {
                reply = Envelope(w =>
                {
                    w.WriteStartElement("soap", "Fault", SoapNs);
                    w.WriteElementString("faultcode", "soap:Server");
                    w.WriteElementString("faultstring", ex.Message);
                    w.WriteEndElement();
                });
                ctx.Response.StatusCode = 500;
                Console.WriteLine("{0:HH:mm:ss} fault: {1}", DateTime.Now, ex.Message);
            }
            try
            {
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                ctx.Response.ContentLength64 = reply.Length;
                ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                ctx.Response.Close();
            }
            catch (Exception) { }
        }

        static byte[] Envelope(Action<XmlWriter> body)
        {
            var ms = new MemoryStream();
            using (var w = XmlWriter.Create(ms, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
            {
                w.WriteStartDocument();
                w.WriteStartElement("soap", "Envelope", SoapNs);
                w.WriteAttributeString("xmlns", "xsi", null, XmlSchema.InstanceNamespace);
                w.WriteAttributeString("xmlns", "xsd", null, XmlSchema.Namespace);
                w.WriteStartElement("soap", "Body", SoapNs);
                body(w);
                w.WriteEndElement();
                w.WriteEndElement();
            }
            return ms.ToArray();
        }
    }

    /// <summary>One incoming call: operation name, its wrapper element and namespaces.</summary>
    sealed class Call
    {
        public readonly string Op;
        /// <summary>Namespace of the operation (request and response wrapper, result elements).</summary>
        public readonly string Ns;
        /// <summary>Namespace of the complex types' fields (utente, device): the one they arrive in,
        /// else the one of the client's auth header, which the generated code puts there too.</summary>
        public readonly string TypesNs;
        readonly XmlElement wrapper;

        public Call(string op, XmlDocument doc)
        {
            var root = doc.DocumentElement;
            wrapper = FirstElement(Child(root, "Body")) ?? throw new InvalidDataException("SOAP body is empty");
            Op = op.Length > 0 ? op : wrapper.LocalName;
            Ns = wrapper.NamespaceURI;
            TypesNs = FirstElement(Child(root, "Header"))?.NamespaceURI ?? Ns;
            foreach (XmlNode arg in wrapper.ChildNodes)
                if (FirstElement(arg) is XmlElement field) { TypesNs = field.NamespaceURI; break; }
        }

        /// <summary>Text of argument <paramref name="name"/>, Nothing when it was not sent.</summary>
        public string Arg(string name) => Element(name)?.InnerText;

        public XmlElement Element(string name) => Child(wrapper, name);

        static XmlElement Child(XmlNode parent, string localName)
        {
            if (parent == null) return null;
            foreach (XmlNode n in parent.ChildNodes)
                if (n is XmlElement e && e.LocalName == localName) return e;
            return null;
        }

        static XmlElement FirstElement(XmlNode parent)
        {
            if (parent == null) return null;
            foreach (XmlNode n in parent.ChildNodes)
                if (n is XmlElement e) return e;
            return null;
        }
    }
}
