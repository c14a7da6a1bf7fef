using System;
using System.Windows.Forms;

namespace UpdateManager
{
    static class Program
    {
        /// <summary>
        /// avvio: senza argomenti la procedura guidata manuale, con idapp= exe= nome= dirProg=
        /// (dal programma tramite Updater.InterUpdater) nascosto e comandato sulla pipe
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            log4net.Config.XmlConfigurator.Configure();
            Application.EnableVisualStyles();
            Application.Run(new frmMain(args));
        }
    }
}
