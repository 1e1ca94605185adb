''' <summary>
''' Two data-access classes that only configure the shared DAOBase for billing currencies and their
''' exchange rates. Each constructor hands its Settings helper to the base: the action object, a
''' title, the source schema, the insert/update display key and the list display. The rate class
''' also sets a parent GUID field.
''' </summary>
Public Class BillingCurrency
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingCurrency
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Must be Shared because an argument to MyBase.New cannot use instance members, and every
    ''' construction overwrites the shared m_actionClass.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.BillingCurrency()
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Billing Currency")

        h.SourceSchema = New Unique.CAIRS.Common.Schema.CurrencyExchangeRateMain
        h.Displays.InsertUpdate = "BillingCurrency.InsertUpdate"
        h.Displays.ListClass = m_actionClass.DisplayList

        Return h
    End Function
End Class

Public Class CurrencyExchangeRate
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CurrencyExchangeRate
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Follows the same pattern as BillingCurrency.Settings, but takes the rate detail schema as
    ''' its source.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CurrencyExchangeRate()
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Currency Exchange Rate")

        h.SourceSchema = New Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail
        h.Displays.InsertUpdate = "CurrencyExchangeRate.InsertUpdate"
        h.Displays.ListClass = m_actionClass.DisplayList
        ' Rate rows are linked to their main record through CurrencyExchangeRateMainGUID. The
        ' name comes from the display list's SchemaRef, so it matches the list's columns.
        h.ParentGuidFieldName = m_actionClass.DisplayList.SchemaRef.Fn(CAIRS.Common.Schema.CurrencyExchangeRateDetail.Fields.CurrencyExchangeRateMainGUID)


        Return h
    End Function


End Class
