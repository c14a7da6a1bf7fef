// STAND-IN: entry point of the stand-in SOAP server (see StandInServer.cs). 127.0.0.1 only.
using System;
using System.Threading;

namespace SoapServer
{
    static class Program
    {
        /// <summary>SoapServer.exe [port (8731)] [data folder (data/ beside accounts.xml)]</summary>
        static void Main(string[] args)
        {
            var port = args.Length > 0 ? int.Parse(args[0]) : 8731;
            using (var server = new StandInServer(port, null, args.Length > 1 ? args[1] : null))
            {
                server.Start();
                Console.WriteLine("Stand-in SOAP services on http://127.0.0.1:{0}/, stored data: {1}", port, server.DataFile);
                var stop = new ManualResetEvent(false);
                Console.CancelKeyPress += (s, e) => { e.Cancel = true; stop.Set(); };
                stop.WaitOne();
            }
        }
    }
}
