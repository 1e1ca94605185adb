Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

''' <summary>
''' The authorization codes of a billing account (AuthorizationCodes.LIST.AuthToBillingAccount over
''' the BillingAccountByAuthCode view, kept to the account), edited in the list and saved with the
''' account form.
''' </summary>
Public Class FrmAuthListDetails
    Inherits FrmGenericListDetails

    Private ReadOnly m_accountGuid As System.Guid

    Public Sub New(ByVal accountGuid As System.Guid)
        MyBase.New(New UniqueActionSet("AuthorizationCodes.LIST.AuthToBillingAccount", Nothing, Nothing, Nothing, Nothing, "Authorization Codes"), True, True)
        m_accountGuid = accountGuid

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>Loads the account's codes: the account's criteria are handed to the base list load.</summary>
    Public Overrides Function LoadList() As Boolean
        Dim searchParameters As New List(Of UniqueModelStateItem)
        searchParameters.Add(New UniqueModelStateItem("SearchController_SearchGroup", GetSearchGroup(), DbType.Object))
        Return MyBase.LoadList(searchParameters)
    End Function

    ''' <summary>Only the codes of the account (the view's GUID is the billing account's).</summary>
    Private Function GetSearchGroup() As Unique.Utilities.Search.Group
        Dim result As New Unique.Utilities.Search.Group
        Dim schema As New BillingAccountByAuthCode
        result.AddItemToSearch(New Unique.Utilities.Search.Item(schema.Fn(BillingAccountByAuthCode.Fields.GUID), "=", m_accountGuid, DbType.Guid))
        Return result
    End Function

End Class
