' Holds one exchange-rate main record with its detail rows, and converts amounts using the detail
' in force on an effective date. Setting EffectiveDate looks that detail up once through
' GetExchangeRate and caches it. The conversion methods throw until a date has been set.
' SingleRateDetail wraps one detail row and falls back to a rate of 1 when no row applies; its
' ConversionDirection decides whether the rate divides or multiplies.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing.CurrencyExchangeRate

  <Serializable()>
  Public Class SingleRateManager
    Implements ISingleRateManager

    Friend Main As CurrencyExchangeRateMain.DTOBasic
    Friend Details As IEnumerable(Of CurrencyExchangeRateDetail.DTOBasic)

#Region "Create"
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Shares the caller's loader so that many rates can be read without creating commands for each
    ''' one.
    ''' </summary>
    Friend Shared Function Load(ByVal currencyExchangeRateMainGuid As Guid,
                                ByVal loader As DAORateLoader) As ISingleRateManager
      Dim [single] As New SingleRateManager

      [single].Main = loader.CmdMain.ForceLoadDataByGuid(currencyExchangeRateMainGuid)
      [single].Details = loader.CmdDetail.LoadAll(currencyExchangeRateMainGuid)

      Return [single]
    End Function

    Public Shared Function Load(ByVal currencyExchangeRateMainGuid As Guid) As SingleRateManager
      Dim [single] As New SingleRateManager
      ' With Guid.Empty nothing is loaded, Main stays Nothing, and every lookup returns the
      ' default rate of 1.
      If currencyExchangeRateMainGuid <> Guid.Empty Then
        Using loader As New DAORateLoader
          [single].Main = loader.CmdMain.ForceLoadDataByGuid(currencyExchangeRateMainGuid)
          [single].Details = loader.CmdDetail.LoadAll(currencyExchangeRateMainGuid)
        End Using
      End If

      Return [single]
    End Function

#End Region

    Public Function GetExchangeRate(ByVal chargeDate As Date) As SingleRateDetail
      If Main Is Nothing Then
        Return SingleRateDetail.NewDefault()
      ElseIf Details Is Nothing Then
        Return SingleRateDetail.NewDefault()
      ElseIf Not Details.Any Then
        Return SingleRateDetail.NewDefault()
      End If

      ' Details are in descending start order, so the first row starting on or before chargeDate
      ' is the latest one in force. With starts on days 30, 20 and 10, a charge on day 25 picks
      ' the day-20 row.
      For Each detail In Details
        If detail.StartingDate <= chargeDate Then
          ''Check for termination flag
          If detail.ExchangeRate = 0 Then
            ' A zero rate marks the series as ended, so conversions fall back to rate 1 instead of
            ' dividing by zero.
            Return SingleRateDetail.NewDefault()
          Else
            Return New SingleRateDetail(detail)
          End If
        End If
      Next

      ' A charge date earlier than every start date also falls back to the default rate.
      Return SingleRateDetail.NewDefault()
    End Function

#Region " Properties "

    Private Property CurrentExchangeRate As SingleRateDetail

    Public Property EffectiveDate As Date Implements ISingleRateManager.EffectiveDate
      Get
        Return m_effectiveDate.Value
      End Get
      Set(ByVal value As Date)
        m_effectiveDate = value
        ' The detail is resolved once here, so later conversions reuse it until the date changes.
        CurrentExchangeRate = GetExchangeRate(m_effectiveDate.Value)
      End Set
    End Property
    Private m_effectiveDate As Date?

    Private Sub ThrowErrorIfNoEffectiveDate()
      ' Without this check CurrentExchangeRate would still be Nothing, and conversion would fail
      ' less clearly.
      If Not m_effectiveDate.HasValue Then
        Throw New ApplicationException("Unable to convert currency without an effective date.")
      End If
    End Sub
#End Region

#Region " Methods "

    Public Function ConvertSystemCurrencyToForeign(ByVal localCurrency As Decimal) As Decimal _
      Implements ISingleRateManager.ConvertSystemCurrencyToForeign
      ThrowErrorIfNoEffectiveDate()
      Return CurrentExchangeRate.ConvertSystemCurrencyToForeign(localCurrency)
    End Function

    Public Function ConvertForeignCurrencyToSystem(ByVal foreignCurrency As Decimal) As Decimal _
      Implements ISingleRateManager.ConvertForeignCurrencyToSystem
      ThrowErrorIfNoEffectiveDate()
      Return CurrentExchangeRate.ConvertForeignCurrencyToSystem(foreignCurrency)
    End Function

    Public Function GetCultureInfo() As System.Globalization.CultureInfo _
      Implements ISingleRateManager.GetCultureInfo
      ' The main record's CurrencyCulture is used as the culture name.
      Return New System.Globalization.CultureInfo(Me.Main.CurrencyCulture)
    End Function

#End Region

  End Class

  <Serializable()>
  Public Class SingleRateDetail

    Private DetailDTO As CurrencyExchangeRateDetail.DTOBasic

    Public Sub New(ByVal p_detail As CurrencyExchangeRateDetail.DTOBasic)
      ' A missing detail becomes a new DTO with rate 1, which keeps conversions from failing.
      If p_detail Is Nothing Then
        p_detail = GetDefaultExchangeRate()
      End If
      DetailDTO = p_detail
    End Sub

    Public Shared Function NewDefault() As SingleRateDetail
      Return New SingleRateDetail(Nothing)
    End Function

    Public ReadOnly Property ExchangeRate As Decimal
      Get
        Return DetailDTO.ExchangeRate
      End Get
    End Property

    Public Function ConvertSystemCurrencyToForeign(ByVal localCurrency As Decimal) As Decimal
      ' With direction 0 and rate 1.25, 100 in system currency becomes 80 foreign.
      ' ConvertForeignCurrencyToSystem turns 80 back into 100. Any other direction swaps the
      ' operations.
      If DetailDTO.ConversionDirection = 0 Then
        Return localCurrency / DetailDTO.ExchangeRate
      Else
        Return localCurrency * DetailDTO.ExchangeRate
      End If
    End Function

    Public Function ConvertForeignCurrencyToSystem(ByVal foreignCurrency As Decimal) As Decimal
      If DetailDTO.ConversionDirection = 0 Then
        Return foreignCurrency * DetailDTO.ExchangeRate
      Else
        Return foreignCurrency / DetailDTO.ExchangeRate
      End If
    End Function

    Private Function GetDefaultExchangeRate() As CurrencyExchangeRateDetail.DTOBasic
      Dim detailTmp As New CurrencyExchangeRateDetail.DTOBasic()
      ' Only the rate is set; every other field keeps the DTO's defaults.
      detailTmp.ExchangeRate = 1
      Return detailTmp
    End Function
  End Class

End Namespace
