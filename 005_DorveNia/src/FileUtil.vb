''' <summary>
''' Decrypts DES data whose key and IV are both the ASCII bytes of the given string, so that string
''' must yield exactly 8 bytes. DecryptToByte reads a byte array through a CryptoStream into memory
''' and returns the plain bytes. DecryptFileToStream does the same from a file, then reads the plain
''' text line by line so that Versione ends up holding the last line. It rewinds the buffer before
''' returning it. Versione is left unchanged when the plain text is empty, and bad padding raises a
''' cryptographic exception during the copy.
''' </summary>
Public Class FileUtil
    Public Shared Function DecryptToByte(ByteArrayInput As Byte(), _
    Chiave As String) As Byte()

        'provider di crittografia
        Dim cryptoProvider As New _
           Security.Cryptography.DESCryptoServiceProvider()

        'chiave simmetrica
        cryptoProvider.Key = _
          System.Text.ASCIIEncoding.ASCII.GetBytes(Chiave)

        'IV, vettore di inizializzazione
        cryptoProvider.IV = _
             System.Text.ASCIIEncoding.ASCII.GetBytes(Chiave)

        'definiamo 2 stream, uno in ingresso e 
        'uno in uscita
        Dim encrypted_stream As New IO.MemoryStream(ByteArrayInput)

        Dim cryptoTransform As Security.Cryptography.ICryptoTransform = _
              cryptoProvider.CreateDecryptor()

        Dim cryptoStream As New Security.Cryptography.CryptoStream( _
          encrypted_stream, _
          cryptoTransform, _
          Security.Cryptography.CryptoStreamMode.Read)

        Dim decrypted_stream As New IO.MemoryStream()


        cryptoStream.CopyTo(decrypted_stream)
        decrypted_stream.Position = 0
        Return decrypted_stream.ToArray

    End Function
    Public Shared Function DecryptFileToStream(ByVal sInputFilename As String,
    ByVal sKey As String, ByRef Versione As String) As System.IO.MemoryStream

        Dim tDESalg As New System.Security.Cryptography.DESCryptoServiceProvider()
        tDESalg.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(sKey)
        tDESalg.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(sKey)

        Using fsInput As New System.IO.FileStream(sInputFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)

            Dim decryptor As System.Security.Cryptography.ICryptoTransform = tDESalg.CreateDecryptor()

            Using cryptostream As New System.Security.Cryptography.CryptoStream(fsInput, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)
                Dim mstream As New System.IO.MemoryStream()
                cryptostream.CopyTo(mstream)
                mstream.Position = 0

                Dim reader As New System.IO.StreamReader(mstream)

                While Not reader.EndOfStream
                    Versione = reader.ReadLine
                End While

                mstream.Position = 0

                Return mstream

            End Using
        End Using

    End Function
End Class
