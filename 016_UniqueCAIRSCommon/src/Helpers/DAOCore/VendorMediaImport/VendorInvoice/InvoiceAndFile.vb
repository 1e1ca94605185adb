Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.CurrencyExchangeRate
Imports Unique.Framework.Security.Model
Imports Unique.Framework.SystemSetting

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    ''' <summary>
    ''' Everything one invoice file import needs about its invoice, file, template, exchange rate and
    ''' settings. InvoiceFileImport.GetInvoiceAndFileInfo fills it once per file; the import types
    ''' then use the m_ cost fields as a per-row scratch area for the currency conversion.
    ''' </summary>
    Public Class InvoiceAndFile

        Public Property Privileges As UserPrivileges
        Public Property DynamicInfo As DynamicBillingInfo
        Public Property File As DTO.Table.VendorInvoiceImportFile.DTOBasic
        Public Property Invoice As DTO.Table.VendorInvoice.DTOBasic
        Public Property TemplateManager As Template.VMITemplateManager
        Public Property UseEnhancedCustomerCodes As Boolean
        ''' <summary>
        ''' Nothing when the invoice names no exchange rate.
        ''' </summary>
        Public Property ExchangeRate As ISingleRateManager

#Region " Row cost scratch fields "
        ''' <summary>
        ''' The row's cost in system currency. Set by the import type before
        ''' CheckIfCurrencyNeedsConversion and read back after it.
        ''' </summary>
        Public m_localCost As Decimal?
        ''' <summary>
        ''' The row's cost in the invoice's foreign currency. Nothing when there is none.
        ''' </summary>
        Public m_foreignCost As Decimal?
        ''' <summary>
        ''' The template's ConvertCostFromSystemCurrencyToForeignCurrency, copied for each row.
        ''' </summary>
        Public m_convertCostFromSystemCurrencyToForeignCurrency As Boolean
        Public m_importedForeignCost As Decimal?
        Public m_importedForeignRecurringCost As Decimal?
#End Region

        ''' <summary>
        ''' The user the import runs for; Guid.Empty when no privileges were given.
        ''' </summary>
        Public ReadOnly Property UserGUID As Guid
            Get
                If Me.Privileges Is Nothing Then
                    Return Guid.Empty
                End If
                Return Me.Privileges.UserGUID
            End Get
        End Property

        ''' <summary>
        ''' The item type the template creates for lines that match no billed assignment. Nothing
        ''' when the template creates none.
        ''' </summary>
        Public ReadOnly Property CreateItemType As DTO.Table.BilledAssignment.ItemType?
            Get
                Dim value As Byte? = Me.TemplateManager.Template.CreateItemTypeIfMissing
                If Not value.HasValue Then
                    Return Nothing
                End If
                Return CType(value.Value, DTO.Table.BilledAssignment.ItemType)
            End Get
        End Property

        ''' <summary>
        ''' Numbers are translated through the alternate (commercial) listings of the number plan
        ''' only for wired numbers; a cell phone import keeps its numbers as imported.
        ''' </summary>
        Public ReadOnly Property AllowCommercialNumber As Boolean
            Get
                Return Not Me.TemplateManager.Template.CellPhoneImport
            End Get
        End Property

        Public Sub ValidateTemplate()
            Me.TemplateManager.ValidateTemplateSettings()
        End Sub

#Region " Rounding "
        Private m_roundingLoaded As Boolean
        Private m_digitsToRound As Integer?

        ''' <summary>
        ''' The "Digits to Round After Decimal" setting, held between 0 and 4. Nothing when the
        ''' setting is not a number, which turns rounding off.
        ''' </summary>
        Public ReadOnly Property DigitsToRound As Integer?
            Get
                If Not m_roundingLoaded Then
                    Dim digits As Integer? = LoadStandard.GetInteger("Digits to Round After Decimal")
                    If digits.HasValue Then
                        digits = Math.Max(0, Math.Min(4, digits.Value))
                    End If
                    m_digitsToRound = digits
                    m_roundingLoaded = True
                End If
                Return m_digitsToRound
            End Get
        End Property

        Public ReadOnly Property UseRounding As Boolean
            Get
                Return Me.DigitsToRound.HasValue
            End Get
        End Property

        ''' <summary>
        ''' Rounds to DigitsToRound places. With rounding off, digits past the fourth are cut off.
        ''' Nothing stays Nothing.
        ''' </summary>
        Public Function ApplyRounding(ByVal value As Decimal?) As Decimal?
            If Not value.HasValue Then
                Return Nothing
            End If
            If Me.UseRounding Then
                Return Math.Round(value.Value, Me.DigitsToRound.Value)
            End If
            Return Math.Truncate(value.Value * 10000D) / 10000D
        End Function
#End Region

        ''' <summary>
        ''' Fills in the missing side of the row's cost from the invoice's exchange rate. With
        ''' ConvertCostFromSystemCurrencyToForeignCurrency the imported cost is in system currency
        ''' and the foreign cost is worked out from it. Otherwise an imported cost is taken as
        ''' foreign, and the system cost is worked out from the foreign one. Without an exchange
        ''' rate nothing changes.
        ''' </summary>
        Public Sub CheckIfCurrencyNeedsConversion()
            If Me.ExchangeRate Is Nothing Then
                Return
            End If
            If Me.m_convertCostFromSystemCurrencyToForeignCurrency Then
                If Me.m_localCost.HasValue Then
                    Me.m_foreignCost = Me.ApplyRounding(Me.ExchangeRate.ConvertSystemCurrencyToForeign(Me.m_localCost.Value))
                End If
            Else
                If Me.m_foreignCost Is Nothing Then
                    ' Only one cost was imported: it is the foreign amount.
                    If Me.m_localCost.HasValue Then
                        Me.m_foreignCost = Me.m_localCost
                        Me.m_localCost = Me.ApplyRounding(Me.ExchangeRate.ConvertForeignCurrencyToSystem(Me.m_foreignCost.Value))
                    End If
                ElseIf Me.m_localCost Is Nothing Then
                    Me.m_localCost = Me.ApplyRounding(Me.ExchangeRate.ConvertForeignCurrencyToSystem(Me.m_foreignCost.Value))
                End If
            End If
        End Sub

    End Class
End Namespace
