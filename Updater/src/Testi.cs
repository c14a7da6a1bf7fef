/*
 * Translates status keys and phase names into the program's languages. Each key maps to a row of
 * texts whose columns follow the order of lingue. Dai picks the column for the culture and falls
 * back to the first, Italian, column for an unknown or null culture. A key with no row is returned
 * unchanged, so raw messages pass through.
 */
using System.Collections.Generic;

namespace Updater
{
    /// <summary>
    /// testi dello stato dell'aggiornamento per le chiavi che UpdateManager manda e per le fasi,
    /// nelle lingue del programma (it-it, en-us, es-es, fr-fr); lingua ignota: italiano,
    /// chiave ignota: la chiave stessa (es. il messaggio di un'eccezione)
    /// </summary>
    internal static class Testi
    {
        /// <summary>
        /// The position here is the column index in every row of testi; a new language needs an
        /// entry here and a text at the same position in each row, or Dai would index past a short
        /// row.
        /// </summary>
        private static readonly string[] lingue = { "it-it", "en-us", "es-es", "fr-fr" };

        /// <summary>
        /// Lookup is exact and case-sensitive, so keys must match the strings passed in, including
        /// the UpdateFasi names InterUpdater uses.
        /// </summary>
        private static readonly Dictionary<string, string[]> testi = new Dictionary<string, string[]>
        {
            { "ControlloAggiornamenti", new[] { "Controllo aggiornamenti...", "Checking for updates...", "Buscando actualizaciones...", "Recherche de mises à jour..." } },
            { "ScaricaAggiornamenti", new[] { "Download aggiornamento", "Downloading update", "Descargando actualización", "Téléchargement de la mise à jour" } },
            { "IniziaDecompressione", new[] { "Decompressione aggiornamento...", "Unpacking update...", "Descomprimiendo actualización...", "Décompression de la mise à jour..." } },
            { "Installa", new[] { "Avvio installazione...", "Starting setup...", "Iniciando instalación...", "Lancement de l'installation..." } },
            { "InstallazioneAvviata", new[] { "Installazione avviata", "Setup started", "Instalación iniciada", "Installation lancée" } },
            { "Nessunaggiornamento", new[] { "Nessun aggiornamento", "No update", "Ninguna actualización", "Aucune mise à jour" } },
            { "Versioneattualmenteaggiornata", new[] { "versione aggiornata", "version up to date", "versión actualizada", "version à jour" } },
            { "ConnessioneAssente", new[] { "Connessione assente", "No connection", "Sin conexión", "Pas de connexion" } },
            { "ControlloAggNonEffettuato", new[] { "controllo aggiornamenti non effettuato", "update check not done", "búsqueda de actualizaciones no realizada", "recherche de mises à jour non effectuée" } },
            { "DownloadFallito", new[] { "Download fallito", "Download failed", "Descarga fallida", "Échec du téléchargement" } },
            { "DownloadFallitoRiprovare", new[] { "riprovare", "try again", "vuelva a intentarlo", "réessayez" } },
            { "ErroreEstrazioneFileCompresso", new[] { "errore nell'estrazione del file compresso", "error unpacking the archive", "error al descomprimir el archivo", "erreur de décompression de l'archive" } },
            { "Disconnesso", new[] { "Aggiornamento interrotto", "Update interrupted", "Actualización interrumpida", "Mise à jour interrompue" } },
            { "Riprovarecontrolloaggiornamento", new[] { "riprovare il controllo aggiornamenti", "check for updates again", "vuelva a buscar actualizaciones", "relancez la recherche de mises à jour" } },
            { "UpdateManagerNonTrovato", new[] { "UpdateManager non trovato", "UpdateManager not found", "UpdateManager no encontrado", "UpdateManager introuvable" } },
            { "AggiornamentoNonRiuscito", new[] { "Aggiornamento non riuscito", "Update failed", "Actualización fallida", "Échec de la mise à jour" } },
        };

        public static string Dai(string cultura, string chiave)
        {
            string[] t;
            // A null key is returned as null without a lookup.
            if (chiave == null || !testi.TryGetValue(chiave, out t))
            {
                return chiave;
            }
            // The culture is compared in lowercase: "EN-US" gives index 1, while "de-de" or a null
            // culture gives -1 and so the Italian text at index 0.
            int i = System.Array.IndexOf(lingue, (cultura ?? "").ToLowerInvariant());
            return t[i < 0 ? 0 : i];
        }
    }
}
