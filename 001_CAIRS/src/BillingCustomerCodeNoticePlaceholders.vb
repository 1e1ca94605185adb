''' <summary>
''' The placeholders a customer code notice body may hold, each written «Name» in the text
''' (FrmCustomerCodeEnhancedMain replaces «Data» with the notice data).
''' </summary>
Public Class BillingCustomerCodeNoticePlaceholders
    Public Enum Fields
        ''' <summary>The notice data (e.g. the amount due).</summary>
        Data
    End Enum
End Class
