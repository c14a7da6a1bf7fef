// Stand-in: what happens around the USB device stand-ins is set from outside the running program
// through a control file, named by the environment variable DORVENIA_USB (default
// dorvenia-usb.txt in the temp folder). Each line is a command, run once when it appears
// (append lines; a file rewritten from scratch is run again from its first line):
//   plug cydetro|bip|js [operator code]   plug a device (the code becomes its operator code)
//   unplug cydetro|bip|js                 unplug it (open handles get Removed)
//   card <file>                           put a Bi card (key=value file, absent = blank) on the Bip
//   tag <file> | tag none                 put a tag on the Js reader / take it off
//   reader on|off                         the Js reading head present or not
// Device state is kept in dorvenia-<device>.state next to the control file; relative card and
// tag files are taken from that folder too.
using System;
using System.IO;
using System.Threading;

namespace HIDLibrary
{
    internal static class Control
    {
        public static readonly string FilePath = Path.GetFullPath(Environment.GetEnvironmentVariable("DORVENIA_USB")
                                                 ?? Path.Combine(Path.GetTempPath(), "dorvenia-usb.txt"));
        public static readonly string Folder = Path.GetDirectoryName(FilePath);
        /// <summary>The tag file on the Js reader, or null.</summary>
        public static volatile string Tag;
        public static volatile bool ReaderPresent = true;
        private static string done = "";
        private static Thread thread;

        /// <summary>Runs the file's commands now, then watches it.</summary>
        public static void Start()
        {
            lock (FilePath)
            {
                if (thread != null) return;
                Poll();
                thread = new Thread(() => { while (true) { Thread.Sleep(200); Poll(); } });
                thread.IsBackground = true;
                thread.Start();
            }
        }

        private static void Poll()
        {
            string text;
            try { if (!File.Exists(FilePath)) text = ""; else using (var r = new StreamReader(new FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))) text = r.ReadToEnd(); } catch (IOException) { return; }
            text = text.Substring(0, text.LastIndexOf('\n') + 1);
            string news = text.StartsWith(done) ? text.Substring(done.Length) : text;
            done = text;
            foreach (var line in news.Split('\n')) Run(line.Trim().Split(new[] { ' ', '\t' }, 2));
        }

        private static void Run(string[] w)
        {
            if (w.Length < 2) return;
            string arg = w[1].Trim();
            string[] words = arg.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            string name = words[0] == "bi" ? "bip" : words[0];
            switch (w[0])
            {
                case "plug": Device.Plug(name, words.Length > 1 ? words[1] : null); break;
                case "unplug": Device.Unplug(name); break;
                case "card": var bip = Device.Find("bip") as BipDevice; bip?.Post(() => bip.CardPut(InFolder(arg))); break;
                case "tag": Tag = arg == "none" ? null : InFolder(arg); break;
                case "reader": ReaderPresent = arg != "off"; break;
            }
        }

        private static string InFolder(string file) { return Path.Combine(Folder, file); }
    }
}
