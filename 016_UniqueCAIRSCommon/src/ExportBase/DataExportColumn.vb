' Wraps a DataColumn for export by giving it a width and caption, and by turning each raw cell
' string into display text. The constructor stores the currency symbol, works out the width and
' takes the caption. If the column's DataSet has a dropdown for it, the constructor also loads a
' lookup from stored keys to display values. TranslateValue maps a value through that lookup
' first, then FormatValue applies column-name special cases, the column's data format or decimal
' rounding. DataIndex links the column back to source rows by ordinal.
Imports Infragistics.Documents.Report
Imports Unique.Utilities
Imports Unique.Framework
Imports Unique.CoreBase.Binding
Imports Unique.CAIRS.Common.Schema

Namespace ExportBase
Public Class DataExportColumn
    Inherits ExportColumnBase
    Public ExportDataColumn As DataColumn
    ''' <summary>
    ''' Stays Nothing unless the constructor found a dropdown, so HasTranslationList depends on it
    ''' being set only there.
    ''' </summary>
    Private m_hstTranslate As Hashtable
    Private Property CurrencySymbol As String

  Private Function GetCurrencyFormat() As String
    Return UCConstants.Currency.decimalDigitOpt(CurrencySymbol, False)
  End Function

  Public Sub New(p_dataColumn As DataColumn, p_currencySymbol As String)
    CurrencySymbol = p_currencySymbol

    ExportDataColumn = p_dataColumn

    Dim px As Integer?
    px = Display.Properties.ColumnWidth(p_dataColumn)

    ' Columns with no stored width default to 120 pixels.
    If Not px.HasValue Then px = 120

    AbsoluteWidth = px

    ' The share is taken of a 1200-pixel total, so the 120 default gives 10.
    Dim pct As Single = px / 1200 * 100
    Width = New RelativeWidth(pct, 5, 100)
    Caption = p_dataColumn.Caption

    If DoesColumnHaveTranslationTable(p_dataColumn) Then
      BuildTranslationList()
    End If
  End Sub

  Public ReadOnly Property DataType As Type
    Get
      Return ExportDataColumn.DataType
    End Get
  End Property

  ''' <summary>
  ''' This should be called only from the constructor when the caller says they are translating
  ''' the information.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub BuildTranslationList()
    ' Needs the lookup table to have ValueKEY and DataVALUE columns, or the Ordinal lookups below
    ' fail.
    Dim ds As DataSet = ExportDataColumn.Table.DataSet
    Dim ddh As New DropdownHelper
    Dim data As DataTable = ddh.GetColumnDropdown(ds, ExportDataColumn.ColumnName)

    m_hstTranslate = New Hashtable
    Dim ordKey As Integer = data.Columns("ValueKEY").Ordinal
    Dim ordValue As Integer = data.Columns("DataVALUE").Ordinal

    For Each drv As DataRow In data.Rows
      Dim key As String = drv.Item(ordKey).ToString
      Dim value As String = drv.Item(ordValue).ToString
      ' Keys are compared as strings, and when a key is repeated the first row's value wins.
      If Not m_hstTranslate.ContainsKey(key) Then
        m_hstTranslate.Add(key, value)
      End If
    Next

  End Sub

  Public ReadOnly Property HasTranslationList As Boolean
    Get
      If m_hstTranslate IsNot Nothing Then
        Return True
      Else
        Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' Columns not attached to a table, or to a table outside a DataSet, report no dropdown.
  ''' </summary>
  Public Shared Function DoesColumnHaveTranslationTable(p_dataColumn As DataColumn) As Boolean
    Dim dt As DataTable = p_dataColumn.Table
    If dt Is Nothing Then Return False
    Dim ds As DataSet = dt.DataSet

    If ds Is Nothing Then Return False
    Dim ddh As New DropdownHelper
    Return ddh.DropdownExists(ds, p_dataColumn.ColumnName)
  End Function

  ''' <summary>
  ''' Will use the hashtable and try to translate the value.  If hashtable is not populated, or the
  ''' raw value does not exist as a key, the raw value is returned.
  ''' </summary>
  ''' <param name="rawValue"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overrides Function TranslateValue(rawValue As String) As String
    If Not HasTranslationList Then
      Return FormatValue(rawValue)
    Else
      ' A value missing from the lookup is returned unformatted, except in Guid columns, where it
      ' becomes an empty string.
      If Not m_hstTranslate.ContainsKey(rawValue) Then
        If ExportDataColumn.DataType IsNot GetType(Guid) Then
          Return rawValue
        Else
          Return String.Empty
        End If
      Else
        ' Translated display values still pass through the same formatting as untranslated ones.
        Return FormatValue(StringManip.ObjectToCStr(m_hstTranslate(rawValue)))
      End If
    End If
  End Function

  Private Function FormatValue(ByVal rawValue As String) As String

    Dim propDataFormat As ADONet.Properties.DataFormat? = Display.Properties.ColumnDataFormat(ExportDataColumn)
    ' These column-name checks come before the data format, so they override it for non-empty
    ' values.
    If ExportDataColumn.ColumnName = "Quantity" And rawValue <> "" Then
      Return FormatValue_Quantity(rawValue)
    ElseIf (ExportDataColumn.ColumnName = Schema.BilledHistory.Fields.Previous_Balance.ToString And rawValue <> "") _
      OrElse (ExportDataColumn.ColumnName = Schema.[View].PortalBalanceCombined.AdditionalFields.Statement_Balance.ToString And rawValue <> "") Then
      Return FormatCurrency(rawValue, , , TriState.False, TriState.UseDefault)
    End If


    ' With no data format, Decimal columns are rounded and other types reach Case Else, which
    ' returns the raw text.
    If Not propDataFormat.HasValue Then
      If ExportDataColumn?.DataType = GetType(Decimal) Then
        If String.IsNullOrEmpty(rawValue) Then
          Return rawValue
        Else
          Return FormatForDecimal(rawValue)
        End If
      End If
    Else
      If rawValue = String.Empty Then
        Return rawValue
      End If
    End If

    ' Any conversion failure below, such as CDec on non-numeric text, falls back to the raw value.
    Try
      Select Case propDataFormat
        Case ADONet.Properties.DataFormat.Currency
          ' The second argument is True only for the CallRecordList table.
          Return Strings.Format(CDec(rawValue), UCConstants.Currency.decimalDigitOpt(CurrencySymbol, ExportDataColumn.Table.TableName = "CallRecordList"))
        'do not need to build mask format...already currency
        Case ADONet.Properties.DataFormat.ShortDate
          If Not IsDate(rawValue) Then Return rawValue
          Return FormatDateTime(CDate(rawValue), DateFormat.ShortDate)
        Case ADONet.Properties.DataFormat.ShortTime
          If Not IsDate(rawValue) Then Return rawValue
          Return FormatDateTime(CDate(rawValue), DateFormat.ShortTime)
        Case ADONet.Properties.DataFormat.Time_Rounded_mmss_Tenths
          'Modified on 12/16/2013 for RITM0012239.
          Dim time As Double = CDbl(rawValue)
          ' Minutes are the whole part, and the fractional minutes become seconds, so "2.25" gives
          ' 2 minutes, 15 seconds and "00:02:15".
          Dim minutes As Integer = CInt(rawValue)
          Dim seconds As Integer = CInt(((time - minutes) * 60))
          Dim timeSpan As New TimeSpan(0, minutes, seconds)
          Return timeSpan.ToString
        Case Else
          Return rawValue
      End Select
    Catch ex As Exception
      Return rawValue
    End Try
  End Function

  Private Function FormatForDecimal(value As String) As String
    Dim precision As Integer
    ' Precision comes from a system setting, defaulting to 4, so "1.234567" becomes "1.2346".
    precision = SystemSetting.LoadStandard.GetInteger("Precision for Minutes Summary in Billing Reports", 4)
    Return Decimal.Round(ConvHelper.TryDecimal(value, 0D), precision).ToString
  End Function

  Private Function FormatValue_Quantity(ByVal rawValue As String) As String
    If ExportDataColumn.ExtendedProperties.ContainsKey("Mask") Then
      Dim strMask As String = ExportDataColumn.ExtendedProperties("Mask").ToString
      ' InStr is 1-based, so the mask "#,##0.00" (length 8, dot at 6) rounds to 2 places.
      Dim decimalPosition As Integer = InStr(strMask, ".")
      If decimalPosition > 0 Then
        Dim roundTo As Integer = Len(strMask) - decimalPosition
        Return Math.Round(CDec(rawValue), roundTo)
      Else
        Return Math.Round(CDec(rawValue), 0)
      End If
    End If
    ' Quantity values are left unchanged when the column has no Mask property.
    Return rawValue
  End Function


  Public Overrides ReadOnly Property DataIndex As Integer
    Get
      ' Exporters read each row's cell for this column by the source ordinal.
      Return ExportDataColumn.Ordinal
    End Get
  End Property


End Class
End Namespace
