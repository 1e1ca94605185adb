Public Class Encrypt

    Public Enum enStrength
        regular
        strong
    End Enum
    Private m_utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding
    Private m_des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
    ' Secret key to 3DES algorithm
    Private m_desKey() As Byte = m_utf8.GetBytes("PLACEHOLDER_KEY_24_BYTES")
    ' Initialization vector to 3DES algorithm
    Private m_desIV() As Byte = m_utf8.GetBytes("IV_PLCHD")
    Private Const c_validPasswordExp As String = "^(?=.*[!-/:-@[-`{-~])(?=.*\d)(?=.*[a-zA-Z]).{6,15}$" ' Len 6 - 15, 1 sp char | 1 dig | 1 alpha char
    Private Const c_validStrongPasswordExp As String = "^(?=.{14,})(?=(?:.*\d){2})(?=(?:.*[a-z]){2})(?=(?:.*[A-Z]){2})(?=(?:.*[@#$%^!&+=()]){2}).*$" ' Len 14+, 2 dig | 2 lower case | 2 uppercase | 2 special chars 

    Public Sub New()
        ' Intentionally Empty
    End Sub
    ''' <summary>
    ''' Encrypts data
    ''' </summary>
    ''' <param name="clrText">Clear-text data to encrypt.</param>
    ''' <returns>System.String (Base64String)</returns>
    Public Function EncryptText(ByVal clrText As String) As String
        Return EncryptText(clrText, String.Empty)
    End Function

    ''' <summary>
    ''' Encrypts data
    ''' </summary>
    ''' <param name="clrText">Clear-text data to encrypt.</param>
    ''' <param name="saltOfTheEarth">Salt of the Earth</param>
    ''' <returns>System.String (Base64String)</returns>
    Public Function EncryptText(ByVal clrText As String, ByVal saltOfTheEarth As String) As String
        Dim prEncText As String
        If saltOfTheEarth <> String.Empty Then
            prEncText = clrText & saltOfTheEarth.ToUpper.Trim
        Else
            prEncText = clrText
        End If

        Return Convert.ToBase64String(Metamorphose(m_utf8.GetBytes(prEncText), m_des.CreateEncryptor(m_desKey, m_desIV)))
    End Function

    ''' <summary>
    ''' Decrypts data
    ''' </summary>
    ''' <param name="decText">Encrypted (Cipher-text data) to decrypt - Must be a Base64String</param>
    ''' <returns>System.String</returns>
    Public Function DecryptText(ByVal decText As String) As String
        Return DecryptText(decText, String.Empty)
    End Function

    ''' <summary>
    ''' Decrypts data
    ''' </summary>
    ''' <param name="decText">Encrypted (Cipher-text data) to decrypt - Must be a Base64String</param>
    ''' <param name="desalination">Moves the Earth!</param>
    ''' <returns>System.String</returns>
    Public Function DecryptText(ByVal decText As String, ByVal desalination As String) As String
        Dim zDecText As String = String.Empty
        Dim saltedByTheEarth As String = m_utf8.GetString(Metamorphose(Convert.FromBase64String(decText), m_des.CreateDecryptor(m_desKey, m_desIV)))
        If desalination <> String.Empty Then
            zDecText = saltedByTheEarth.Replace(desalination.ToUpper, String.Empty).Trim
        Else
            zDecText = saltedByTheEarth
        End If

        Return zDecText
    End Function

    Private Function Metamorphose(ByVal text() As Byte, ByVal crypto As System.Security.Cryptography.ICryptoTransform) As Byte()
        Dim memStream As New System.IO.MemoryStream
        Dim cryStream As New System.Security.Cryptography.CryptoStream(memStream, crypto, System.Security.Cryptography.CryptoStreamMode.Write)
        Dim rtnBytes() As Byte
        Try
            If text.Length = 0 Then Return New Byte() {}
            cryStream.Write(text, 0, text.Length)
            cryStream.FlushFinalBlock()
            memStream.Position = 0
            ReDim rtnBytes((CInt(memStream.Length) - 1))
            memStream.Read(rtnBytes, 0, rtnBytes.Length)
            Return rtnBytes
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        Finally
            cryStream.Close()
            cryStream.Dispose()
            memStream.Close()
            memStream.Dispose()
        End Try
    End Function

    '**** Validate Custom Part Section ********************************************************

    ''' <summary>
    ''' Check the strength of the proposed password 
    ''' </summary>
    ''' <param name="clrPassword">Clear-text password sting</param>
    ''' <param name="userName">Clear-text username</param>
    ''' <returns>True if password meets the strength requirement, else False.</returns>
    Public Function IsPasswordValid(ByVal clrPassword As String, ByVal userName As String) As Boolean
        Return IsPasswordValid(clrPassword, userName, enStrength.regular, "")
    End Function


    ''' <summary>
    ''' Check the strength of the proposed password 
    ''' </summary>
    ''' <param name="clrPassword">Clear-text password sting</param>
    ''' <param name="userName">Clear-text username</param>
    ''' <param name="Strength">Strength of password: Regular or Strong:  
    '''     Regular: Length of 6 to 15 characters with at least 1 number, 1 non-alphanumeric character, and at least 1 alphabetic uppercase or lowercase character
    '''     Strong: Length of at least 14 characters with at least 2 numbers, 2 non-alphanumeric characters, 2 uppercase characters and 2 lowercase characters</param>
    ''' <param name="RequiredPwdRegex">This is the required regex a password must match for the NewPassword to be deemed valid</param>
    ''' <returns>True if password meets the strength requirement, else False.</returns>
    Public Function IsPasswordValid(ByVal clrPassword As String, ByVal userName As String, ByVal Strength As enStrength, Optional ByVal RequiredPwdRegex As String = "") As Boolean
        Dim passwordMatch As Boolean = False
        Dim passwordRegEx As String = String.Empty
        If RequiredPwdRegex <> "" Then
            passwordRegEx = RequiredPwdRegex
        Else
            If Strength = enStrength.regular Then
                passwordRegEx = c_validPasswordExp
            Else
                passwordRegEx = c_validStrongPasswordExp
            End If
        End If
        passwordMatch = (System.Text.RegularExpressions.Regex.IsMatch(clrPassword, passwordRegEx) AndAlso (String.IsNullOrEmpty(userName) OrElse Not clrPassword.Contains(userName)))
        Return passwordMatch
    End Function

    '**** End Validate Custom Part Section ****************************************************

    Public Function GetRandomPassword() As String
        Dim intCounter As Integer
        Dim chrByte As Char
        Dim strEncPassword, strEncNumAlpLow, strEncNumAlpUpper As String
        Dim arI As System.Collections.ArrayList
        Dim arJ() As Integer
        Dim blnLoopAgain As Boolean
        Dim intSmall, intSubscript, intSwap As Integer
        Dim strTemp As String
        Dim strEncFinal As String
        Dim specialChar As String
        Dim alphaUpperCount As Integer
        Dim alphaLowerCount As Integer
        Dim numericCount As Integer
        Dim rnd As New CryptoRandom
        Dim arrSpecialChars() As String = {"@", "#", "$", "%", "^", "&", "+", "="}
        Dim pwdLength As Integer
        Dim recCount As Integer

        strEncPassword = String.Empty
        strEncNumAlpLow = String.Empty
        strEncNumAlpUpper = String.Empty

        pwdLength = rnd.Next(8, 13)
        recCount = pwdLength   'Make sure length of characters should be eqaul to length of password. '  ~ Len 8 - 12 chars 
        specialChar = arrSpecialChars(rnd.Next(0, 8))
        recCount = recCount - 1
        numericCount = rnd.Next(1, recCount - 2) 'Make sure at least one numeric, one upper case and one lower case character are populated in the password. '
        recCount = recCount - numericCount
        alphaUpperCount = rnd.Next(1, recCount - 2)
        recCount = recCount - alphaUpperCount
        alphaLowerCount = recCount


        For intCounter = 0 To numericCount - 1
            chrByte = Chr(rnd.Next(49, 58))
            strEncPassword = strEncPassword & chrByte.ToString
        Next

        ' Loop and put in character password '
        For intCounter = 0 To alphaUpperCount - 1
            chrByte = Chr(rnd.Next(65, 91))
            ' Ensure that ambiguous chars are omitted. 
            ' Data chr(79) is alphabet "O" and will be confused with numeric char "0", so "O's" are omitted.
            While chrByte = "O"c
                chrByte = Chr(rnd.Next(65, 91))
            End While
            strEncNumAlpUpper = strEncNumAlpUpper & chrByte.ToString
        Next

        For intCounter = 0 To alphaLowerCount - 1
            chrByte = Chr(rnd.Next(97, 123))
            ' Ensure that ambiguous chars are omitted.
            ' Data chr(111) "o" is like "O" and can be confused with the "0" digit character, so the lower "o" is omitted.
            While chrByte = "o"c
                chrByte = Chr(rnd.Next(97, 123))
            End While
            strEncNumAlpLow = strEncNumAlpLow & chrByte.ToString
        Next

        strEncFinal = specialChar & strEncPassword & strEncNumAlpUpper & strEncNumAlpLow

        ' Ordering the inserted array randomly
        ' #1. Create a temporary array
        arI = New System.Collections.ArrayList

        ' #2. Load the temporary array with the number corresponding to the index of the character
        '     in the string.
        arJ = New Integer(pwdLength - 1) {}
        For intCounter = 0 To pwdLength - 1
            blnLoopAgain = False
            arI.Add(rnd.Next(1, 1000))
            If intCounter <> 0 Then
                While blnLoopAgain = False
                    ' Check if it already exists in the array
                    For intSubscript = 0 To intCounter - 1
                        If CInt(arI.Item(intCounter)) = CInt(arI.Item(intSubscript)) Then
                            arI.Item(intCounter) = rnd.Next(1, 1000)
                            blnLoopAgain = False ' Set it to false so it has to loop through the remaning
                            Exit For
                        Else
                            blnLoopAgain = True
                        End If
                    Next
                End While
            End If
        Next
        ' #3. Sort the temporary array
        ' #4. Use that to retrieve the characters from the string and reload.
        intSwap = 0
        For intCounter = 0 To pwdLength - 1
            intSmall = 9999
            For intSubscript = 0 To arI.Count - 1
                If CInt(arI.Item(intSubscript)) < intSmall Then
                    If CInt(arI.Item(intSubscript)) > intSwap Then
                        intSmall = CInt(arI.Item(intSubscript))
                        arJ(intCounter) = intSubscript
                    End If
                End If
            Next
            intSwap = intSmall
        Next

        strTemp = String.Empty
        For intCounter = 0 To pwdLength - 1
            strTemp = strTemp & strEncFinal.Substring(arJ(intCounter), 1)
        Next

        ' #5. Return the ordered characters.
        strEncFinal = strTemp

        Return strEncFinal

    End Function

    Public Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        '----------------------------------------------------
        'PURPOSE: Removes Null Characters from a String
        'This is useful for strings retrieved from API calls
        '----------------------------------------------------

        Dim intWherePosition As Integer
        Dim strStringWithoutNulls As String

        intWherePosition = 1
        strStringWithoutNulls = vstrStringWithNulls

        Do While intWherePosition > 0

            'Find Position of First Null Character
            intWherePosition = InStr(intWherePosition, strStringWithoutNulls, vbNullChar)

            If intWherePosition > 0 Then

                'Remove the Null Character
                strStringWithoutNulls = Left$(strStringWithoutNulls, intWherePosition - 1) _
                                        & Right$(strStringWithoutNulls, Len(strStringWithoutNulls) - intWherePosition)

            End If

            If intWherePosition > strStringWithoutNulls.Length Then
                Exit Do
            End If

        Loop

        StripNullCharacters = strStringWithoutNulls
    End Function

    ''' <summary>
    ''' Random numbers from a cryptographic source, used for password generation.
    ''' </summary>
    Private Class CryptoRandom
        Private ReadOnly m_rng As New System.Security.Cryptography.RNGCryptoServiceProvider

        Public Function [Next](ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
            Dim range As Long = CLng(maxValue) - minValue
            If range <= 0 Then Return minValue
            Dim buffer(3) As Byte
            Dim limit As Long = (4294967296L \ range) * range
            Dim value As Long
            Do
                m_rng.GetBytes(buffer)
                value = BitConverter.ToUInt32(buffer, 0)
            Loop While value >= limit
            Return CInt(minValue + value Mod range)
        End Function
    End Class

End Class
