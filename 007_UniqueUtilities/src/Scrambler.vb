Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Reads the passwords and access codes the client stores encrypted (passthrough device
''' Password, switch connection AccessCode): the layout of CAIRSEncryption.EncryptData, an
''' 8-byte initialization vector followed by the TripleDES data of the UTF-8 text.
''' </summary>
Public NotInheritable Class Scrambler

    ''' <summary>
    ''' The key the client encrypts them with (001 FrmSwitchLogin passes New Byte(23) {} to
    ''' EncryptData); it must stay the same as that one.
    ''' </summary>
    Private Shared Function EncryptionKey() As Byte()
        Return New Byte(23) {}
    End Function

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The clear text of a stored password; an empty string when none is stored.
    ''' </summary>
    Public Shared Function DecryptPassword(ByVal encryptedPassword As Byte()) As String
        If encryptedPassword Is Nothing OrElse encryptedPassword.Length = 0 Then Return String.Empty

        Dim initVector(7) As Byte
        Dim transformedData(encryptedPassword.Length - initVector.Length - 1) As Byte
        Array.Copy(encryptedPassword, initVector, initVector.Length)
        Array.Copy(encryptedPassword, initVector.Length, transformedData, 0, transformedData.Length)

        Using tdesAlg As New TripleDESCryptoServiceProvider
            Using decryptedDataStream As New IO.MemoryStream
                Using decStream As New CryptoStream(decryptedDataStream, tdesAlg.CreateDecryptor(EncryptionKey(), initVector), CryptoStreamMode.Write)
                    decStream.Write(transformedData, 0, transformedData.Length)
                    decStream.FlushFinalBlock()
                    Return Encoding.UTF8.GetString(decryptedDataStream.ToArray())
                End Using
            End Using
        End Using
    End Function

End Class
