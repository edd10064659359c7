Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Public Class TripleDES
    Const _iv As String = "43MLUvsO2uU="

    Public Function Encrypt(ByVal source As String, ByVal keys As String) As String
        ' Déclaration d'un objet TripleDESCryptoServiceProvider utilisé pour chiffrer la valeur
        Dim cryptoProvider As New TripleDESCryptoServiceProvider
        ' Récupération du mot de passe et du vecteur d'initialisation
        ' Conversion de la valeur à chiffrer et du mot de passe en byte[]
        ' Le vecteur d'initialisation est également converti en byte[]
        '! Attention : comme la clé est une tableau de byte de 24, le mot 
        ' de passe doit comporter au moins 24 caractères ; seuls les 24 premiers sont utilisés.
        Dim modifiedSecretKey() As Byte = Encoding.ASCII.GetBytes(keys.Substring(0, 24).ToCharArray)
        Dim IV() As Byte = Encoding.ASCII.GetBytes(_iv.Substring(0, 8).ToCharArray)
        ' Transformation du mot de passe en clé de cryptage
        Dim transform As ICryptoTransform = cryptoProvider.CreateEncryptor(modifiedSecretKey, IV)

        ' Transformation de la valeur à crypter en byte[]
        Dim inputBuffer() As Byte = Encoding.Unicode.GetBytes(source)

        ' Initialisation d'un nouveau flux en mémoire et d'un flux de cryptage
        Dim stream As New IO.MemoryStream
        ' Le flux chiffrant est associé à une porte d'écriture sur le flux en mémoire
        Dim encStream As New CryptoStream(stream, transform, CryptoStreamMode.Write)

        ' Ecriture de la valeurcryptée dans le flux en mémoire
        encStream.Write(inputBuffer, 0, inputBuffer.Length)
        ' Fermeture du flux cryptant
        encStream.FlushFinalBlock()
        encStream.Close()

        ' Retour de la transformation du tableau de byte chiffré en base64string
        '  Return The Triple DES Encrypted Value
        Return Convert.ToBase64String(stream.ToArray)
    End Function

    Public Function DecryptTextFromMemory(ByVal Data As Byte(), ByVal Key() As Byte, ByVal IV() As Byte) As String
        Try
            ' Create a new MemoryStream using the passed 
            ' array of encrypted data.
            Dim msDecrypt As New MemoryStream(Data)

            ' Create a CryptoStream using the MemoryStream 
            ' and the passed key and initialization vector (IV).
            Dim csDecrypt As New CryptoStream(msDecrypt, New TripleDESCryptoServiceProvider().CreateDecryptor(Key, IV), CryptoStreamMode.Read)

            ' Create buffer to hold the decrypted data.
            Dim fromEncrypt(Data.Length) As Byte

            ' Read the decrypted data out of the crypto stream
            ' and place it into the temporary buffer.
            Dim readCount As Integer = csDecrypt.Read(fromEncrypt, 0, fromEncrypt.Length)

            ' Convert the buffer into a string and return it.
            Return Encoding.Unicode.GetString(fromEncrypt, 0, readCount)
        Catch ex As CryptographicException
            Console.WriteLine("A Cryptographic error occurred: {0}", ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Decrypt(ByVal cryptograph As String, ByVal keys As String) As String
        Dim modifiedSecretKey() As Byte = System.Text.Encoding.ASCII.GetBytes(keys.Substring(0, 24).ToCharArray)
        Dim IV() As Byte = System.Text.Encoding.ASCII.GetBytes(_iv.Substring(0, 8).ToCharArray)
        Dim encodedBytes() As Byte = Convert.FromBase64String(cryptograph)
        Return DecryptTextFromMemory(encodedBytes, modifiedSecretKey, IV)
    End Function
End Class
