/*
 * Serves the named pipe on a background thread, one client at a time: each client gets a fresh
 * pipe instance and is read frame by frame, each frame being a 4-byte length and then the body,
 * which is passed to MessageReceived. SendMessage writes straight to the connected client or, when
 * none is connected, queues the message, and the queue is flushed as soon as the next client
 * connects. The scrittura lock guards pipe and the queue, so a send never races a connect or a
 * disconnect. When the client leaves, ClientDisconnected is raised and the loop waits for the next
 * one.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Pipes;
using System.Threading;

namespace UpdateManager
{
    /// <summary>
    /// server della named pipe su cui il programma (Updater.InterUpdater) comanda l'UpdateManager.
    /// Modalita' byte (Mono non ha la modalita' messaggio): ogni messaggio e' preceduto dalla sua
    /// lunghezza (Int32). Un client alla volta; i messaggi mandati prima che un client sia
    /// collegato partono appena si collega.
    /// </summary>
    public class PipeServer
    {
        public delegate void MessageReceivedHandler(byte[] message);
        public delegate void ClientDisconnectedHandler();

        public event MessageReceivedHandler MessageReceived;
        public event ClientDisconnectedHandler ClientDisconnected;

        /// <summary>
        /// Guards both pipe and inAttesa; Scrivi is only called while holding it.
        /// </summary>
        private readonly object scrittura = new object();
        private readonly Queue<byte[]> inAttesa = new Queue<byte[]>();
        private NamedPipeServerStream pipe;

        public int TotalConnectedClients
        {
            // Only 0 or 1, since the pipe allows a single instance.
            get { lock (scrittura) { return pipe != null && pipe.IsConnected ? 1 : 0; } }
        }

        public void Start(string pipeName)
        {
            // A background thread, so it does not keep the process alive on exit; MessageReceived
            // and ClientDisconnected are raised on it.
            new Thread(() => Ascolta(pipeName)) { IsBackground = true, Name = "PipeServer" }.Start();
        }

        public void SendMessage(byte[] message)
        {
            lock (scrittura)
            {
                if (pipe == null || !pipe.IsConnected)
                {
                    inAttesa.Enqueue(message);
                    return;
                }
                Scrivi(message);
            }
        }

        private void Scrivi(byte[] message)
        {
            var buffer = new byte[4 + message.Length];
            // The prefix is BitConverter's Int32 in machine byte order, the same as
            // InterUpdater.Invia writes and Ricevi reads.
            BitConverter.GetBytes(message.Length).CopyTo(buffer, 0);
            message.CopyTo(buffer, 4);
            pipe.Write(buffer, 0, buffer.Length);
            pipe.Flush();
        }

        private void Ascolta(string pipeName)
        {
            while (true)
            {
                // Max one instance and byte mode; a new stream is made for each client because a
                // disconnected one is disposed below.
                var server = new NamedPipeServerStream(pipeName, PipeDirection.InOut, 1, PipeTransmissionMode.Byte);
                server.WaitForConnection();
                lock (scrittura)
                {
                    pipe = server;
                    // Queued messages go out before any reading starts, in the order they were
                    // queued.
                    while (inAttesa.Count > 0)
                    {
                        Scrivi(inAttesa.Dequeue());
                    }
                }
                try
                {
                    byte[] lunghezza;
                    // Leggi returns null when the client closes, even in the middle of a frame,
                    // and that ends the loop.
                    while ((lunghezza = Leggi(server, 4)) != null)
                    {
                        var messaggio = Leggi(server, BitConverter.ToInt32(lunghezza, 0));
                        if (messaggio == null)
                        {
                            break;
                        }
                        MessageReceived?.Invoke(messaggio);
                    }
                }
                catch (IOException)
                {
                }
                lock (scrittura)
                {
                    // With pipe null, later SendMessage calls are queued for the next client
                    // instead of writing to the dead stream.
                    pipe = null;
                    server.Dispose();
                }
                ClientDisconnected?.Invoke();
            }
        }

        private static byte[] Leggi(Stream stream, int quanti)
        {
            var buffer = new byte[quanti];
            int letti = 0;
            while (letti < quanti)
            {
                // Read can return fewer bytes than asked, so it loops until quanti bytes are in; a
                // 0 means the other side closed.
                int n = stream.Read(buffer, letti, quanti - letti);
                if (n == 0)
                {
                    return null;
                }
                letti += n;
            }
            return buffer;
        }
    }
}
