/*
 * Wraps one HID device picked by vendor and product ID. It sends 32-byte output reports that start
 * with a 0xF0 marker, and it forwards only incoming reports that carry the same marker. connect
 * opens the first device that enumeration finds, subscribes to its Removed event and queues one
 * read. The handler for that read queues the next one, so reading continues until HidDevice
 * becomes null. The HidDevice reference and the connected flag are shared by every path: connect,
 * sendCommand and the ID getters test them, while disconnect and the removal handler clear them.
 * Results reach the caller through AsyncCallback delegates invoked synchronously, each given an
 * asyncResult.
 */
using System;
using System.Linq;
using System.Text;
using HIDLibrary;
using System.Threading;

namespace UsbIoInterface2
{
    public class HidConnection
    {
        /// <summary>
        /// Set true only after the device is open and the first read is queued, and cleared by
        /// disconnect and the removal handler.
        /// </summary>
        private bool connected = false;
        /// <summary>
        /// Receives each forwarded input report. A successful connect sets it and disconnect clears
        /// it.
        /// </summary>
        private AsyncCallback unsolicitedMessageCallback;
        /// <summary>
        /// Raised by the removal handler. disconnect leaves it assigned.
        /// </summary>
        private AsyncCallback deviceDisconnectedCallback;
        /// <summary>
        /// Null whenever no device is open. The read handler stops queuing reads once it finds this
        /// null.
        /// </summary>
        private HidDevice HidDevice;

        /// <summary>
        /// Result handed to every callback. AsyncState holds a text message, a received payload or
        /// null, depending on the path. Every construction in this class passes completed as true.
        /// VendorId and ProductId carry either the requested IDs or the opened device's IDs.
        /// </summary>
        public class asyncResult : IAsyncResult
        {
            object  _asyncState;
            bool _completed;
            int _vid;
            int _pid;
            public int VendorId { get { return _vid; } set { _vid = value; } }
            public int ProductId { get { return _pid; } set { _pid = value; } }
            public object AsyncState { get { return _asyncState; } }
            public WaitHandle AsyncWaitHandle { get { return null; } }
            public bool CompletedSynchronously { get { return true; } }
            public bool IsCompleted { get { return _completed; } }
            public asyncResult(object asyncState,bool completed,int VID,int PID) { _asyncState = asyncState;_completed= completed;_vid= VID;_pid= PID;}
        }
        public void connect(int VID,int PID,  AsyncCallback connectionElapsed,  AsyncCallback connectionFailed, AsyncCallback unsolicitedMessageReceived ,  AsyncCallback deviceDisconnected)
        {
            // A repeat connect while a device is held does not enumerate again. It reports success
            // with null state and the requested IDs, whereas a fresh connection passes a message
            // string and the device's own IDs.
            if (connected || HidDevice != null)
            {
                if (connectionElapsed != null) connectionElapsed(new asyncResult(null, true, VID, PID));
                return;
            }
            connected = false;
            try
            {
                HidDevice[] deviceList = HidDevices.Enumerate(VID, PID);
                if (deviceList != null && deviceList.Length>0)
                {
                    // Only the first match is used when several devices share the IDs.
                    HidDevice = deviceList[0];
                   
                    // Open, subscription and read arming all run inside the try, so a failure at
                    // any of these steps reaches connectionFailed with the exception text instead
                    // of propagating.
                    HidDevice.Open();
                    HidDevice.Removed += deviceDisconnected_Elapsed;
                    // ReadReport queues a single asynchronous read, and deviceDataReceived_Elapsed
                    // queues each later one, so this call starts the loop.
                    HidDevice.ReadReport(deviceDataReceived_Elapsed);
                    unsolicitedMessageCallback = unsolicitedMessageReceived;
                    deviceDisconnectedCallback = deviceDisconnected;
                    connected = true;
                    if (connectionElapsed != null) connectionElapsed(new asyncResult(  "Connessione Stabilita", true, HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId)); 
                    return;

                }

            }
            catch (Exception ex)
            {
                HidDevice = null; // nothing was opened, so the next connect tries again
                if (connectionFailed != null) connectionFailed(new asyncResult ( "Errore in Enumerazione Dispositivi : " + ex.ToString(),true, VID, PID));
                return;
            }

            // Reached when enumeration returns null or an empty array. The state is null here,
            // while the exception path passes a message string.
            if (connectionFailed != null) connectionFailed(new asyncResult( null, true, VID, PID));

        }
        public bool isConnected()
        {
            return connected;
        }

        /// <summary>
        /// Closes the device handle and clears state. The disconnected callback is not raised
        /// here.
        /// </summary>
        public void disconnect()
        {
            // Clearing HidDevice also ends the read loop, because the pending read handler returns
            // early and queues no further read.
            if (HidDevice != null)
            {
                HidDevice.Close();
                HidDevice.Removed -= deviceDisconnected_Elapsed;
                HidDevice = null;
            }
            // Cleared even when no device was held, so calling disconnect twice leaves the same
            // state.
            connected = false;
            unsolicitedMessageCallback = null;
        }
        private int doCrc(byte[] messaggio)
        {
            int crc = 0;

            if (messaggio == null || messaggio.Length == 0) return crc;
            foreach (var b in messaggio)
            {
                crc += b;
                if (crc > 255) crc = crc - 256;
            }
            return crc;
        }

       
        /// <summary>
        /// The IDs are read before the reference is dropped so the callback can still say which
        /// device went away. Unsubscribing first detaches this handler from the closed device.
        /// </summary>
        private void deviceDisconnected_Elapsed()
        {
            int vid = HidDevice.Attributes.VendorId;
            int pid = HidDevice.Attributes.ProductId;
            HidDevice.Removed -= deviceDisconnected_Elapsed;
            HidDevice.Close();
            HidDevice = null;
            connected = false;
            if (deviceDisconnectedCallback != null) deviceDisconnectedCallback(new asyncResult(  null, true, vid, pid));
        }



        /// <summary>
        /// Both callbacks run synchronously before this method returns, and nothing is queued.
        /// </summary>
        public void sendCommand(byte[] comando,  AsyncCallback comandoInviato, AsyncCallback comandoNonInviato)
        {
            if (!connected)
            {
                // When not connected, getVID and getPID return 0, so this failure result carries
                // zero IDs.
                if (comandoNonInviato != null) comandoNonInviato(new asyncResult ("UsbIoInterface : Richiesta di invio comando con dispositivo non aperto/connesso",true,  getVID(), getPID()));
                return;
            }

            if (comando == null || comando.Length == 0)
            {
                if (comandoNonInviato != null) comandoNonInviato(new asyncResult(  "UsbIoInterface : Richiesta di invio comando  nullo o vuoto, invio non riuscito",true,  HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));
                return;
            }
            // Frame layout: byte 0 is 0, byte 1 is the 0xF0 marker, and bytes 2 to 31 hold the
            // command padded with zeros. A 5-byte command fills bytes 2 to 6 and leaves 25 zero
            // bytes. A 40-byte command is cut to its first 30 bytes by Math.Min.
            byte[] messaggio = new byte[32];
            messaggio[0] = 0;
            messaggio[1] = 0xF0;
            Array.Copy(comando, 0, messaggio, 2, Math.Min(comando.Length, 30));
           
            try
            {
                
                // A write failure is reported through comandoNonInviato with the exception text
                // rather than thrown.
                HidDevice.Write(messaggio);

            }
            catch (Exception ex)
            {
                if (comandoNonInviato != null) comandoNonInviato(new asyncResult("UsbIoInterface.sendCommand : Errore in scrittura sul dispositivo : " + ex.ToString(), true, HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));
                return;
            }
            if (comandoInviato != null) comandoInviato(new asyncResult( null , true, HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));
            return;
            
        }

        private string GetComando(byte[] messaggio)
        {
            string comando = "";
          
            for (int i = 2; i < messaggio.Length; i++)
            {
                if (messaggio[i] == 0) break;
                if (messaggio[i] == 10)
                {
                }
                else if (messaggio[i] == 13 || messaggio[i] == 10)
                {
                    comando = comando + (char)messaggio[i];
                }
                else if (messaggio[i] < 32 || messaggio[i] > 126)
                {
                    comando = comando + "<" + messaggio[i] + ">";
                }
                else
                {
                    comando = comando + (char)messaggio[i];
                }
            }
            return (comando);
        }


        /// <summary>
        /// Forwards only reports whose data length is at least 32 and whose byte 1 from GetBytes
        /// equals 0xF0. Other reports are skipped silently but still lead to the next read being
        /// queued.
        /// </summary>
        private void deviceDataReceived_Elapsed(HidReport Report)
        {
            // A read that completes after disconnect or removal is ignored, and no further read is
            // queued.
            if (HidDevice==null) return ;
            try
            {
                if (Report.Data.Length >= 32)
                {
                    byte[] messaggio = Report.GetBytes();
                    if (messaggio[1] == 0xF0)
                    {
                        // The payload drops only byte 0, so pay[0] holds the 0xF0 marker and an
                        // n-byte buffer gives n - 1 bytes.
                        byte[] pay = new byte[messaggio.Length - 1];
                        Array.Copy(messaggio, 1, pay, 0, messaggio.Length - 1);
                        if (unsolicitedMessageCallback != null) unsolicitedMessageCallback(new asyncResult( pay,true, HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));

                    }

                }
            }
            catch (Exception) { }

            // Re-arming sits outside the first try, so a short report, a parsing error or an
            // exception thrown by the callback does not end the read loop.
            if (HidDevice != null)
            {
                try
                {
                    HidDevice.ReadReport(deviceDataReceived_Elapsed);
                }
                catch (Exception exx) { }
            }
        }

        /// <summary>
        /// Returns 0 unless a device is both connected and held, so callers get 0 after disconnect
        /// or removal.
        /// </summary>
        public int getVID()
        {
            if (connected && HidDevice != null) return HidDevice.Attributes.VendorId;
            else return 0;
        }
        public int getPID()
        {
            if (connected && HidDevice != null) return HidDevice.Attributes.ProductId;
            else return 0;
        }

    }
}
