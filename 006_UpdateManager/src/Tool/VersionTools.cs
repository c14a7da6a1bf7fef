namespace UpdateManager.Tool
{
    public static class VersionTools
    {
        /// <summary>
        /// confronta due versioni "a.b.c.d" parte per parte come numeri (le parti mancanti valgono 0):
        /// -1 installata piu' vecchia, 0 uguali, 1 installata piu' nuova; nessuna versione
        /// installata vale come piu' vecchia
        /// </summary>
        public static int Compare(string installata, string server)
        {
            if (string.IsNullOrWhiteSpace(installata))
            {
                return -1;
            }
            var a = installata.Trim().Split('.');
            var b = (server ?? "").Trim().Split('.');
            for (int i = 0; i < System.Math.Max(a.Length, b.Length); i++)
            {
                int x, y;
                int.TryParse(i < a.Length ? a[i] : "0", out x);
                int.TryParse(i < b.Length ? b[i] : "0", out y);
                if (x != y)
                {
                    return x < y ? -1 : 1;
                }
            }
            return 0;
        }
    }
}
