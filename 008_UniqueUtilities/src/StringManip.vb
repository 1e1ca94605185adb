Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography

Public Class StringManip

    Public Enum RemoveItems
        Comma
        Semicolon
        Period
        Colon
        QuestionMark
        LineFeed
        Tab
        [AND]
    End Enum

    ''' <summary>
    ''' Any exception from StrConv hands back the input unchanged rather than failing.
    ''' </summary>
    Public Shared Function ProperCase(ByVal strValue As String) As String
        Try
            Return StrConv(strValue, VbStrConv.ProperCase)
        Catch ex As Exception
            Return strValue
        End Try
    End Function

    ''' <summary>
    ''' Thresholds are powers of 1024, e.g. 1572864 gives "1.50 MB". Values below 1024, including
    ''' negatives, are shown as whole bytes.
    ''' </summary>
    Public Shared Function FormatBytesAsString(ByVal Bytes As Long) As String
        Try
            If Bytes >= 1073741824 Then
                Return Format(Bytes / 1024 / 1024 / 1024, "#0.00") & " GB"
            ElseIf Bytes >= 1048576 Then
                Return Format(Bytes / 1024 / 1024, "#0.00") & " MB"
            ElseIf Bytes >= 1024 Then
                Return Format(Bytes / 1024, "#0.00") & " KB"
            ElseIf Bytes < 1024 Then
                Return Fix(Bytes) & " Bytes"
            Else
                Return "0 Bytes"
            End If
        Catch ex As Exception
            Return "0 Bytes"
        End Try

    End Function

    ''' <summary>
    ''' Nothing or "" becomes Guid.Empty, since VB "=" treats Nothing as empty. Other text that is
    ''' not a GUID throws from the Guid constructor.
    ''' </summary>
    Public Shared Function CGuid(ByVal str As String) As Guid
        If str = "" Then
            str = Guid.Empty.ToString
        End If
        Return New Guid(str)
    End Function

    ''' <summary>
    ''' Each character of Format yields exactly one output character, so "Nnnxx" gives five
    ''' characters and an empty format gives "".
    ''' </summary>
    Public Shared Function AutoPassword(ByVal Format As String) As String
        Dim RetStr As New System.Text.StringBuilder
        Using RndObj As New RNGCryptoServiceProvider
            ' Go through the format string and add the proper character to
            ' the return string
            For Each ch As Char In Format
                Select Case ch
                    Case "n"c
                        ' This is a lowercase A - Z
                        RetStr.Append(Chr(NextRandom(RndObj, 97, 123)))
                    Case "N"c
                        ' This is an uppercase A - Z
                        RetStr.Append(Chr(NextRandom(RndObj, 65, 91)))
                    Case "x"c
                        ' This is a random number
                        RetStr.Append(NextRandom(RndObj, 0, 10))
                    Case "s"c
                        ' This is a special character - it isn't a full
                        ' list of special chars, just a few
                        RetStr.Append(Chr(NextRandom(RndObj, 35, 38)))
                    Case Else
                        ' If all else fails, just add a lowercase
                        RetStr.Append(Chr(NextRandom(RndObj, 97, 123)))
                End Select
            Next
        End Using

        Return RetStr.ToString

    End Function

    ' Returns a value from minValue up to, but not including, maxValue.
    Private Shared Function NextRandom(ByVal rng As RandomNumberGenerator, ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Dim buffer(3) As Byte
        rng.GetBytes(buffer)
        ' Four random bytes are read as a UInt32 and reduced modulo the range width. maxValue must
        ' exceed minValue; equal values make the Mod divide by zero.
        Return minValue + CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(maxValue - minValue))
    End Function

    ''' <summary>
    ''' Any exception, including one for Nothing, is reported as False.
    ''' </summary>
    Public Shared Function IsGUID(ByVal data As String) As Boolean
        Try
            Dim pstrGUID As New Guid(data)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function RemoveUnderscoresFromText(inString As String) As String
        If String.IsNullOrEmpty(inString) Then Return String.Empty
        Return inString.Replace("_", " ")
    End Function

    ''' <summary>
    ''' inString must not be Nothing. Each run of CR/LF characters becomes one space, so "a" &amp;
    ''' vbCrLf &amp; vbCrLf &amp; "b" gives "a b".
    ''' </summary>
    Public Shared Function RemoveCRLF(ByVal inString As String) As String
        Dim outString As String
        Dim lastWasCRLF As Boolean

        ' Initialize
        outString = String.Empty
        lastWasCRLF = False

        If inString.Contains(vbCrLf) = False AndAlso inString.Contains(vbLf) = False AndAlso inString.Contains(vbCr) = False Then
            outString = inString
        Else
            ' Remove any extra carriage returns/line feeds and replace with a single
            ' space
            For i As Integer = 0 To inString.Length - 1
                If Asc(inString.Substring(i, 1)) <> 10 AndAlso Asc(inString.Substring(i, 1)) <> 13 Then
                    ' It's not a carriage return or line feed - add it to the result string
                    outString = outString & inString.Substring(i, 1)
                    lastWasCRLF = False
                Else
                    ' It's a carriage return or line feed - if necessary, add a space
                    ' to the result string
                    If lastWasCRLF = False Then
                        outString = outString & " "
                    End If
                    lastWasCRLF = True
                End If
            Next i
        End If

        Return outString
    End Function

    ''' <summary>
    ''' Throws for text that is not a GUID; IsGUID or CGuid avoid the exception.
    ''' </summary>
    Public Shared Function GetGuidFromString(ByVal data As String) As Guid
        Dim pstrGUID As New Guid(data)
        Return pstrGUID
    End Function

    ''' <summary>
    ''' Instance member, unlike the rest of the class. Backslashes become "/" before the search, so
    ''' BaseDir must use "/" to match.
    ''' </summary>
    Public Function GetURLFromFilePath(ByVal FilePath As String, ByVal BaseDir As String) As String
        FilePath = Regex.Replace(FilePath, "\\", "/")

        Dim StartPos As Integer
        Dim FileNameLen As Integer

        ' Get the relative filename and the relative directory
        StartPos = InStr(FilePath, BaseDir)
        ' The result starts one character before BaseDir's match: "c:\site\img\a.gif" with "site"
        ' gives "/site/img/a.gif". With no match the whole converted path comes back.
        FileNameLen = Len(FilePath) - StartPos
        Return Microsoft.VisualBasic.Right(FilePath, FileNameLen + 2)
    End Function

    ''' <summary>
    ''' Result is always exactly length characters: pad characters go after the text. Longer text
    ''' keeps its first length characters, or its last when trimLeft is True.
    ''' </summary>
    Public Shared Function PadLeftJustified(ByVal strToPad As String, ByVal length As Integer, Optional padWith As Char = " ", Optional trimStart As Boolean = True, Optional trimLeft As Boolean = False) As String
        ' Returns a string padded on the left to a certain number of characters

        'Trim the leading or ending values, depending on the lefternative
        If trimStart Then strToPad = strToPad.TrimStart

        If strToPad.Length > length Then
            If trimLeft Then
                Return Microsoft.VisualBasic.Right(strToPad, length)
            Else
                Return Microsoft.VisualBasic.Left(strToPad, length)
            End If
        ElseIf strToPad.Length < length Then
            Return strToPad & New String(padWith, length - strToPad.Length)
        Else
            Return strToPad
        End If
    End Function

    ''' <summary>
    ''' Pads in front so the text ends flush right, e.g. ("42", 5, "0"c) gives "00042". Longer text
    ''' keeps its last length characters.
    ''' </summary>
    Public Shared Function PadRightJustified(ByVal strToPad As String, ByVal length As Integer, Optional padWith As Char = " ", Optional trimEnd As Boolean = True) As String
        ' Returns a string padded on the Right to a certain number of characters

        'Trim the leading or ending values, depending on the lefternative
        If trimEnd Then strToPad = strToPad.TrimEnd

        If strToPad.Length > length Then
            Return Microsoft.VisualBasic.Right(strToPad, length)
        ElseIf strToPad.Length < length Then
            Return New String(padWith, length - strToPad.Length) & strToPad
        Else
            Return strToPad
        End If
    End Function

    ''' <summary>
    ''' Compares only the single last character and removes at most one. An empty string matches
    ''' nothing and comes back unchanged.
    ''' </summary>
    Public Shared Function RemoveEndItem(ByVal StringWithItemAtEnd As String, _
      ByVal ItemToRemove As RemoveItems) As String
        ' Returns a string with a char removed from the end (if it was there.)
        ' Otherwise, it returns the same string.
        Dim endString As String

        endString = Microsoft.VisualBasic.Right(StringWithItemAtEnd, 1)

        Select Case ItemToRemove
            Case RemoveItems.Colon
                If endString = ":" Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.Comma
                If endString = "," Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.LineFeed
                If endString = vbLf Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.Period
                If endString = "." Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.QuestionMark
                If endString = "?" Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.Semicolon
                If endString = ";" Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.Tab
                If endString = vbTab Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
            Case RemoveItems.AND
                If endString = "AND" Then
                    Return RemoveEndItem(StringWithItemAtEnd)
                End If
        End Select

        Return StringWithItemAtEnd
    End Function

    ''' <summary>
    ''' The input must not be empty: Left with a length of -1 throws.
    ''' </summary>
    Public Shared Function RemoveEndItem(ByVal StringWithItemToRemove As String) As String
        Return Left(StringWithItemToRemove, Len(StringWithItemToRemove) - 1)
    End Function

    ''' <summary>
    ''' Cuts at the last occurrence, dropping the key, so ("a.b.c", ".") gives "a.b". A missing key
    ''' returns the input.
    ''' </summary>
    Public Shared Function RemoveEverythingToTheRightOf(ByVal StringToTrim As String, ByVal KeyToStartFrom As String) As String
        If InStr(StringToTrim, KeyToStartFrom) = 0 Then Return StringToTrim
        Dim StringSize As Integer

        StringSize = InStrRev(StringToTrim, KeyToStartFrom) - 1
        Return Left(StringToTrim, StringSize)
    End Function

    ''' <summary>
    ''' A path with no "/" comes back unchanged.
    ''' </summary>
    Shared Function RemoveFileNameFromDomainPath(ByVal domainPath As String) As String
        'Removes the file name from a domain path
        'Example domainPath = "www.google.com/folder1/folder2/filename.asp"

        If InStrRev(domainPath, "/") <= 0 Then Return domainPath

        Dim StringSize As Integer

        ' A last segment without a "." counts as a folder: "host/folder" becomes "host/folder/".
        ' With a ".", everything after the last "/" is cut.
        StringSize = Len(domainPath) - InStrRev(domainPath, "/")
        Dim tempString As String = Microsoft.VisualBasic.Right(domainPath, StringSize)

        If InStrRev(tempString, ".") <= 0 Then
            If Right(domainPath, 1) <> "/" Then
                domainPath = domainPath & "/"
            End If
            Return domainPath
        End If

        Return Left(domainPath, InStrRev(domainPath, "/"))
    End Function


    ''' <summary>
    ''' Keeps what follows the first occurrence, so ("a.b.c", ".") gives "b.c". A missing key
    ''' returns the input.
    ''' </summary>
    Public Shared Function RemoveEverythingToTheLefOf(ByVal StringToTrim As String, ByVal KeyToStartFrom As String) As String
        If InStr(StringToTrim, KeyToStartFrom) = 0 Then Return StringToTrim
        Dim StringSize As Integer

        StringSize = Len(StringToTrim) - InStr(StringToTrim, KeyToStartFrom) - Len(KeyToStartFrom) + 1
        Return Microsoft.VisualBasic.Right(StringToTrim, StringSize)
    End Function

    Public Shared Function RemoveEndComma(ByVal StringWithCommaAtEnd As String) As String
        ' Returns a string with a comma removed from the end (if there was one.)
        ' Otherwise, it returns the same string.
        Dim endString As String

        endString = Microsoft.VisualBasic.Right(StringWithCommaAtEnd, 1)
        If endString = "," Then
            Return Left(StringWithCommaAtEnd, Len(StringWithCommaAtEnd) - 1)
        Else
            Return StringWithCommaAtEnd
        End If
    End Function

    ''' <summary>
    ''' text must not be Nothing. Trims both ends, then keeps only the last space of each run: "a
    ''' b" gives "a b". Tabs are not touched.
    ''' </summary>
    Public Shared Function RemoveExtraSpaces(ByVal text As String) As String
        Dim sb As New StringBuilder
        Dim pos As Integer = 0
        Dim t As String = text.Trim

        While pos < t.Length
            If pos = 0 OrElse pos = t.Length - 1 Then
                ' The first and last characters are always added.
                sb.Append(t(pos))
                pos += 1
            Else
                ' If the char is not a space, add it. Otherwise, add it only
                ' if the next one is not a space as well.
                If t(pos) <> " "c OrElse t(pos + 1) <> " "c Then
                    sb.Append(t(pos).ToString)
                End If
                pos += 1
            End If
        End While

        Return sb.ToString
    End Function

    ''' <summary>
    ''' A space goes before an uppercase letter whose neighbours are neither spaces nor a following
    ''' uppercase letter or digit, so "XMLParser" gives "XML Parser".
    ''' </summary>
    Public Shared Function FormatVariableNameForDisplay(VariableName As String) As String
        If String.IsNullOrEmpty(VariableName) Then Return String.Empty
        Dim sb As New StringBuilder
        If VariableName.Contains("_") Then VariableName = Replace(VariableName, "_", Space(1))

        Dim current As Char
        Dim nxt As Char
        Dim previous As Char
        Dim chars() As Char = VariableName.ToCharArray
        Dim lastIndex As Integer = chars.Length - 1
        For c As Integer = 0 To lastIndex
            ' Continue For inside Try still runs Finally, so every character, including the first
            ' and last, is appended exactly once.
            Try
                current = chars(c)
                If c = 0 Then Continue For 'ignore the first character
                If c = lastIndex Then Continue For 'ignore the last character
                nxt = chars(c + 1)
                previous = chars(c - 1)


                If Char.IsUpper(current) Then
                    If Char.IsNumber(nxt) Then Continue For
                    If Char.IsUpper(nxt) Then Continue For
                    If Char.IsWhiteSpace(nxt) Then Continue For
                    If Char.IsWhiteSpace(previous) Then Continue For
                    sb.Append(" ")
                End If
            Finally
                sb.Append(current)
            End Try
        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Returns the 1-based position just after the match, so ("abcdef", "cd") gives 5. Returns 0
    ''' when not found.
    ''' </summary>
    Public Shared Function InStrEnd(ByVal stringCheck As String, ByVal stringMatch As String, _
      Optional ByVal start As Integer = 1, _
      Optional ByVal compare As CompareMethod = CompareMethod.Binary) As Integer
        Dim position As Integer

        ' Find the beginning of the stringToMatch.
        position = InStr(start, stringCheck, stringMatch, compare)
        If position = 0 Then Return 0

        ' Return the position of the item at the end.
        Return position + Len(stringMatch)
    End Function

    ' Make sure the text passed in is in a valid e-mail format.
    Public Shared Function ValidateEmailAddress(ByVal addressToCheck As String) As Boolean
        Dim result As Boolean

        ' Use a regular expression to check the format.
        Dim pattern As String = "^[a-zA-Z0-9_.+-]+@[a-zA-Z0-9-]+\.[a-zA-Z0-9-.]+$"
        Try
            Dim match As Match = Regex.Match(addressToCheck, pattern)
            If match.Success Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Public Shared Function ObjectToString(obj As Object) As String
        If obj Is Nothing Then Return String.Empty
        Return obj.ToString
    End Function

    Public Shared Function ObjectToCStr(obj As Object) As String
        If obj Is DBNull.Value Then Return String.Empty
        If obj Is Nothing Then Return String.Empty
        Return CStr(obj)
    End Function

    ''' <summary>
    ''' Only DBNull gets defaultValue; Nothing goes to CStr, and CStr throws for objects it cannot
    ''' convert.
    ''' </summary>
    Public Shared Function ObjectToCStr(obj As Object, defaultValue As String) As String
        If obj Is DBNull.Value Then Return defaultValue
        Return CStr(obj)
    End Function

    ''' <summary>
    ''' Nothing, "" and whitespace-only text all give DBNull, since VB "=" treats Nothing as empty.
    ''' Other text is returned untrimmed.
    ''' </summary>
    Public Shared Function StringToDbObject(strToConvert As String) As Object
        'Converts a string to a System.DbNull.Value if the string is empty.
        'Otherwise just returns the string.  This is used for sql queries where 
        'a dbnull can be used in a nvarchar or nchar value and for date values

        If strToConvert = String.Empty Then Return DBNull.Value
        If strToConvert.Trim = String.Empty Then Return DBNull.Value
        Return strToConvert

    End Function

    ''' <summary>
    ''' Trimming happens only after a cut, so the result may be shorter than maxLength.
    ''' </summary>
    Public Shared Function Truncate(ByVal stringToTruncate As String, _
    ByVal maxLength As Integer, _
    ByVal trimIfTruncated As Boolean) As String

        If Len(stringToTruncate) <= maxLength Then Return stringToTruncate

        stringToTruncate = Left(stringToTruncate, maxLength)
        If trimIfTruncated Then stringToTruncate = Trim(stringToTruncate)
        Return stringToTruncate

    End Function

    ''' <summary>
    ''' The suffix is added for any count but 1: (1, "page") gives "1 page" and (3, "page") gives "3
    ''' pages".
    ''' </summary>
    Public Shared Function GetCountThenText(ByVal count As Integer, _
        ByVal textString As String, _
        Optional ByVal pluralSuffix As String = "s") As String

        ' Provides the textString with the count and pluralization. Use when
        ' building strings for a user display.
        ' Example:  GetCountThenText(5, "pages") returns "5 pages"
        Return String.Format("{0} {1}{2}", count, textString, _
          Pluralize(count, pluralSuffix))
    End Function

    ''' <summary>
    ''' Only a quantity of exactly 1 is singular; 0 and negative quantities get "s".
    ''' </summary>
    Public Shared Function MakePluralIfNeeded(ByVal stringToMakePlural As String, _
      ByVal quantity As Integer) As String
        If quantity = 1 Then Return stringToMakePlural
        Return stringToMakePlural & "s"
    End Function

    Public Shared Function Pluralize(ByVal quantity As Integer, ByVal pluralSuffix As String) As String
        Return Pluralize(quantity, pluralSuffix, String.Empty)
    End Function

    Public Shared Function Pluralize(ByVal quantity As Integer, ByVal plural As String, _
        ByVal singular As String) As String

        ' Provides the singular if the quantity is one, otherwise the plural. Easier
        ' and more readable than an If Then statement because you can use it inline.
        If quantity = 1 Then Return singular
        Return plural
    End Function

    ''' <summary>
    ''' Both endpoints are inclusive and must be valid indexes. Each entry ends with vbCrLf, and
    ''' characters are shown only for bytes 32 and up.
    ''' </summary>
    Public Shared Function ByteArrayToNumberString(ByVal myArray() As Byte, _
      ByVal startElement As Integer, ByVal endElement As Integer, _
      ByVal includePositionInText As Boolean, _
      ByVal includeChrValueForText As Boolean) As String
        ' Converts the contents of a section of an array between two given endpoints
        ' into a string with the actual byte value representations for each char.
        Dim outString As New System.Text.StringBuilder
        For i As Integer = startElement To endElement
            If includePositionInText Then
                outString.Append(" (")
                outString.Append(i.ToString)
                outString.Append("): ")
            End If
            outString.Append(myArray(i).ToString)
            If includeChrValueForText Then
                If myArray(i) >= 32 Then
                    outString.Append(" - ")
                    outString.Append(Chr(myArray(i)))
                End If
            End If
            outString.Append(vbCrLf)
        Next

        Return outString.ToString
    End Function

    ''' <summary>
    ''' A missing delimiter gives "", not the input, unlike RemoveEverythingToTheRightOf.
    ''' </summary>
    Public Shared Function RemoveLastElementFromDelimiter(ByVal masterString As String, _
        ByVal removeDelimiter As String, _
        Optional ByRef compareOption As CompareMethod = CompareMethod.Binary) As String
        Dim position As Integer

        ' Return the string up to the last instance of the delimiter.
        ' Example: Dim str As String
        '          str = "c:\vb.net\samples\unfilteredpagelist.asp"
        '          Console.WriteLine(RemoveLastElementFromDelimiter(str, "\"))
        ' The example would return "c:\vb.net\samples". 
        position = InStrRev(masterString, removeDelimiter, , compareOption)
        If position = 0 Then Return String.Empty
        Return Left(masterString, position - 1)
    End Function

    ''' <summary>
    ''' Replacements run in the given order, so later values also match text produced by earlier
    ''' ones. String.Replace throws for an empty find value.
    ''' </summary>
    Public Shared Function ReplaceAll(ByVal original As String, _
    ByVal replacement As String, ByVal ParamArray findValues() As String) _
    As String

        ' This replaces all instances of original with the replacement, for the
        ' values given.
        For Each value As String In findValues
            original = original.Replace(value, replacement)
        Next

        Return original

    End Function
End Class
