' Sets up a data-access object for links between billing accounts and organizations on top of
' DAOBase. GetSettings supplies the action set, display name, source schema, a primary sort on the
' billing account GUID and the insert/update display name, and the constructor passes these to the
' base.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Remedy
Imports Unique.CoreBase.ActionBase

Public Class BillingAccountOrgAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim settings As New DAOBase.DAOBaseHelper(New Common.Actions.BillingAccountOrgAssoc, "Billing Account Organization")
        settings.PrimarySortField = Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID.ToString
        settings.SourceSchema = New Schema.BillingAccountOrgAssoc
        settings.Displays.InsertUpdate = "BillingAccountOrgAssoc.InsertUpdate"
        Return settings
    End Function
    ''' <summary>
    ''' Only the INSERT.BEGIN key is handled here, through DoInsertBegin. Every other action key
    ''' goes to the base handler unchanged.
    ''' </summary>
    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "BillingAccountOrgAssoc.INSERT.BEGIN"
                DoInsertBegin(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

End Class
