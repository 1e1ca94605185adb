' Loads every currency exchange rate main record and builds a per-rate manager for each, keyed by
' the main record's GUID, so callers can convert amounts by rate GUID. Load reuses one
' DAORateLoader for all rates and disposes its commands afterwards. Setting EffectiveDate pushes
' the date into every per-rate manager; SingleRateManager's conversions throw until that date has
' been set.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.Root.DAOCore


Namespace Helpers.DAOCore.Billing.CurrencyExchangeRate


  <Serializable()>
  Public Class AllRateManager
#Region "Create"
    Private Sub New()
      DictRates = New Dictionary(Of Guid, ISingleRateManager)
    End Sub

    Public Shared Function Load() As AllRateManager
      Dim mgr As New AllRateManager

      Dim listData As List(Of CurrencyExchangeRateMain.DTOBasic)

      Using clsData As New StandardLoadByCriteria(Of CurrencyExchangeRateMain.DTOBasic)()
        listData = clsData.LoadAll()
        Using helper As New DAORateLoader
          For Each main In listData
            ' Dictionary.Add throws if two main records share a GUID.
            mgr.DictRates.Add(main.GUID, SingleRateManager.Load(main.GUID, helper))
          Next
        End Using
      End Using

      Return mgr
    End Function

#End Region


#Region " Properties "

    Private Property DictRates() As Dictionary(Of Guid, ISingleRateManager)

    Public Property EffectiveDate() As Date
      Get
        ' Reading this before a date has been set throws, because the nullable has no value.
        Return m_effectiveDate.Value
      End Get
      Set(ByVal value As Date)
        m_effectiveDate = value
        For Each item In DictRates
          item.Value.EffectiveDate = value
        Next
      End Set
    End Property
    Private m_effectiveDate As Date?

#End Region

#Region " Methods "

    Public Function ConvertSystemCurrencyToForeign(ByVal exchangeRateGuid As Guid, ByVal localCurrency As Decimal) As Decimal
      Return GetExchangeRateInfo(exchangeRateGuid).ConvertSystemCurrencyToForeign(localCurrency)
    End Function

    Public Function ConvertForeignCurrencyToSystem(ByVal exchangeRateGuid As Guid, ByVal foreignCurrency As Decimal) As Decimal
      Return GetExchangeRateInfo(exchangeRateGuid).ConvertForeignCurrencyToSystem(foreignCurrency)
    End Function

    Public Function GetExchangeRateInfo(ByVal exchangeRateGuid As Guid) As ISingleRateManager
      ' An unknown GUID, including Guid.Empty unless loaded, makes the dictionary indexer throw
      ' KeyNotFoundException.
      Return DictRates(exchangeRateGuid)
    End Function

#End Region

  End Class

  Public Class DAORateLoader
    Inherits DisposableBase

    Public Property CmdMain As StandardLoadSingle(Of CurrencyExchangeRateMain.DTOBasic)
    Public Property CmdDetail() As StandardLoadByRelatedGuid(Of CurrencyExchangeRateDetail.DTOBasic)

    Public Sub New()
      CmdMain = New StandardLoadSingle(Of CurrencyExchangeRateMain.DTOBasic)

      Dim cairsParams As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      ' Detail rows come back newest start date first; SingleRateManager.GetExchangeRate depends
      ' on this order to pick the rate in force.
      cairsParams.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem("Starting_Date", CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Descending))

      CmdDetail = New StandardLoadByRelatedGuid(Of CurrencyExchangeRateDetail.DTOBasic)(cairsParams)
      ' Details are selected by this foreign-key column matching the main record's GUID.
      CmdDetail.SearchGuidFieldName = "CurrencyExchangeRateMainGUID"
    End Sub

    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(Me.CmdMain)
      Me.CmdMain = Nothing

      ObjectHelper.DisposeExistingObject(Me.CmdDetail)
      Me.CmdDetail = Nothing
    End Sub
  End Class

End Namespace
