// STAND-IN for the setup program of an update (what the update zip holds, renamed to
// <NomeFile>.exe). It installs nothing: it notes that it was started, and from where, in
// setup.log beside itself, and ends.
using System;
using System.IO;

namespace Setup
{
    static class Program
    {
        static void Main()
        {
            var exe = System.Reflection.Assembly.GetExecutingAssembly().Location;
            var riga = DateTime.Now.ToString("s") + " avviato " + exe;
            File.AppendAllText(Path.Combine(Path.GetDirectoryName(exe), "setup.log"), riga + Environment.NewLine);
            Console.WriteLine(riga);
        }
    }
}
