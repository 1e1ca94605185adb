''' <summary>
''' Holds what the billing period selection works from: the model state the billing period DAO
''' prepared, with the billing cycle plan of the customer-payable accounts under
''' "BillingCyclePlan" (a DataSet).
''' </summary>
Friend Class BillingPeriodSelectionHelper

    Private ReadOnly m_modelState As Utilities.ModelState

    Public Sub New(p_modelState As Utilities.ModelState)
        m_modelState = p_modelState
    End Sub

    Public ReadOnly Property ModelState As Utilities.ModelState
        Get
            Return m_modelState
        End Get
    End Property

End Class
