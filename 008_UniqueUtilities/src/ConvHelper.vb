''' <summary>
''' Shared conversion helpers. The Try methods never throw: null, DBNull or any failed conversion
''' gives Nothing or the caller's default.
''' </summary>
Public Class ConvHelper

  ''' <summary>
  ''' Trys the boolean.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Boolean.
  ''' </returns>
  Public Shared Function TryBoolean(valueToConvert As Object) As Boolean?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      Return CBool(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Trys the Boolean.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>Boolean.</returns>
  Public Shared Function TryBoolean(valueToConvert As Object, defaultValue As Boolean) As Boolean
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CBool(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the Boolean.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>Boolean?.</returns>
  Public Shared Function TryStringToBoolean(valueToConvert As String) As Boolean?
    Try
      If String.IsNullOrEmpty(valueToConvert) Then
        Return Nothing
      End If
      ' CBool accepts "True" and "False" in any letter case, and numeric text converts by its
      ' value.
      Return CBool(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Trys the boolean.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' System.Boolean.
  ''' </returns>
  Public Shared Function TryStringToBoolean(valueToConvert As Object, defaultValue As Boolean) As Boolean
    Try
      ' CStr of Nothing is Nothing, so null returns the default here. DBNull makes CStr throw and
      ' lands in the catch, which also returns the default.
      If String.IsNullOrEmpty(CStr(valueToConvert)) Then
        Return defaultValue
      End If
      Return CBool(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the decimal.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Decimal.
  ''' </returns>
  Public Shared Function TryDecimal(valueToConvert As Object) As Decimal?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      Return CDec(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the Decimal. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Decimal.
  ''' </returns>
  Public Shared Function TryDecimal(valueToConvert As Object, defaultValue As Decimal) As Decimal
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CDec(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the short.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Short.
  ''' </returns>
  Public Shared Function TryShort(valueToConvert As Object) As Short?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      ' Values outside the Short range, such as 40000, raise an overflow that the catch turns into
      ' Nothing.
      Return CShort(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the Short.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Short.
  ''' </returns>
  Public Shared Function TryShort(valueToConvert As Object, defaultValue As Short) As Short
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CShort(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the double.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Double.
  ''' </returns>
  Public Shared Function TryDouble(valueToConvert As Object) As Double?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      Return CDbl(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Trys the Double. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Double.
  ''' </returns>
  Public Shared Function TryDouble(valueToConvert As Object, defaultValue As Double) As Double
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CDbl(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the Single. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Single.
  ''' </returns>
  Public Shared Function TrySingle(valueToConvert As Object, defaultValue As Single) As Single
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CSng(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the integer.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Integer.
  ''' </returns>
  Public Shared Function TryInteger(valueToConvert As Object) As Integer?
    Try
      ' Empty text returns Nothing directly, and other text that CInt rejects reaches the catch.
      ' CInt rounds fractions to even, so 2.5 gives 2 and 3.5 gives 4.
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing OrElse (valueToConvert.GetType Is GetType(String) AndAlso CStr(valueToConvert) = String.Empty) Then
        Return Nothing
      End If
      Return CInt(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the Integer. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Integer.
  ''' </returns>
  Public Shared Function TryInteger(valueToConvert As Object, defaultValue As Integer) As Integer
    Try
      ' Empty text is not checked here; CInt throws on it and the catch returns the default, the
      ' same outcome as the nullable overload.
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      Return CInt(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the long.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Long.
  ''' </returns>
  Public Shared Function TryLong(valueToConvert As Object) As Long?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing OrElse (valueToConvert.GetType Is GetType(String) AndAlso CStr(valueToConvert) = String.Empty) Then
        Return Nothing
      End If
      Return CLng(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the Long. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Long.
  ''' </returns>
  Public Shared Function TryLong(valueToConvert As Object, defaultValue As Long) As Long
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If

      Return CLng(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the ushort.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable UShort.
  ''' </returns>
  Public Shared Function TryUShort(valueToConvert As Object) As UShort?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      Return CUShort(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the UShort. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' UShort.
  ''' </returns>
  Public Shared Function TryUShort(valueToConvert As Object, defaultValue As UShort) As UShort
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If

      Return CUShort(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Trys the byte.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Byte.
  ''' </returns>
  Public Shared Function TryByte(valueToConvert As Object) As Byte?
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return Nothing
      End If
      Return CByte(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Trys the Byte. 
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <param name="defaultValue">The default value.</param>
  ''' <returns>
  ''' Byte.
  ''' </returns>
  Public Shared Function TryByte(valueToConvert As Object, defaultValue As Byte) As Byte
    Try
      If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
        Return defaultValue
      End If
      ' Values such as 256 or -1 overflow the Byte range and return the default.
      Return CByte(valueToConvert)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' Simply wraps the CDate code in a try catch.
  ''' </summary>
  ''' <param name="valueToConvert">The value to convert.</param>
  ''' <returns>
  ''' Nullable Date.
  ''' </returns>
  Public Shared Function TryDate(valueToConvert As Object) As Date?
    Try
      Return DateConvert(valueToConvert)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Null and empty input also yield the default, through GetValueOrDefault.
  ''' </summary>
  Public Shared Function TryDate(valueToConvert As Object, defaultValue As Date) As Date
    Try
      Return DateConvert(valueToConvert).GetValueOrDefault(defaultValue)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  ''' <summary>
  ''' DBNull, Nothing and anything whose ToString is empty give Nothing. Other values go to CDate,
  ''' which throws on text it cannot read.
  ''' </summary>
  Public Shared Function DateConvert(valueToConvert As Object) As Date?
    If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
      Return Nothing
    ElseIf valueToConvert Is Nothing Then
      Return Nothing
    ElseIf valueToConvert.ToString() = String.Empty Then
      Return Nothing
    Else
      Return CDate(valueToConvert)
    End If
  End Function

  Public Shared Function GUIDConvert(valueToConvert As Object) As String
    If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
      ' A missing value becomes the unquoted Null keyword rather than a quoted literal.
      Return "Null"
    Else
      Return "'" + GuidHelper.ObjectToGuid(valueToConvert).ToString + "'"
    End If

  End Function

  Public Shared Function GUIDConvert(valueToConvert As String) As String

    'checks to see if item starts with a ' on the left
    'only does this with a string 
    If valueToConvert Is Nothing Then
      Return "Null"
    ElseIf Strings.Left(valueToConvert, 1) = "'" Then

      Return "'" + New Guid(valueToConvert.Trim("'"c)).ToString + "'"
    Else
      Return "'" + New Guid(valueToConvert).ToString + "'"
    End If
  End Function

  Public Shared Function GUIDConvert(valueToConvert As Guid) As String
    ' Guid.Empty is written as Null, the same as a missing value in the Object overload.
    If valueToConvert = Guid.Empty Then
      Return "Null"
    Else
      Return "'" + valueToConvert.ToString + "'"
    End If
  End Function


  Public Shared Function StringConvert(valueToConvert As Object) As String
    If valueToConvert Is DBNull.Value OrElse valueToConvert Is Nothing Then
      Return "Null"
    Else
      ' Single quotes are doubled so the text stays one literal: it's becomes 'it''s'. Null and
      ' DBNull give the unquoted Null keyword.
      Return "'" + valueToConvert.ToString.Replace("'", "''") + "'"
    End If
  End Function

  ''' <summary>
  ''' The bytes are read as big-endian, most significant first, and are reversed first on
  ''' little-endian hosts. The reversal happens in place, so the caller's array is changed. ToUInt64
  ''' reads the first eight bytes and throws on fewer.
  ''' </summary>
  Public Shared Function RowVersionToULong(value As Byte()) As ULong
    If BitConverter.IsLittleEndian Then
      value = ReverseBytes(value)
    End If

    Return BitConverter.ToUInt64(value, 0)
  End Function

  Private Shared Function ReverseBytes(value As Byte()) As Byte()
    Dim bHolder As Byte
    Dim _upper As Integer = UBound(value)
    ' For eight bytes, _upper is 7 and the midpoint 3, so the pairs 0-7 through 3-4 swap. With an
    ' odd length the middle byte swaps with itself.
    Dim _midpointIndex As Integer = _upper \ 2
    For _index As Integer = 0 To _midpointIndex
      Dim _otherIndex As Integer = _upper - _index
      bHolder = value(_index)
      value(_index) = value(_otherIndex)
      value(_otherIndex) = bHolder
    Next
    Return value
  End Function


  ''' <summary>
  ''' Parses the date time.
  ''' </summary>
  ''' <param name="rawData">The raw data.</param>
  ''' <param name="mask">The mask.</param>
  ''' <param name="collectedDate">Some dates include relative pieces like day of week.</param>
  ''' <returns>
  ''' Date.
  ''' </returns>
  ''' <exception cref="ArgumentException">
  ''' </exception>
  ''' <remarks>If the rawData does not have a year, it will default
  ''' to the current year if it is not passed in.</remarks>
  Public Shared Function ParseDateTime(rawData As String, mask As String, Optional collectedDate As Date? = Nothing) As Date
    Dim _rD() As Char = rawData.ToCharArray
    Dim _mK() As Char = mask.ToCharArray
    Dim _dP As New DateParts With {.CollectedDate = collectedDate, .RelatedMask = mask}

    Dim iPos As Integer = 0
    ' When raw text and mask have the same length, mapping is positional: each raw character goes
    ' to the field named by the mask character at the same index, and characters under any other
    ' mask character, such as separators, are dropped. iPos always equals _ix here.
    If rawData.Length = mask.Length Then
      For _ix As Integer = 0 To rawData.Length - 1
        Select Case _mK(iPos)
          Case "Y"
            _dP.Year &= _rD(_ix)
          Case "M"
            _dP.Month &= _rD(_ix)
          Case "D"
            _dP.Day &= _rD(_ix)
          Case "h"
            _dP.Hours &= _rD(_ix)
          Case "m"
            _dP.Minutes &= _rD(_ix)
          Case "S", "s"
            _dP.Seconds &= _rD(_ix)
          Case "T", "t"
            _dP.Tenths &= _rD(_ix)
          Case "J"
            _dP.Julian &= _rD(_ix)
        End Select
        iPos += 1
      Next
    Else
      ' Otherwise the mask is reduced to its distinct field letters in order. A repeat of the
      ' previous letter is skipped even across separators, so "MM/DD/YYYY" gives M, D, Y.
      Dim _validMasks As New List(Of Char)
      Dim _lastMask As Char
      For Each _char As Char In _mK
        If _char = _lastMask Then
          Continue For
        End If
        Select Case _char
          Case "Y", "M", "D", "h", "m", "S", "s", "T", "t", "J"
            _lastMask = _char
            _validMasks.Add(_char)
        End Select
      Next

      'make sure there is at least one valid mask
      Dim _maskCount As Integer = _validMasks.Count
      If _maskCount = 0 Then
        Throw New ArgumentException("Date parsing failed.  The Mask does not contain any of the valid characters Y, M, or D (case sensitive - upper case only).")
      End If

      Dim objMask As Char = _validMasks(0)

      ' Digits are appended to the current field and every non-digit moves to the next field, so
      ' one- and two-digit parts both split correctly. Two separators in a row use up two fields.
      For _ix As Integer = 0 To rawData.Length - 1
        Dim _t As Char = _rD(_ix)
        If Char.IsDigit(_t) Then
          Select Case objMask
            Case "Y"
              _dP.Year &= _t
            Case "M"
              _dP.Month &= _t
            Case "D"
              _dP.Day &= _t
            Case "h"
              _dP.Hours &= _rD(_ix)
            Case "m"
              _dP.Minutes &= _rD(_ix)
            Case "S", "s"
              _dP.Seconds &= _rD(_ix)
            Case "T", "t"
              _dP.Tenths &= _rD(_ix)
            Case "J"
              _dP.Julian &= _rD(_ix)
            Case Else
              Throw New ArgumentException("Date parsing failed.  Invalid mask character, " & objMask.ToString)
          End Select
        Else
          iPos += 1
          ' More separators in the raw text than fields in the mask is rejected here instead of
          ' indexing past the list.
          If _maskCount <= iPos Then
            Throw New ArgumentException("Date parsing failed.  The Mask does not contain enough separate mask characters to parse the date.  Mask = '" & mask & "', Raw Date = '" & rawData & "'")
          End If
          objMask = _validMasks(iPos)
        End If
      Next
    End If

    Return _dP.ToDate

  End Function

  ''' <summary>
  ''' Holds each field as text built up digit by digit. Hours, minutes and seconds start at "0" so a
  ''' mask may leave them out, while year, month and day start empty.
  ''' </summary>
  Private Class DateParts

    ''' <summary>
    ''' Gets or sets the year.
    ''' </summary>
    ''' <value>
    ''' The year.
    ''' </value>
    Public Property Year As String = String.Empty
    ''' <summary>
    ''' Gets or sets the month.
    ''' </summary>
    ''' <value>
    ''' The month.
    ''' </value>
    Public Property Month As String = String.Empty
    ''' <summary>
    ''' Gets or sets the day.
    ''' </summary>
    ''' <value>
    ''' The day.
    ''' </value>
    Public Property Day As String = String.Empty
    ''' <summary>
    ''' Gets or sets the hours.
    ''' </summary>
    ''' <value>
    ''' The hours.
    ''' </value>
    Public Property Hours As String = "0"
    ''' <summary>
    ''' Gets or sets the minutes.
    ''' </summary>
    ''' <value>
    ''' The minutes.
    ''' </value>
    Public Property Minutes As String = "0"
    ''' <summary>
    ''' Gets or sets the seconds.
    ''' </summary>
    ''' <value>
    ''' The seconds.
    ''' </value>
    Public Property Seconds As String = "0"
    ''' <summary>
    ''' Gets or sets the tenths.
    ''' </summary>
    ''' <value>
    ''' The tenths.
    ''' </value>
    Public Property Tenths As String = String.Empty
    ''' <summary>
    ''' Gets or sets the julian.
    ''' </summary>
    ''' <value>
    ''' The julian.
    ''' </value>
    Public Property Julian As String = String.Empty

    Private m_collectedDate As Date?

    Public Property CollectedDate As Date?
      Get
        Return m_collectedDate
      End Get
      Set(value As Date?)
        m_collectedDate = value
      End Set
    End Property

    ''' <summary>
    ''' Gets or sets the related mask.
    ''' </summary>
    ''' <value>
    ''' The related mask.
    ''' </value>
    Public Property RelatedMask As String = String.Empty


    Function ToDate() As Date
      Try
        Dim dt As Date
        Dim _second As Integer = CInt(Seconds)
        If Not String.IsNullOrEmpty(Tenths) Then
          ' Each tenths value adds six seconds, so a tenths digit of 5 adds 30 seconds before the
          ' date is built.
          _second += CInt(Tenths) * 6
        End If
        If Not String.IsNullOrEmpty(Julian) Then
          ' Julian counts days from the last day of the previous year, so Julian 1 lands on the
          ' first day of the resolved year.
          Dim _year As String = ResolveYear()
          Dim _newYear As New Date(CInt(_year) - 1, 12, 31)
          Dim _date As Date = _newYear.AddDays(CDbl(Julian))
          ' With no year in the text and no collected date, a day of year that falls after now is
          ' taken from the year before.
          If _date > Date.Now AndAlso Not CollectedDate.HasValue AndAlso String.IsNullOrEmpty(Year) Then
            _newYear = New Date(CInt(_year) - 2, 12, 31)
            _date = _newYear.AddDays(CDbl(Julian))
          End If
          ' The day-of-year result overwrites Month, Day and Year with a four-digit year, so the
          ' later steps build the date from it and ignore any M or D digits read before.
          Month = _date.Month.ToString
          Day = _date.Day.ToString
          Year = _date.Year.ToString
        End If
        ' A year and month with no day fall on day 1. A missing month, or a missing day without
        ' both year and month, leaves an empty string that CInt rejects.
        If Not String.IsNullOrEmpty(Year) AndAlso Not String.IsNullOrEmpty(Month) Then
          If String.IsNullOrEmpty(Day) Then
            Day = "1"
          End If
        End If
        If Year.Length < 4 Then
          Dim _year As String = ResolveYear()
          dt = New Date(CInt(_year), CInt(Month), CInt(Day), CInt(Hours), CInt(Minutes), _second)
          'if we don't have any year info we could make a mistake if the date is calculated in the future
          If Year.Length = 0 AndAlso dt > Now Then
            ' Only an entirely absent year is shifted back; a partial year such as two digits is
            ' kept even when the result is later than now.
            dt = dt.AddYears(-1)
          End If
        Else
          dt = New Date(CInt(Year), CInt(Month), CInt(Day), CInt(Hours), CInt(Minutes), _second)
        End If
        Return dt
      Catch ex As Exception
        ' Every failure, including CInt on empty parts and out-of-range dates, is rethrown as
        ' ApplicationException carrying the parts and mask, so callers see this type rather than
        ' the ArgumentException documented above.
        Throw New ApplicationException("Failed to generate a valid date from date parts (M/D/Y):  " & Month & "/" & Day & "/" & Year & ".  Related Mask = " & RelatedMask, ex)
      End Try
    End Function

    ''' <summary>
    ''' Keeps as many leading characters of the default year as Year lacks. With a four-character
    ''' default year and Year "7", the first three characters are kept and "7" appended; an empty
    ''' Year returns the default year whole.
    ''' </summary>
    Private Function ResolveYear() As String
      If Year.Length < 4 Then
        ' The collected date takes precedence over the clock as the source of the default year.
        Dim _defaultYear As String = CollectedDate.GetValueOrDefault(Date.Now).Year.ToString
        Dim _firstChar As Integer = _defaultYear.Length - Year.Length
        Dim _year As String = Mid(_defaultYear, 1, _firstChar) & Year
        Return _year
      Else
        Return Year
      End If
    End Function
  End Class

  ''' <summary>
  ''' Parses the date only.
  ''' </summary>
  ''' <param name="rawData">The raw data.</param>
  ''' <param name="mask">The mask.</param>
  ''' <param name="collectedDate">Some dates include relative pieces like day of week.</param>
  ''' <returns>
  ''' Date.
  ''' </returns>
  ''' <exception cref="ArgumentException">
  ''' </exception>
  ''' <remarks>If the rawData does not have a year, it will default
  ''' to the current year if it is not passed in.</remarks>
  Public Shared Function ParseDateOnly(rawData As String, mask As String, Optional collectedDate As Date? = Nothing) As Date
    Dim _rD() As Char = rawData.ToCharArray
    Dim _mK() As Char = mask.ToCharArray
    Dim _dP As New DateParts With {.CollectedDate = collectedDate, .RelatedMask = mask}

    Dim iPos As Integer = 0
    ' Same positional and separator rules as ParseDateTime, limited to Y, M, D and J; the time
    ' parts stay at zero.
    If rawData.Length = mask.Length Then
      For _ix As Integer = 0 To rawData.Length - 1
        Select Case _mK(iPos)
          Case "Y"
            _dP.Year &= _rD(_ix)
          Case "M"
            _dP.Month &= _rD(_ix)
          Case "D"
            _dP.Day &= _rD(_ix)
          Case "J"
            _dP.Julian &= _rD(_ix)
        End Select
        iPos += 1
      Next
    Else
      Dim _validMasks As New List(Of Char)
      Dim _lastMask As Char
      For Each _char As Char In _mK
        If _char = _lastMask Then
          Continue For
        End If
        Select Case _char
          Case "Y", "M", "D", "J"
            _lastMask = _char
            _validMasks.Add(_char)
        End Select
      Next

      'make sure there is at least one valid mask
      Dim _maskCount As Integer = _validMasks.Count
      If _maskCount = 0 Then
        Throw New ArgumentException("Date parsing failed.  The Mask does not contain any of the valid characters Y, M, or D (case sensitive - upper case only).")
      End If

      Dim objMask As Char = _validMasks(0)

      For _ix As Integer = 0 To rawData.Length - 1
        Dim _t As Char = _rD(_ix)
        If Char.IsDigit(_t) Then
          Select Case objMask
            Case "Y"
              _dP.Year &= _t
            Case "M"
              _dP.Month &= _t
            Case "D"
              _dP.Day &= _t
            Case "J"
              _dP.Julian &= _t
            Case Else
              Throw New ArgumentException("Date parsing failed.  Invalid mask character, " & objMask.ToString)
          End Select
        Else
          iPos += 1
          If _maskCount <= iPos Then
            Throw New ArgumentException("Date parsing failed.  The Mask does not contain enough separate mask characters to parse the date.  Mask = '" & mask & "', Raw Date = '" & rawData & "'")
          End If
          objMask = _validMasks(iPos)
        End If
      Next
    End If

    Return _dP.ToDate
  End Function

  ''' <summary>
  ''' Parses the date only.
  ''' </summary>
  ''' <param name="rawData">The raw data.</param>
  ''' <param name="mask">The mask.</param>
  ''' <param name="collectedDate">Some dates include relative pieces like day of week.</param>
  ''' <returns>
  ''' Nullable Date.
  ''' </returns>
  Public Shared Function TryParseDateOnly(rawData As String, mask As String, Optional collectedDate As Date? = Nothing) As Date?
    ' Any failure in parsing or in building the date returns Nothing.
    Try
      Return ParseDateOnly(rawData, mask, collectedDate)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

End Class
