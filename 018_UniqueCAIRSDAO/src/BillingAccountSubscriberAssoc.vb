' Builds the data-access settings for the billing account subscriber association from its action
' class and schema, and gives it a named insert/update display.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Binding.ADONet

Public Class BillingAccountSubscriberAssoc
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.BillingAccountSubscriberAssoc

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        ' This runs on every construction, so the shared m_actionClass is replaced by a fresh
        ' instance each time.
        m_actionClass = New Common.Actions.BillingAccountSubscriberAssoc
        Dim pSettings As New DAOBaseHelper(CType(m_actionClass, IActionClass), "Billing Account Subscriber Association")
        pSettings.SourceSchema = New Common.Schema.BillingAccountSubscriberAssoc
        pSettings.Displays.InsertUpdate = "BillingAccountSubscriberAssoc.InsertUpdate"
        Return pSettings
    End Function

End Class
