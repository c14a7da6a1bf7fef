/*
 * Wraps one HID device picked by vendor and product ID. It writes 65-byte output reports and
 * forwards every input report to a caller-supplied callback without any length or marker check.
 * connect opens the first device that enumeration returns, subscribes to its Removed event and
 * queues one read. The handler for that read queues the next, so reports keep flowing until
 * disconnect or the removal handler clears HidDevice. The connected flag and the HidDevice
 * reference gate connect, sendCommand and the ID getters. Outcomes reach the caller through
 * AsyncCallback delegates invoked synchronously, each carrying an asyncResult with a message, a
 * payload or null, plus the device IDs.
 */
using System;
using System.Text;
using HIDLibrary;
using System.Threading;

namespace UsbIoInterface2
{
    public class HidConnection64
    {
        /// <summary>
        /// Becomes true only at the end of a successful connect. disconnect and the removal handler
        /// set it back to false.
        /// </summary>
        private bool connected;
        /// <summary>
        /// Receives every input report while connected. disconnect clears it.
        /// </summary>
        private AsyncCallback unsolicitedMessageCallback;
        /// <summary>
        /// Invoked by the removal handler. disconnect does not clear it.
        /// </summary>
        private AsyncCallback deviceDisconnectedCallback;
        /// <summary>
        /// Null when no device is open. Both the connect guard and the read loop test it.
        /// </summary>
        private HidDevice HidDevice;

        /// <summary>
        /// Result passed to every callback. AsyncState is a message string, a byte[] payload or
        /// null, and every construction in this class passes completed as true.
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
            // Already holding a device counts as success: connectionElapsed gets null state and
            // the requested IDs, and no new enumeration runs.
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
                    HidDevice = null;

                    // HidDevice is assigned before Open, so the catch below can reset it if Open
                    // or a later step throws.
                    HidDevice = deviceList[0];
                   
                    HidDevice.Open();
                  
                    HidDevice.Removed += deviceDisconnected_Elapsed;
                    // Queues the first single-report read. Each later read is queued by
                    // deviceDataReceived_Elapsed itself.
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

            // Reached when no device matched. The state is null, which tells this case apart from
            // the exception path that passes a message.
            if (connectionFailed != null) connectionFailed(new asyncResult( null, true, VID, PID));
           

        }
        public bool isConnected()
        {
            return connected;
        }

        /// <summary>
        /// Closes and drops the device, and does not raise the disconnected callback.
        /// </summary>
        public void disconnect()
        {
            // Dropping the reference also stops the read loop, because the pending read handler
            // returns early when HidDevice is null.
            if (HidDevice != null)
            {
                HidDevice.Close();
                HidDevice.Removed -= deviceDisconnected_Elapsed;
                HidDevice = null;
                
            }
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
        /// The IDs are captured before the reference is cleared so the callback can report them.
        /// The handler unsubscribes itself before closing the device.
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
        /// Callbacks fire synchronously before return.
        /// </summary>
        public void sendCommand(byte[] comando,  AsyncCallback comandoInviato, AsyncCallback comandoNonInviato)
        {
            if (!connected)
            {
                // Not connected means getVID and getPID yield 0, so this result carries zero IDs.
                if (comandoNonInviato != null) comandoNonInviato(new asyncResult ("UsbIoInterface : Richiesta di invio comando con dispositivo non aperto/connesso",true,  getVID(), getPID()));
                return;
            }

            if (comando == null || comando.Length == 0)
            {
                if (comandoNonInviato != null) comandoNonInviato(new asyncResult(  "UsbIoInterface : Richiesta di invio comando  nullo o vuoto, invio non riuscito",true,  HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));
                return;
            }
            // Frame: byte 0 is 0 and the command starts at byte 1 with no marker, padded with
            // zeros to 65 bytes. A 10-byte command occupies bytes 1 to 10. A command longer than
            // 64 bytes makes Array.Copy throw before the try, so that exception reaches the caller
            // and neither callback fires.
            byte[] messaggio = new byte[65];
            messaggio[0] = 0;
            Array.Copy(comando, 0, messaggio, 1, comando.Length);
           
            try
            {
                
                // Write exceptions are caught and passed to comandoNonInviato with their text.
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
        /// Unlike the 32-byte variant, this handler applies no length or marker filter, so each
        /// report is forwarded once a device is held.
        /// </summary>
        private void deviceDataReceived_Elapsed(HidReport Report)
        {
            // A read that completes after disconnect or removal is dropped, and no new read is
            // queued.
            if (HidDevice==null) return ;
           
            try
            {
                byte[] messaggio = Report.GetBytes();
                // pay drops only byte 0 from GetBytes, so an n-byte buffer yields n - 1 payload
                // bytes. An empty buffer would give a size of -1, and the resulting exception is
                // swallowed by the catch.
                byte[] pay = new byte[messaggio.Length - 1];
                Array.Copy(messaggio, 1, pay, 0, messaggio.Length - 1);
                if (unsolicitedMessageCallback != null) unsolicitedMessageCallback(new asyncResult(pay, true, HidDevice.Attributes.VendorId, HidDevice.Attributes.ProductId));
            }
            catch (Exception exx) { }

            // Re-armed after the try block, so a failed report or an exception from the callback
            // does not end the read loop. No further read is queued once the device is gone.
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
        /// Returns 0 unless connected and holding a device.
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
