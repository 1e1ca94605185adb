Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

<ComClass(CAIRSEncryption.ClassId, CAIRSEncryption.InterfaceId, CAIRSEncryption.EventsId)>
Public Class CAIRSEncryption
    Public Const ClassId As String = "ef900cb5-a1e9-48d1-b67b-07c6717d464c"
    Public Const InterfaceId As String = "bc09db0b-8c04-4d54-aab5-30d7e9bbdac3"
    Public Const EventsId As String = "c20eee14-cbde-4d74-824a-8f1a33ea4700"

    Public Function EncryptData(ByVal textToEncrypt As String, ByRef encryptionKey() As Byte) As Byte()
        Dim transformedData() As Byte
        Dim transformedDataWithVB As Byte()

        Dim originalData() As Byte
        Dim UTF8 As New UTF8Encoding
        originalData = UTF8.GetBytes(textToEncrypt)

        'create the encryption algorithm using the TripleDES algorithm
        Dim tdesAlg As TripleDESCryptoServiceProvider
        tdesAlg = New TripleDESCryptoServiceProvider

        Dim originalDataStream As MemoryStream
        originalDataStream = New MemoryStream

        'generate a random initialization vector for this encryption
        tdesAlg.GenerateIV()
        Dim initVect() As Byte = tdesAlg.IV

        Dim encStream As CryptoStream
        encStream = New CryptoStream(originalDataStream, tdesAlg.CreateEncryptor(encryptionKey, initVect), CryptoStreamMode.Write)

        encStream.Write(originalData, 0, originalData.Length)
        encStream.FlushFinalBlock()

        'put the cursor inside the encryption stream back to the beginning
        originalDataStream.Position = 0

        'read the encrypted stream
        transformedData = originalDataStream.ToArray()

        'put the initialization vector and the encrypted data into a common array
        transformedDataWithVB = New Byte((initVect.Length) + (transformedData.Length - 1)) {}
        Array.Copy(initVect, transformedDataWithVB, initVect.Length)
        Array.Copy(transformedData, 0, transformedDataWithVB, initVect.Length, transformedData.Length)

        encStream.Close()
        originalDataStream.Close()

        Return transformedDataWithVB
    End Function

    Public Function DecryptData(ByRef dataToDecrypt() As Byte, ByRef encryptionKey() As Byte) As String

        Dim UTF8 As New UTF8Encoding
        Dim decryptedString As String

        'create the decryption algorithm using the TripleDES algorithm
        Dim tdesAlg As TripleDESCryptoServiceProvider
        tdesAlg = New TripleDESCryptoServiceProvider

        'extract the initialization data from the incoming byte array
        Dim initVector(7) As Byte
        Dim transformedData(dataToDecrypt.Length - initVector.Length - 1) As Byte

        Array.Copy(dataToDecrypt, initVector, initVector.Length)
        Array.Copy(dataToDecrypt, initVector.Length, transformedData, 0, transformedData.Length)

        'decrypt the data
        Dim decryptedDataStream As MemoryStream
        decryptedDataStream = New MemoryStream

        Dim decStream As CryptoStream
        Dim decryptor As ICryptoTransform = tdesAlg.CreateDecryptor(encryptionKey, initVector)
        decStream = New CryptoStream(decryptedDataStream, decryptor, CryptoStreamMode.Write)
        Dim decryptedData() As Byte
        Try
            decStream.Write(transformedData, 0, transformedData.Length)
            decStream.FlushFinalBlock()

            decryptedDataStream.Position = 0
            'read the decrypted data into a store
            ReDim decryptedData(CInt(decryptedDataStream.Length - 1))
            decryptedDataStream.Read(decryptedData, 0, CInt(decryptedDataStream.Length))

            'close the open streams
            decStream.Close()
        Finally
            decryptedDataStream.Close()
            decryptor.Dispose()
            tdesAlg.Clear()
        End Try

        'convert the decrypted array from UTF8 to a string
        decryptedString = UTF8.GetString(decryptedData)

        Return decryptedString
    End Function
End Class
